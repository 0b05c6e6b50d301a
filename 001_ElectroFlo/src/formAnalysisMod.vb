' A form for changing a solver job that is already running. The user picks the job's .inp file,
' and only its folder is kept in JobLocTextBox, which both Apply and Quit use. Apply writes a
' DTime.dat file into that folder with a thermal relaxation value and a solver-mode code. Quit
' asks clsRun to write results and stop the job in that folder. Each handler catches its own
' errors and passes them to ElectroFlo.User.PrintErr instead of rethrowing.
Partial Public Class formAnalysisMod

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Try
            ElectroFlo.RemoveTab(TabFrmAnalysisMod)
        Catch ex As Exception
            ElectroFlo.User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub ApplyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyButton.Click
        Try
            Dim ftype As Byte = 0
            ' The mode codes are 0 for full CFD, 1 for non-CFD, and 3 when neither button is
            ' checked, so this form never writes 2.
            If FullCFDRadioButton.Checked Then : ftype = 0
            ElseIf NonCFDRadioButton.Checked Then : ftype = 1
            Else : ftype = 3
            End If

            ' "-1" is written when the relaxation is left unmodified. Otherwise the box's text is
            ' converted implicitly and quartered, so "2" is written as 0.5. Non-numeric text
            ' throws before the folder check, and nothing is written.
            Dim thermalRelax As String = "-1"
            If chkModifyThermalRelax.Checked Then thermalRelax = ThermalRelaxationTextBox.Text * 0.25

            If Not IO.Directory.Exists(JobLocTextBox.Text) Then
                Throw New Exception("Please select a valid running job first")
            End If
            Dim fname As String = JobLocTextBox.Text & "\DTime.dat"
            ' FileMode.Create replaces any earlier DTime.dat, so only the latest Apply remains.
            Dim stream As New IO.FileStream(fname, IO.FileMode.Create)
            Dim w As New IO.StreamWriter(stream, System.Text.Encoding.ASCII)
            w.WriteLine(" " & thermalRelax)
            w.WriteLine(" " & ftype)
            w.Flush()
            w.Close()
            stream.Close()

            MsgBox("Job Modified", MsgBoxStyle.OkOnly)
        Catch ex As Exception
            ElectroFlo.User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub JobButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JobButton.Click
        Try
            If EMod.lastInputRunLocation <> "" Then
                OpenFileDialog1.InitialDirectory = ElectroFlo.User.getFilePathFromFileName(EMod.lastInputRunLocation)
            End If
            OpenFileDialog1.FileName = ElectroFlo.User.getFilePathFromFileName(EMod.lastInputRunLocation)
            OpenFileDialog1.Filter = "Input File (*.inp)|*.inp"
            If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
                ' Only the folder of the chosen .inp file is kept.
                JobLocTextBox.Text = ElectroFlo.User.getFilePathFromFileName(OpenFileDialog1.FileName)
            End If
        Catch ex As Exception
            ElectroFlo.User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub QuitButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QuitButton.Click
        Try
            ' Unlike Apply, this does not check that the folder exists first.
            clsRun.SolverWriteResultsAndQuit(JobLocTextBox.Text, True)
        Catch ex As Exception
            ElectroFlo.User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub chkModifyThermalRelax_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkModifyThermalRelax.CheckedChanged
        Try
            ThermalRelaxationTextBox.Enabled = chkModifyThermalRelax.Checked
            If chkModifyThermalRelax.Checked Then
                ' Each time the box is rechecked, any edit is replaced by the stored solver value,
                ' and Apply then writes a quarter of it.
                ThermalRelaxationTextBox.Text = EMod.SolverVars.Thermal_Relaxation
            End If
        Catch ex As Exception
            ElectroFlo.User.PrintErr(ex, False, "")
        End Try
    End Sub
End Class
