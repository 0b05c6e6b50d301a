' A console form that turns typed text into method calls. Each CRLF-separated line is parsed into
' a class keyword, a method name and comma-separated string arguments, then run through late
' binding (CallByName). Most keywords get a new object per line; the empty keyword and "result"
' use shared instances. Enter in CommandTextBox wraps UserCall in the session-call flag.
' ResizeButton's mouse events grow the form upward by moving its top and heights by one vertical
' offset. ResetSize toggles the form between a default docked layout and hidden, with ConsoleShown
' as the shared state.
Imports System.Windows.Forms

Public Class frmCmd
    ''' <summary>
    ''' Parsing example: "solid.create(a, b)" splits at "(" into "solid.create" and "a, b)". The
    ''' class is "solid" and the method "create". The last character is dropped and the rest is
    ''' split on commas and left-trimmed, giving {"a", "b"}. A line with no dot, such as "Redraw()",
    ''' has an empty class.
    ''' </summary>
    Public Sub UserCall(ByVal commands As String)
        If commands = "" Then Exit Sub
        Dim syntax = " - syntax: class.function(parameters)"
        Dim classname As String = ""
        Dim funcName As String = ""
        Dim tempstr() As String = commands.Split(New String() {vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
        For i As Integer = 0 To tempstr.Length - 1
            Try
                If i > 0 AndAlso tempstr(i).Length = 0 Then Continue For
                ' Comment lines, "$" lines, lines that start with a space and lines that start
                ' with "Parameter name:" are skipped rather than treated as commands.
                If tempstr(i).StartsWith("//") Or tempstr(i) = "" Or tempstr(i).StartsWith("$") Or tempstr(i).StartsWith(" ") Or tempstr(i).StartsWith("Parameter name:") Then Continue For
                Dim str() As String = tempstr(i).Split("(")
                ' The throw is caught below, so a line without "(" is reported and the loop goes
                ' on to the next line.
                If str.Length < 2 Then Throw New Exception("Missing parantheses in " & tempstr(i) & syntax)

                ' Only the first two dot-separated parts are used: "a.b.c(x)" gives class "a" and
                ' method "b".
                Dim tmp() As String = str(0).Split(".")
                If tmp.Length < 2 Then
                    classname = ""
                    funcName = tmp(0)
                Else
                    classname = tmp(0)
                    funcName = tmp(1)
                End If
                ' Dropping the final character removes the closing parenthesis in well-formed
                ' input. Nothing checks that it is ")".
                str(1) = str(1).Remove(str(1).Length - 1)
                ' Every comma separates arguments, so no single argument can contain a comma, and
                ' each one reaches the target method as a string.
                Dim args() As String = str(1).Split(",")
                For j As Integer = 0 To args.Length - 1
                    args(j) = args(j).TrimStart(" ")
                Next
                ' For "f()" the argument text is empty, giving {""}. Passing Nothing instead makes
                ' CallByName call the method with no arguments.
                If args.Length = 1 And args(0) = "" Then args = Nothing
                GlbDefinition.User.resetMultiFuncLevel()
                ' The snapshot of the command before (BackgroundWorkerUndo serializes EMod) is
                ' finished first, so this command cannot enter it.
                While MDI3D.BackgroundWorkerUndo.IsBusy
                    ' DoEvents is pumped while polling IsBusy, so the form keeps processing
                    ' messages instead of freezing during the wait.
                    GlbDefinition.User.DoEvents()
                End While

                ' Class keywords are matched in lower case, so "Solid" and "SOLID" reach the same
                ' branch. Each branch creates a new object, so any state kept only on that
                ' instance is lost after the call.
                Select Case classname.ToLower
                    Case "material"
                        CallByName(New GlbMat.MaterialE, funcName, CallType.Method, args)
                    Case "coordframe"
                        CallByName(New GlbBlk.CoordFrame, funcName, CallType.Method, args)
                    Case "solid"
                        CallByName(New GlbGeom.Solid, funcName, CallType.Method, args)
                    Case "table"
                        CallByName(New GlbBC.VarTable, funcName, CallType.Method, args)
                    Case "func"
                        CallByName(New GlbBC.VarFunct, funcName, CallType.Method, args)
                    Case "current"
                        CallByName(New BCCurrent.Current, funcName, CallType.Method, args)
                    Case "convection"
                        CallByName(New BCConvection.Convection, funcName, CallType.Method, args)
                    Case "externalwire"
                        CallByName(New BCExternalWire.ExternalWire, funcName, CallType.Method, args)
                    Case "heatedvolume"
                        CallByName(New BCHeatedVolume.HeatedVolume, funcName, CallType.Method, args)
                    Case "heatflux"
                        CallByName(New BCHeatFlux.HeatFlux, funcName, CallType.Method, args)
                    Case "pointsource"
                        CallByName(New BCPointSource.PointSource, funcName, CallType.Method, args)
                    Case "radiation"
                        CallByName(New BCRadiation.Radiation, funcName, CallType.Method, args)
                    Case "resistance"
                        CallByName(New BCResist.Resistance, funcName, CallType.Method, args)
                    Case "sresistance"
                        CallByName(New BCResistSolid.SolidResistance, funcName, CallType.Method, args)
                    Case "temperature"
                        CallByName(New BCTemp.Temperature, funcName, CallType.Method, args)
                    Case "velocity"
                        CallByName(New BCVelocity.Velocity, funcName, CallType.Method, args)
                    Case "voltage"
                        CallByName(New BCVoltage.Voltage, funcName, CallType.Method, args)
                    Case "fluid"
                        CallByName(New GlbMat.FluidE, funcName, CallType.Method, args)
                    Case "subm"
                        CallByName(New GlbMsh.Mesh, funcName, CallType.Method, args)
                    Case "draw"
                        CallByName(New GlbDrawE.Draw, funcName, CallType.Method, args)
                    Case "model"
                        CallByName(New GlbModelE.EModel, funcName, CallType.Method, args)
                    Case "asm"
                        CallByName(New GlbAssembly.Assembly, funcName, CallType.Method, args)
                    Case "part"
                        CallByName(New GlbAssembly.PaRtE, funcName, CallType.Method, args)
                    Case "porosity"
                        CallByName(New BCPorosity.Porosity, funcName, CallType.Method, args)
                    Case "grp"
                        CallByName(New GlbGroup.Group, funcName, CallType.Method, args)
                    Case "link"
                        CallByName(New GlbLink.Link, funcName, CallType.Method, args)
                    Case "node"
                        CallByName(New GlbLink.Node, funcName, CallType.Method, args)
                    Case "cuboid"
                        CallByName(New GlbGeom.Cuboid, funcName, CallType.Method, args)
                    Case "enclosure"
                        CallByName(New GlbGeom.Enclosure, funcName, CallType.Method, args)
                    Case "sol_userdef"
                        CallByName(New GlbGeom.Solid_UserDefined, funcName, CallType.Method, args)
                    Case "sol_import"
                        CallByName(New GlbGeom.Solid_Imported, funcName, CallType.Method, args)
                    Case "sol_complex"
                        CallByName(New GlbGeom.Solid_Complex, funcName, CallType.Method, args)
                    Case "prism"
                        CallByName(New GlbGeom.Prism, funcName, CallType.Method, args)
                    Case "block"
                        CallByName(New GlbBlk.Block, funcName, CallType.Method, args)
                    Case "correl"
                        'Do NOT MODIFY, it's needed in other parts
                        CallByName(New GlbBC.Correlation, funcName, CallType.Method, args)
                    Case "convregion"
                        CallByName(New BCConvectionRegion.ConvectionRegion, funcName, CallType.Method, args)
                    Case "sensor"
                        CallByName(New GlbBlk.SensorE, funcName, CallType.Method, args)
                    Case "key"
                        CallByName(New GlbKey.Key, funcName, CallType.Method, args)
                    Case "via"
                        CallByName(New GlbVia.Via, funcName, CallType.Method, args)
                    Case "heatex"
                        CallByName(New BCHeatExchanger.HeatExchanger, funcName, CallType.Method, args)
                    Case "blyr"
                        CallByName(New GlbLayer.BoardLayers, funcName, CallType.Method, args)
                    Case "uky"
                        CallByName(New GlbKey.UserKey, funcName, CallType.Method, args)
                    Case "fan"
                        CallByName(New BCFan.Fan, funcName, CallType.Method, args)
                    Case "vent"
                        CallByName(New BCVent.Vent, funcName, CallType.Method, args)
                    Case "unit"
                        CallByName(New GlbUnitE.UnitE, funcName, CallType.Method, args)
                    Case "flowbar"
                        CallByName(New BCFlowBarE.EFlowBarE, funcName, CallType.Method, args)

                        'For backwards compatibility
                    Case ""
                        ' A line with no class prefix is sent to the shared EUtil object instead
                        ' of a new instance.
                        CallByName(GlbUtilityE.EUtil, funcName, CallType.Method, args)

                        'GlbResults
                    Case "result"
                        ' The results object is created on first use and then reused, so later
                        ' result calls act on the same instance.
                        If GlbResultsE.eresult Is Nothing Then
                            GlbResultsE.eresult = New GlbResultsE.Results
                        End If
                        CallByName(GlbResultsE.eresult, funcName, CallType.Method, args)
                    Case "inout"
                        CallByName(New BCInletOutlet.InletOutlet(), funcName, CallType.Method, args)
                    ' An unknown class is reported without the flag used for command errors. Exit
                    ' For then abandons all remaining lines, whereas an exception only skips the
                    ' current line.
                    Case Else
                        GlbDefinition.User.PrintErr(New Exception("Invalid class -> " & classname), False, "")
                        Exit For
                End Select
            Catch ex As Exception
                ' The drawing-suppression flag is saved and cleared while PrintErr runs, then
                ' restored. That way a load that was in progress keeps its state after the error
                ' is reported.
                Dim dontDraw As Boolean = GlbDrawE.LoadingSoDontDraw
                GlbDrawE.LoadingSoDontDraw = False
                GlbDefinition.User.PrintErr(New Exception("Invalid Command -> " & tempstr(i) & " - " & ex.Message), True, "")
                GlbDrawE.LoadingSoDontDraw = dontDraw
            End Try
        Next
    End Sub
    ''' <summary>
    ''' Ystart is the pointer Y at mouse-down and Yend the pointer Y at release, both relative to
    ''' ResizeButton.
    ''' </summary>
    Public Ystart, Yend As Integer
    Private Sub ResizeButton_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ResizeButton.MouseDown
        Try
            Ystart = e.Y
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub
    Private Sub ResizeButton_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ResizeButton.MouseUp
        Try
            Yend = e.Y
            ' The offset is Ystart - Yend. For example, press at 10 and release at -20 gives 30.
            ' Top moves up 30 while Height and the display box grow by 30, so the bottom edge
            ' stays put. CommandTextBox is then placed directly under the display.
            Me.Top = Me.Top - (Ystart - Yend)
            Me.Height = Me.Height + (Ystart - Yend)
            CmdDisplayRichTextBox.Height += (Ystart - Yend)
            CommandTextBox.Top = CmdDisplayRichTextBox.Top + CmdDisplayRichTextBox.Height
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub
    Private Sub ResizeButton_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ResizeButton.MouseMove
        Try
            ' The same offset is applied on every move while the left button is held, measured
            ' from the press point. ScrollToCaret keeps the latest output line visible as the
            ' display grows.
            If e.Button = Windows.Forms.MouseButtons.Left Then
                Me.Top = Me.Top - (Ystart - e.Y)
                Me.Height = Me.Height + (Ystart - e.Y)
                CmdDisplayRichTextBox.Height += (Ystart - e.Y)
                CommandTextBox.Top = CmdDisplayRichTextBox.Top + CmdDisplayRichTextBox.Height
                CmdDisplayRichTextBox.ScrollToCaret()
            End If
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub
    Private Sub frmCmd_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' ConsoleShown is forced to False first so that the toggle in ResetSize always shows
            ' the console on load.
            ConsoleShown = False
            ResetSize()
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub

    Public ConsoleShown As Boolean = False
    ''' <summary>
    ''' The form is made an MDI child of MDI3D and the parent is shown.
    ''' </summary>
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Me.MdiParent = MDI3D
        MDI3D.Show()
    End Sub
    Private Sub CommandTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CommandTextBox.KeyPress
        Try
            If e.KeyChar = Chr(Keys.Enter) Then
                ' Enter is marked handled so the multiline box never inserts its newline (under Mono a
                ' lone LF, which would start the next typed command). Empty text does nothing, and the
                ' box is cleared only after the call returns.
                e.Handled = True
                If CommandTextBox.Text = "" Then Exit Sub
                ' The licence check throws before isSessionCall is set. The catch below reports
                ' it, and the typed text stays in the box.
                If GlbDefinition.User.isNotLicensed Then
                    Throw New Exception("Unable to make session calls in Demo mode. Please contact Pelrolia for a license.")
                End If
                ' isSessionCall is True only while UserCall runs, and the catch also resets it.
                ' UserCall handles per-line errors itself, so the catch mainly sees failures
                ' outside its loop.
                GlbDefinition.User.isSessionCall = True
                UserCall(CommandTextBox.Text)
                GlbDefinition.User.isSessionCall = False
                CommandTextBox.Text = ""
            End If
        Catch ex As Exception
            GlbDefinition.User.isSessionCall = False
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub

    Public Sub ResetSize()
        ' ConsoleShown True means the console is shown; each call toggles between showing it at the
        ' default size and hiding it.
        If ConsoleShown = False Then
            Me.Show()
            Me.Left = 0
            ' The form is 42 high with a 20-high display. Stacked below ResizeButton are the
            ' display and then CommandTextBox.
            Me.Height = 42
            CmdDisplayRichTextBox.Height = 20
            ' The form's bottom is placed 5 pixels above the end of the parent's client area,
            ' after the menu and tool strip. For example, client height 800, form 42, menu 24 and
            ' tool strip 25 give Top = 800 - 42 - 24 - 25 - 5 = 704.
            Me.Top = MDI3D.ClientSize.Height - Me.Height - MDI3D.MenuStrip.Height - MDI3D.ToolStrip.Height - 5
            ResizeButton.Top = 0
            CmdDisplayRichTextBox.Top = ResizeButton.Top + ResizeButton.Height
            CommandTextBox.Top = CmdDisplayRichTextBox.Top + CmdDisplayRichTextBox.Height
            Me.BringToFront()
            ConsoleShown = True
        Else
            ' Hiding keeps the form and its text, so the next call shows it again at the default
            ' size with its earlier output.
            Me.Hide()
            ConsoleShown = False
        End If
    End Sub
End Class
