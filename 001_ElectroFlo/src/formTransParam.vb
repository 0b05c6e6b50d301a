''' <summary>
''' Edits the model's list of transient time intervals through a grid in which each row holds a
''' start time T1, an end time T2 and a step count. When the form becomes visible, it loads the
''' start and end times and the intervals from EMod into the text boxes and the grid. Apply reads
''' the rows back, checks that each interval starts where the previous one ends and that the last
''' one ends at the end time, then passes them to EMod.modify_transient_params as one bracketed
''' string and checks the list the model stored. All grid access goes through setCell and
''' getCellVal, which number rows from 2 and columns from 1 and convert these to zero-based indexes.
''' The Pattern button copies a selected block of rows after itself several times, shifting the
''' times so the chain of intervals continues.
''' </summary>
Public Class formTransParam
    ''' <summary>
    ''' Column numbers of the grid as setCell and getCellVal count them, from 1.
    ''' </summary>
    Private Enum tClmTransPrms
        t1 = 1
        t2 = 2
        steps = 3
    End Enum

    ''' <summary>
    ''' What GlbGrid.CheckRow returns for a row: 0 all filled, 1 partly filled (its message is
    ''' shown), 2 all blank.
    ''' </summary>
    Private Enum tCheckData As Byte
        Ok = 0
        Break_ = 1
        No = 2
    End Enum

    ''' <summary>
    ''' RowCount is one more than the interval count, so one row is left after the loaded intervals.
    ''' </summary>
    Public Sub setNumRows(ByVal numRows As Int32)
        dgvProps.RowCount = numRows + 1
    End Sub

    ''' <summary>
    ''' Row number 2 maps to grid index 0 and column 1 to index 0, which is why every loop in this
    ''' class starts its rows at 2.
    ''' </summary>
    Public Sub setCell(ByVal rowInd As Int32, ByVal colInd As Int32, ByVal val As Object)
        User.setCellValueOfDGV(dgvProps, rowInd - 2, colInd - 1, val)
    End Sub

    Public Function getCellVal(ByVal rowInd As Int32, ByVal colInd As Int32) As String
        Return User.getCellValueFromDGV(dgvProps, rowInd - 2, colInd - 1)
    End Function

    Public Function isCellBlank(ByVal rowInd As Int32, ByVal colInd As Int32) As Boolean
        Return User.isDGVCellValueBlank(dgvProps, rowInd - 2, colInd - 1)
    End Function

    ''' <summary>
    ''' Removes every row, both before a reload and when Clear is clicked.
    ''' </summary>
    Public Sub ClearCells()
        dgvProps.Rows.Clear()
    End Sub

    ''' <summary>
    ''' colInd counts from 1, as in setCell.
    ''' </summary>
    Public Sub setColumnHeader(ByVal colInd As Int32, ByVal txt As String)
        dgvProps.Columns(colInd - 1).HeaderText = txt
    End Sub

    Private Sub CancelButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Try
            RemoveTab(TabFrmTransParam)
        Catch ex As Exception
            User.PrintErr(ex, False)
        End Try
    End Sub

    Private Sub ApplyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyButton.Click

        Try
            ' Both times must be numeric before any row is read, and the Catch shows the message
            ' without changing the model.
            If Not IsNumeric(TimeStartTextBox.Text) Then
                Throw New Exception("Please enter a valid start time")
            End If
            If Not IsNumeric(TimeEndTextBox.Text) Then
                Throw New Exception("Please enter a valid end time")
            End If
            Dim strTransPrmIvl As String = ""
            ' A value of -1 means no row has been read yet, so the first filled row skips the
            ' continuity check.
            Dim t2Prev As Double = -1
            ' Visits every grid row by its 2-based number, from 2 through RowCount+1.
            For i As Integer = 2 To dgvProps.RowCount + 1
                Select Case CheckRow(dgvProps, i)
                    ' Blank rows are skipped, so a gap between filled rows does not break the
                    ' chain.
                    Case tCheckData.No
                    Case tCheckData.Ok
                        Dim ti As New EModel.TransPrmIvl
                        ti.t1 = CDbl(getCellVal(i, tClmTransPrms.t1))
                        ti.t2 = CDbl(getCellVal(i, tClmTransPrms.t2))
                        If t2Prev <> -1 AndAlso ti.t1 <> t2Prev Then
                            Throw New Exception("T1 of row " & i & " does not match T2 of row " & i - 1)
                        End If
                        t2Prev = ti.t2
                        ti.Steps = CInt(getCellVal(i, tClmTransPrms.steps))
                        ' For example, T1 0, T2 10 and Steps 5 give Dt 2 and append "[0 10 5 2]".
                        ' If T2 is below T1, Dt is negative and the row is rejected.
                        ti.Dt = (ti.t2 - ti.t1) / ti.Steps
                        If ti.Dt < 0 Then
                            Throw New Exception("Row " & i & " steps backwards in time")
                        End If
                        strTransPrmIvl &= "[" & ti.t1 & " " & ti.t2 & " " & ti.Steps & " " & ti.Dt & "]"
                    Case tCheckData.Break_
                        ' A partly filled row ends the handler with nothing applied.
                        Exit Sub
                End Select
            Next i
            ' This check runs only when at least one row was read.
            If t2Prev <> -1 AndAlso t2Prev <> CDbl(TimeEndTextBox.Text) Then
                Throw New Exception("Last Transient time step does not equal set End Time. Please ensure that these match. End time = " & TimeEndTextBox.Text & ", Last Interval Ends = " & t2Prev)
            End If
            EMod.modify_transient_params(TimeStartTextBox.Text, TimeEndTextBox.Text, strTransPrmIvl)
            ' Reads back the list EMod built from the string, so the end-time check applies to
            ' what the model stored.
            Dim tLast As EModel.TransPrmIvl = EMod.lstTransPrmIvls(EMod.lstTransPrmIvls.Count - 1)
            If tLast.t2 <> EMod.time_end Then
                Throw New Exception("Last Transient time step does not equal set End Time. Please ensure that these match. End time = " & EMod.time_end & ", Last Interval Ends = " & tLast.t2)
            End If
            ' The prompt appears only when the transient switch is off, and the flag is passed as
            ' the string "True".
            If Not EMod.ModelVars.swTransient Then
                If User.PrintWarn("Would you like to turn transient on?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    EMod.modify_transient_flag("True")
                End If
            End If
        Catch ex As Exception
            User.PrintErr(ex, False)
        End Try

    End Sub

    Private Sub formTransParam_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        Try
            ' Runs only when the form becomes visible, so each reopen reloads from the model and
            ' drops edits that were never applied.
            If Visible Then
                TimeEndTextBox.Text = EMod.time_end
                TimeStartTextBox.Text = EMod.time_start
                ClearCells()
                ' Makes sure a list exists, so Count and the loop also work for a model with no
                ' intervals.
                If EMod.lstTransPrmIvls Is Nothing Then
                    EMod.lstTransPrmIvls = New List(Of EModel.TransPrmIvl)
                End If
                setNumRows(EMod.lstTransPrmIvls.Count)
                Dim iRow As Integer = 2
                For Each ti As EModel.TransPrmIvl In EMod.lstTransPrmIvls
                    setCell(iRow, tClmTransPrms.t1, ti.t1)
                    setCell(iRow, tClmTransPrms.t2, ti.t2)
                    setCell(iRow, tClmTransPrms.steps, ti.Steps)
                    iRow += 1
                Next ti
            End If
        Catch ex As Exception
            User.PrintErr(ex, False)
        End Try
    End Sub

    Private Sub btnPattern_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPattern.Click
        Try
            RepeatSelectedRows()
        Catch ex As Exception
            User.PrintErr(ex, False)
        End Try
    End Sub

    Private Sub RepeatSelectedRows()
        If dgvProps.SelectedRows.Count = 0 Then
            Throw New Exception("Please select at least one row using the row headers on the left of the grid.")
        End If
        ' Adding 2 converts grid indexes to this class's row numbers.
        Dim iFirstRow As Int32 = dgvProps.SelectedRows(0).Index + 2
        Dim iLastRow As Int32 = dgvProps.SelectedRows(dgvProps.SelectedRows.Count - 1).Index + 2
        For iSel As Int32 = 0 To dgvProps.SelectedRows.Count - 1
            iFirstRow = Math.Min(iFirstRow, dgvProps.SelectedRows(iSel).Index + 2)
            iLastRow = Math.Max(iLastRow, dgvProps.SelectedRows(iSel).Index + 2)
        Next iSel

        ' SelectedRows follows the order the rows were selected in, so the lowest and highest
        ' selected rows bound the block, and every row between them is repeated.
        If iFirstRow > iLastRow Then
            Dim iTemp As Int32 = iFirstRow
            iFirstRow = iLastRow
            iLastRow = iTemp
        End If

        Dim iNumRows As Int32 = iLastRow - iFirstRow + 1
        Dim iNumRepeats As Int32 = CInt(Me.txtNumRepeats.Value)

        ' Grid index iLastRow-1 is just after the last selected row, so the blank rows open up
        ' there. For example, selecting rows 2–3 (0→10 and 10→30) with 2 repeats inserts four rows
        ' at index 2.
        dgvProps.Rows.Insert(iLastRow - 1, iNumRows * iNumRepeats)
        Dim iNewRow As Int32 = 0
        Dim t2Old As Single
        Dim dt As Single
        Dim t2New As Single

        For iRep As Int32 = 1 To iNumRepeats
            For iOldRow As Int32 = iFirstRow To iLastRow
                ' Copies are written into the rows inserted just after the block, so rows
                ' already there move down.
                iNewRow = iOldRow + iNumRows * iRep

                'first set T1
                t2Old = CSng(getCellVal(iNewRow - 1, tClmTransPrms.t2))
                ' Each copy's T1 is the T2 of the row above it, so the first copy starts where the
                ' block ends and each later copy continues the chain.
                setCell(iNewRow, tClmTransPrms.t1, t2Old)

                'now set T2
                dt = CSng(CDbl(getCellVal(iOldRow, tClmTransPrms.t2)) - CDbl(getCellVal(iOldRow, tClmTransPrms.t1)))
                ' Adding the source row's duration keeps the interval lengths, so the example's
                ' new rows become 30→40, 40→60, 60→70 and 70→90, each with its source row's steps.
                t2New = t2Old + dt

                setCell(iNewRow, tClmTransPrms.t2, t2New)

                'now set steps
                setCell(iNewRow, tClmTransPrms.steps, getCellVal(iOldRow, tClmTransPrms.steps))
            Next iOldRow
        Next iRep

        ' The message uses this class's 2-based row numbers.
        MsgBox("Rows < " & iFirstRow & " - " & iLastRow & " > repeated " & iNumRepeats & " times.")

    End Sub


    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        Try
            ' The model changes only when Apply is clicked.
            ClearCells()
        Catch ex As Exception
            User.PrintErr(ex, False)
        End Try
    End Sub

    Private Sub btnPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPaste.Click, PasteToolStripMenuItem.Click
        Try
            ' Both the button and the menu item paste the clipboard contents into the grid.
            EUtil.pastefromclipboardtodatagridview(dgvProps)
        Catch ex As Exception
            User.PrintErr(ex, False)
        End Try
    End Sub

End Class
