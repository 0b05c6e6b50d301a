''' <summary>
''' Lets the user create, edit and delete the functions held in EMod.Functions, using a grid of
''' rows, radio buttons for the independent variable and the function form, and optional thermostat
''' values that live on frmFncThr. The form has two modes, create and modify, and the CreateButton
''' caption records which one is active; NewFunct and ThermoOn carry that state into
''' ApplyButton_Click. In modify mode, choosing a function in cbofunct loads its settings and rows
''' into the controls. Apply reads the controls back, joins the rows into one bracketed coefficient
''' string, and passes it to VarFunct.create_function or modify_function. The grid helpers take a
''' row number of 2 or more and a column number of 1 or more, matching how the rest of the form
''' addresses the grid.
''' </summary>
Public Class formFunctVar
    ''' <summary>
    ''' Set after each successful Apply to the name typed in NameTextBox, whether the function was
    ''' created or modified.
    ''' </summary>
    Public lastCreatedFunction As String

#Region "SS procs for output(set cell in SS,retrieve cells value from SS,number of rows in SS)"
    ''' <summary>
    ''' The grid gets one row more than numRows, so a row always follows the loaded data.
    ''' </summary>
    Public Sub setNumRows(ByVal numRows As Integer)
        dgvFunctProps.RowCount = numRows + 1
    End Sub

    ''' <summary>
    ''' The grid helpers map form coordinates to grid indexes by subtracting 2 from the row and 1
    ''' from the column. For example, setCell(2, 1, v) writes grid row 0, column 0.
    ''' </summary>
    Public Sub setCell(ByVal rowInd As Integer, ByVal colInd As Integer, ByVal val As Object)
        User.setCellValueOfDGV(dgvFunctProps, rowInd - 2, colInd - 1, val)
    End Sub

    Public Function getCellVal(ByVal rowInd As Integer, ByVal colInd As Integer) As String
        Return User.getCellValueFromDGV(dgvFunctProps, rowInd - 2, colInd - 1)
    End Function

    Public Function isCellBlank(ByVal rowInd As Integer, ByVal colInd As Integer) As Boolean
        Return User.isDGVCellValueBlank(dgvFunctProps, rowInd - 2, colInd - 1)
    End Function

    Public Sub ClearCells()
        dgvFunctProps.Rows.Clear()
    End Sub

    Public Sub CommitSS()
    End Sub
    ''' <summary>
    ''' colInd counts from 1, so setColumnHeader(4, "C0") renames grid column 3.
    ''' </summary>
    Public Sub setColumnHeader(ByVal colInd As Integer, ByVal txt As String)
        dgvFunctProps.Columns(colInd - 1).HeaderText = txt
    End Sub
#End Region
    ''' <summary>
    ''' True only while the form is in create mode, between CreateMode and the next ModifyMode or
    ''' Close. Apply reads it to choose between creating and modifying.
    ''' </summary>
    Public NewFunct As Boolean
    ''' <summary>
    ''' 1 when the thermostat is on and 0 when it is off. It follows chkThermOn and is passed
    ''' unchanged to create_function or modify_function.
    ''' </summary>
    Public ThermoOn As Byte
    Public Sub New()
        NewFunct = False
        ThermoOn = 0
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' This constructor always places the form in the MDI3D parent and shows that parent.
        Me.MdiParent = MDI3D
        MDI3D.Show()
        ' Add any initialization after the InitializeComponent() call.
    End Sub
    Public Sub New(ByVal blnMDI3d As Boolean)
        NewFunct = False
        ThermoOn = 0
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' When blnMDI3d is False, the form stays unparented and MDI3D is not shown.
        If blnMDI3d Then
            Me.MdiParent = MDI3D
            MDI3D.Show()
        End If
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    ''' <summary>
    ''' One handler serves all eight radio buttons. It hides all fifteen formula pictures, then
    ''' shows the single picture for the checked variable and form. The prefix picks the form:
    ''' PicFnc0_ is polynomial, PicFnc1_ is sine and PicFnc_ is exponential. The suffix 0 to 4 picks
    ''' X, Y, Z, Time or Temp. For example, Time with sine shows PicFnc1_3.
    ''' </summary>
    Private Sub XRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XRadioButton.CheckedChanged, YRadioButton.CheckedChanged, ZRadioButton.CheckedChanged, TimeRadioButton.CheckedChanged, TempRadioButton.CheckedChanged, PolyRadioButton.CheckedChanged, SinRadioButton.CheckedChanged, ExpRadioButton.CheckedChanged
        Try


            ' Does nothing until the model exists, because the pictures and headers would have
            ' nothing to describe.
            If EMod Is Nothing Then Exit Sub
            Me.PicFnc_0.Visible = False
            Me.PicFnc_1.Visible = False
            Me.PicFnc_2.Visible = False
            Me.PicFnc_3.Visible = False
            Me.PicFnc_4.Visible = False
            Me.PicFnc0_0.Visible = False
            Me.PicFnc0_1.Visible = False
            Me.PicFnc0_2.Visible = False
            Me.PicFnc0_3.Visible = False
            Me.PicFnc0_4.Visible = False
            Me.PicFnc1_0.Visible = False
            Me.PicFnc1_1.Visible = False
            Me.PicFnc1_2.Visible = False
            Me.PicFnc1_3.Visible = False
            Me.PicFnc1_4.Visible = False
            If Me.XRadioButton.Checked = True Then
                setColumnHeader(1, "X1")
                setColumnHeader(2, "X2")
                setColumnHeader(3, "X0")
                If Me.PolyRadioButton.Checked = True Then
                    Me.PicFnc0_0.Visible = True
                ElseIf Me.SinRadioButton.Checked = True Then
                    Me.PicFnc1_0.Visible = True
                ElseIf Me.ExpRadioButton.Checked = True Then
                    Me.PicFnc_0.Visible = True
                End If
                ' The periodic option is enabled only when Time is the independent variable; the
                ' four other branches disable it.
                Me.PeriodicFuncCheckBox.Enabled = False
            ElseIf Me.YRadioButton.Checked = True Then
                setColumnHeader(1, "Y1")
                setColumnHeader(2, "Y2")
                setColumnHeader(3, "Y0")
                If Me.PolyRadioButton.Checked = True Then
                    Me.PicFnc0_1.Visible = True
                ElseIf Me.SinRadioButton.Checked = True Then
                    Me.PicFnc1_1.Visible = True
                ElseIf Me.ExpRadioButton.Checked = True Then
                    Me.PicFnc_1.Visible = True
                End If
                Me.PeriodicFuncCheckBox.Enabled = False
            ElseIf Me.ZRadioButton.Checked = True Then
                setColumnHeader(1, "Z1")
                setColumnHeader(2, "Z2")
                setColumnHeader(3, "Z0")
                If Me.PolyRadioButton.Checked = True Then
                    Me.PicFnc0_2.Visible = True
                ElseIf Me.SinRadioButton.Checked = True Then
                    Me.PicFnc1_2.Visible = True
                ElseIf Me.ExpRadioButton.Checked = True Then
                    Me.PicFnc_2.Visible = True
                End If
                Me.PeriodicFuncCheckBox.Enabled = False
            ElseIf Me.TimeRadioButton.Checked = True Then
                setColumnHeader(1, "Time1")
                setColumnHeader(2, "Time2")
                setColumnHeader(3, "Time0")
                If Me.PolyRadioButton.Checked = True Then
                    Me.PicFnc0_3.Visible = True
                ElseIf Me.SinRadioButton.Checked = True Then
                    Me.PicFnc1_3.Visible = True
                ElseIf Me.ExpRadioButton.Checked = True Then
                    Me.PicFnc_3.Visible = True
                End If
                Me.PeriodicFuncCheckBox.Enabled = True
            ElseIf Me.TempRadioButton.Checked = True Then
                setColumnHeader(1, "Temp1")
                setColumnHeader(2, "Temp2")
                setColumnHeader(3, "Temp0")
                If Me.PolyRadioButton.Checked = True Then
                    Me.PicFnc0_4.Visible = True
                ElseIf Me.SinRadioButton.Checked = True Then
                    Me.PicFnc1_4.Visible = True
                ElseIf Me.ExpRadioButton.Checked = True Then
                    Me.PicFnc_4.Visible = True
                End If
                Me.PeriodicFuncCheckBox.Enabled = False
            End If
            ' Clears any periodic choice left over once the variable is no longer Time, so Apply
            ' cannot save periodic=1 for a non-time function.
            If Not Me.TimeRadioButton.Checked Then Me.PeriodicFuncCheckBox.Checked = False
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    Private Sub ThermostatButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ThermostatButton.Click
        Try


            ShowEForm(frmFncThr, FormEnum.FncThr)
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    Private Sub CreateButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CreateButton.Click

        Try


            ' The caption doubles as the mode flag: CreateMode changes it to "Modify Function" and
            ' ModifyMode changes it back, so each click switches modes.
            If Me.CreateButton.Text = "Create New Function" Then
                CreateMode()
            Else
                ModifyMode()
            End If
        Catch ex As Exception
            User.PrintErr(ex)
        End Try

    End Sub

    Public Sub CreateMode()
        ' Proposes the next free "Funct_" name from the existing functions. The user can edit it
        ' before Apply.
        Me.NameTextBox.Text = "Funct_" & User.getNextNameIndex("Funct_", EMod.Functions)
        ' The selector and Delete stay disabled while creating, so a different existing function
        ' cannot be loaded or deleted halfway through the new one.
        Me.cbofunct.Enabled = False
        Me.DeleteButton.Enabled = False
        Me.CreateButton.Text = "Modify Function"
        NewFunct = True
        Me.GroupBox1.Enabled = True
        Me.chkThermOn.Checked = False
        ThermoOn = 0
        Return
    End Sub

    Public Sub ModifyMode()
        ' Rebuilds the selector from the model. Setting SelectedItem to the first function raises
        ' cbofunct_SelectedIndexChanged, which loads that function into the controls.
        Me.cbofunct.Items.Clear()
        For i As Integer = 0 To EMod.Functions.Count - 1
            Me.cbofunct.Items.Add(EMod.Functions.Item(i))
        Next
        ' With no functions there is nothing to edit, so the property group is disabled.
        If EMod.Functions.Count = 0 Then
            Me.cbofunct.Text = ""
            Me.GroupBox1.Enabled = False
        Else
            Me.cbofunct.Text = EMod.Functions.Item(0).Name
            Me.cbofunct.SelectedItem = EMod.Functions.Item(0)
            Me.GroupBox1.Enabled = True
        End If

        Me.cbofunct.Enabled = True

        Me.DeleteButton.Enabled = True
        Me.CreateButton.Text = "Create New Function"
        NewFunct = False
        Return
    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Try


            ' Re-enables the controls that create mode disables, then hides the form instead of
            ' closing it, so the same instance and its contents are reused the next time it is
            ' shown.
            Me.cbofunct.Enabled = True
            Me.DeleteButton.Enabled = True
            Me.CreateButton.Enabled = True
            Me.Hide()
            NewFunct = False
        Catch ex As Exception
            User.PrintErr(ex)
        End Try

    End Sub
    Private Sub ApplyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyButton.Click
        Try


            Dim coeffstring As String = ""
            CommitSS()

            ' Defaults used when no radio button is checked: polynomial type (0) and Temp as the
            ' variable.
            Dim type1 As Byte = 0
            Dim indvar1 As Byte = VarFunct.FuncEnum.Temp
            Dim periodic1 As Byte = 0
            Dim Inverse1 As Byte = 0
            Dim x1 As Single = 0
            Dim y1 As Single = 0
            Dim z1 As Single = 0
            Dim thLow1 As Single = 0
            Dim thigh1 As Single = 0

            ' A function cannot be saved without a name.
            If Me.NameTextBox.Text = "" Then
                Throw New Exception("Name is empty")
            End If

            If Me.PolyRadioButton.Checked = True Then
                type1 = 0
            ElseIf Me.SinRadioButton.Checked = True Then
                type1 = 1
            ElseIf Me.ExpRadioButton.Checked = True Then
                type1 = 2
            End If

            If Me.XRadioButton.Checked = True Then
                indvar1 = VarFunct.FuncEnum.X
            ElseIf Me.YRadioButton.Checked = True Then
                indvar1 = VarFunct.FuncEnum.Y
            ElseIf Me.ZRadioButton.Checked = True Then
                indvar1 = VarFunct.FuncEnum.Z
            ElseIf Me.TimeRadioButton.Checked = True Then
                indvar1 = VarFunct.FuncEnum.Time
            ElseIf Me.TempRadioButton.Checked = True Then
                indvar1 = VarFunct.FuncEnum.Temp
            End If

            If Me.PeriodicFuncCheckBox.Checked = True Then
                periodic1 = 1
            Else
                periodic1 = 0
            End If

            If Me.InverseFuncCheckBox.Checked = True Then
                Inverse1 = 1
            Else
                Inverse1 = 0
            End If
            ' Thermostat values are read only when the thermostat is on; otherwise all five are
            ' saved as 0. Text that cannot convert to Single makes CType throw, and the exception
            ' is rethrown with a message asking for valid values.
            If ThermoOn = 1 Then
                Try
                    x1 = CType(ElectroFlo.frmFncThr.XTextBox.Text, Single)
                    y1 = CType(ElectroFlo.frmFncThr.YTextBox.Text, Single)
                    z1 = CType(frmFncThr.ZTextBox.Text, Single)
                    thLow1 = CType(ElectroFlo.frmFncThr.TLowTextBox.Text, Single)
                    thigh1 = CType(ElectroFlo.frmFncThr.THighTextBox.Text, Single)
                Catch ex As Exception
                    Throw New Exception("Please set valid thermostat values or turn off thermostat." + vbCrLf + vbCrLf + ex.Message)
                End Try
            End If
            ' ss1 to ss5 hold C0 to C4 and ss6 holds the column-3 value. They are not reset
            ' between rows, so a blank cell reuses the previous row's value, or 0 on the first
            ' row.
            Dim ss1, ss2, ss3, ss4, ss5, ss6 As Single

            ss1 = 0
            ss2 = 0
            ss3 = 0
            ss4 = 0
            ss5 = 0
            ss6 = 0
            ' Row starts at 2, which is grid row 0 under the helper offset. The loop stops after
            ' MaxGapInSpreadSheet rows in a row where both range columns are blank, or when Row
            ' passes numRows. For example, RowCount 5 reads Row 2 to 5, which are grid rows 0 to
            ' 3, so the last grid row is not read.
            Dim numRows As Integer = dgvFunctProps.RowCount
            Dim message As String = "Value missing in row "
            Dim consecBlankCount As Integer = 0
            Dim Row As Integer = 2
            Do While consecBlankCount < MaxGapInSpreadSheet

                ' A row counts as empty only when columns 1 and 2 are both blank. Its coefficient
                ' cells are ignored and it adds to the gap count.
                If isCellBlank(Row, 1) AndAlso isCellBlank(Row, 2) Then
                    consecBlankCount += 1
                Else
                    ' Here at most one of columns 1 and 2 can be blank, so valueMissing flags a
                    ' row that has only one end of its range. The message uses the form's row
                    ' number; grid row 0 is reported as row 2.
                    If valueMissing(Row) Then
                        Throw New Exception(message & CStr(Row))
                    End If
                    consecBlankCount = 0
                    If Not isCellBlank(Row, 3) Then ss6 = CType(getCellVal(Row, 3), Single)
                    If Not isCellBlank(Row, 4) Then ss1 = CType(getCellVal(Row, 4), Single)
                    If Not isCellBlank(Row, 5) Then ss2 = CType(getCellVal(Row, 5), Single)
                    If Not isCellBlank(Row, 6) Then ss3 = CType(getCellVal(Row, 6), Single)
                    If Not isCellBlank(Row, 7) Then ss4 = CType(getCellVal(Row, 7), Single)
                    If Not isCellBlank(Row, 8) Then ss5 = CType(getCellVal(Row, 8), Single)
                    ' Each row becomes "[IV1 IV2 C0 C1 C2 C3 C4 IV0]", and rows are joined without
                    ' separators. For example, a first row of 0, 10, blank, 1 gives "[0 10 1 0 0 0
                    ' 0 0]".
                    coeffstring = coeffstring + "["
                    coeffstring += getCellVal(Row, 1) & " " & getCellVal(Row, 2) & " "

                    coeffstring += ss1 & " " & ss2 & " " & ss3 & " " & ss4 & " " & ss5 & " "
                    coeffstring += CStr(ss6)
                    coeffstring = coeffstring + "]"
                End If
                Row += 1
                If Row > numRows Then Exit Do
            Loop
            Dim var1 As New VarFunct()
            ' Create uses the typed name. Modify passes the selector text as the existing name and
            ' the typed text as the new name, so a function can be renamed.
            If NewFunct = True Then
                var1.create_function(Me.NameTextBox.Text, type1, indvar1, coeffstring, periodic1, Inverse1, ThermoOn, x1, y1, z1, thLow1, thigh1)
                lastCreatedFunction = Me.NameTextBox.Text
                User.RefreshCurrentTab()
            Else
                var1.modify_function(Me.cbofunct.Text, Me.NameTextBox.Text, type1, indvar1, coeffstring, periodic1, Inverse1, ThermoOn, x1, y1, z1, thLow1, thigh1)
                lastCreatedFunction = Me.NameTextBox.Text
            End If
            ' Returns the form to modify mode whichever path ran, which reloads the selector and
            ' selects the first function.
            ModifyMode()

        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    Private Function valueMissing(ByVal row As Integer) As Boolean
        ' True when either of the first two columns is blank in the given row.
        If (isCellBlank(row, 1) OrElse isCellBlank(row, 2)) Then
            Return True
        Else
            Return False
        End If
    End Function

    Private Sub DeleteButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        Try


            Dim var11 As New VarFunct()
            ' Deletes the function named by the selector text, then rebuilds the list and selects
            ' the first remaining function. That selection raises cbofunct_SelectedIndexChanged,
            ' which loads it.
            var11.delete_function(Me.cbofunct.Text)
            User.RefreshCurrentTab()

            Me.cbofunct.Items.Clear()
            For i As Integer = 0 To EMod.Functions.Count - 1
                Me.cbofunct.Items.Add(EMod.Functions.Item(i))
            Next
            If EMod.Functions.Count = 0 Then
                Me.cbofunct.Text = ""
            Else
                Me.cbofunct.Text = EMod.Functions.Item(0).Name
                Me.cbofunct.SelectedItem = EMod.Functions.Item(0)
            End If

        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    Private Sub cbofunct_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbofunct.SelectedIndexChanged
        Try


            If Me.cbofunct.Text = "" Then
                Exit Sub
            End If
            Dim i As Integer = 0
            ' Looks up the name case-insensitively. On a match Exit For leaves i at that index; if
            ' the last function does not match, the handler exits and the controls keep their
            ' current contents.
            For i = 0 To EMod.Functions.Count - 1

                If Me.cbofunct.Text.ToLower() = EMod.Functions.Item(i).Name.ToLower() Then
                    Exit For
                ElseIf i = EMod.Functions.Count - 1 Then
                    Exit Sub
                End If
            Next
            Dim var2 As VarFunct = EMod.Functions.Item(i)
            Me.GroupBox1.Enabled = True

            Me.NameTextBox.Text = var2.Name
            ' Clears every option first, so nothing from the previously shown function survives.
            ' Each Checked change also fires XRadioButton_CheckedChanged, and the chkThermOn
            ' change sets ThermoOn.
            Me.PolyRadioButton.Checked = False
            Me.SinRadioButton.Checked = False
            Me.ExpRadioButton.Checked = False
            Me.XRadioButton.Checked = False
            Me.YRadioButton.Checked = False
            Me.ZRadioButton.Checked = False
            Me.TimeRadioButton.Checked = False
            Me.TempRadioButton.Checked = False
            Me.PeriodicFuncCheckBox.Checked = False
            Me.InverseFuncCheckBox.Checked = False
            ThermoOn = 0
            Me.chkThermOn.Checked = False
            ClearCells()
            ' Checking the variable radio fires XRadioButton_CheckedChanged, which sets headers 1
            ' to 3. The header set after it then replaces column 3's text.
            Select Case (var2.IndVar)
                Case VarFunct.FuncEnum.Temp
                    Me.TempRadioButton.Checked = True
                    setColumnHeader(3, "Tmp0")
                    Me.PeriodicFuncCheckBox.Enabled = False

                Case VarFunct.FuncEnum.Time
                    Me.TimeRadioButton.Checked = True
                    setColumnHeader(3, "Tim0")
                    Me.PeriodicFuncCheckBox.Enabled = True

                Case VarFunct.FuncEnum.X
                    Me.XRadioButton.Checked = True
                    setColumnHeader(3, "X0")
                    Me.PeriodicFuncCheckBox.Enabled = False
                Case VarFunct.FuncEnum.Y
                    Me.YRadioButton.Checked = True
                    setColumnHeader(3, "Y0")
                    Me.PeriodicFuncCheckBox.Enabled = False
                Case VarFunct.FuncEnum.Z
                    Me.ZRadioButton.Checked = True
                    setColumnHeader(3, "Z0")
                    Me.PeriodicFuncCheckBox.Enabled = False
            End Select
            setColumnHeader(4, "C0")
            setColumnHeader(5, "C1")
            setColumnHeader(6, "C2")
            setColumnHeader(7, "C3")
            setColumnHeader(8, "C4")
            ' The type radio is checked after the variable radio, so the last run of
            ' XRadioButton_CheckedChanged shows the picture for both choices.
            If var2.Type = 0 Then
                Me.PolyRadioButton.Checked = True
            ElseIf var2.Type = 1 Then
                Me.SinRadioButton.Checked = True
            ElseIf var2.Type = 2 Then
                Me.ExpRadioButton.Checked = True
            End If

            ' Periodic is restored after the radio handlers have run, because those handlers would
            ' clear it for any variable other than Time.
            If var2.Periodic = 1 Then
                Me.PeriodicFuncCheckBox.Checked = True
            End If
            If var2.Inverse = 1 Then
                Me.InverseFuncCheckBox.Checked = True
            End If
            ' With ThermOn = 1, checking chkThermOn sets ThermoOn to 1 again through its handler,
            ' so the two stay in agreement.
            ThermoOn = var2.ThermOn
            If var2.ThermOn = 1 Then Me.chkThermOn.Checked = True
            If ThermoOn = 1 Then
                ' The thermostat form is created on demand before its fields are written, because
                ' Apply reads them back from there.
                If ElectroFlo.frmFncThr Is Nothing Then
                    ElectroFlo.InitializeForm(ElectroFlo.frmFncThr, FormEnum.FncThr)
                End If

                frmFncThr.XTextBox.Text = CStr(var2.X)
                frmFncThr.YTextBox.Text = CStr(var2.Y)
                frmFncThr.ZTextBox.Text = CStr(var2.Z)
                frmFncThr.TLowTextBox.Text = CStr(var2.TLow)
                frmFncThr.THighTextBox.Text = CStr(var2.THigh)
            End If
            ' Sizes the grid for the stored rows, then writes row i into form row i + 2, which is
            ' grid row i under the helper offset. Column 3 gets IV0, matching where Apply reads
            ' it.
            Dim numRows As Integer = var2.FunctProps.Count
            setNumRows(numRows)
            If var2.FunctProps.Count = 0 Then
                Return
            End If

            For i = 0 To var2.FunctProps.Count - 1
                setCell(i + 2, 1, var2.FunctProps.Item(i).IV1)
                setCell(i + 2, 2, var2.FunctProps.Item(i).IV2)
                setCell(i + 2, 3, var2.FunctProps.Item(i).IV0)
                setCell(i + 2, 4, var2.FunctProps.Item(i).C0)
                setCell(i + 2, 5, var2.FunctProps.Item(i).C1)
                setCell(i + 2, 6, var2.FunctProps.Item(i).C2)
                setCell(i + 2, 7, var2.FunctProps.Item(i).C3)
                setCell(i + 2, 8, var2.FunctProps.Item(i).C4)
            Next

        Catch ex As Exception
            User.PrintErr(ex)
        End Try

    End Sub

    Private Sub formFunctVar_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try


            ' Starts with Temp selected and its headers shown; loading a function later replaces
            ' these.
            Me.TempRadioButton.Checked = True
            setColumnHeader(1, "Temp1")
            setColumnHeader(2, "Temp2")
            setColumnHeader(3, "Tmp0")
            setColumnHeader(4, "C0")
            setColumnHeader(5, "C1")
            setColumnHeader(6, "C2")
            setColumnHeader(7, "C3")
            setColumnHeader(8, "C4")

            Me.cbofunct.Items.Clear()
            For i As Integer = 0 To EMod.Functions.Count - 1
                Me.cbofunct.Items.Add(EMod.Functions.Item(i))
            Next
            ' Selects the first function only when no name has been loaded yet, so an
            ' already-filled form keeps its contents.
            If Me.NameTextBox.Text = "" Then
                If EMod.Functions.Count = 0 Then
                    Me.cbofunct.Text = ""
                Else
                    Me.cbofunct.Text = EMod.Functions.Item(0).Name
                    Me.cbofunct.SelectedItem = EMod.Functions.Item(0)
                End If
            End If
        Catch ex As Exception
            User.PrintErr(ex)
        End Try

    End Sub

    Private Sub formFunctVar_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        Try


            If Me.Visible Then

                ' On showing, create mode always enables the property group. Modify mode only
                ' disables it when nothing is selected and leaves its current state otherwise.
                If NewFunct Then
                    Me.GroupBox1.Enabled = True
                Else
                    If cbofunct.SelectedItem Is Nothing Then
                        Me.GroupBox1.Enabled = False
                    End If

                End If
            End If
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    Private Sub chkThermOn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkThermOn.CheckedChanged
        Try

            ' Keeps ThermoOn in step with the check box. Apply tests ThermoOn, not the check box,
            ' when it decides whether to read the thermostat values.
            If Me.chkThermOn.Checked Then
                ThermoOn = 1
            Else
                ThermoOn = 0
            End If
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    Private Sub btnPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPaste.Click
        Try


            ' Both the button and the menu item paste clipboard text into the grid through the
            ' same EUtil routine.
            EUtil.pastefromclipboardtodatagridview(dgvFunctProps)
        Catch ex As Exception
            User.PrintErr(ex)
        End Try

    End Sub

    Private Sub PasteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasteToolStripMenuItem.Click
        Try

            EUtil.pastefromclipboardtodatagridview(dgvFunctProps)
        Catch ex As Exception
            User.PrintErr(ex)

        End Try
    End Sub

    Private Sub CopyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyToolStripMenuItem.Click
        Try
            ' Copies the grid's selected cells to the clipboard using
            ' DataGridView.GetClipboardContent.
            Clipboard.SetDataObject(dgvFunctProps.GetClipboardContent)
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub
End Class
