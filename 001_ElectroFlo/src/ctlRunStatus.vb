' Shows live solver progress. When the analysis tab is selected and auto-update is checked, a
' timer reads the latest iteration record into a six-row min/max grid and the iteration and error
' labels. It then appends new lines from the run's ".3detail.log" file to a text box. Two counters
' remember the last iteration shown and the last log line echoed, so each tick adds only new data;
' ClearResults resets both.
Imports System.IO

Public Class ctlRunStatus

    ''' <summary>
    ''' Starts at 0, so a record is only shown once its iteration number is 1 or more.
    ''' </summary>
    Public lastIterPrinted As Integer = 0
    ''' <summary>
    ''' -1 means no log line echoed yet, so line index 0 is the first one appended.
    ''' </summary>
    Public last3DetailLineEchoed As Integer = -1

    Public Sub New()
        InitializeComponent()
        SetHeaders()

    End Sub

    Public Sub SetHeaders()
        ' The row order here must match the row indexes in SetIterValues; column 0 holds the
        ' minimum and column 1 the maximum.
        DataGridView1.RowCount = 6
        DataGridView1.Rows.Item(0).HeaderCell.Value = "Temperature"
        DataGridView1.Rows.Item(1).HeaderCell.Value = "Velocity X"
        DataGridView1.Rows.Item(2).HeaderCell.Value = "Velocity Y"
        DataGridView1.Rows.Item(3).HeaderCell.Value = "Velocity Z"
        DataGridView1.Rows.Item(4).HeaderCell.Value = "Vel Mag"
        DataGridView1.Rows.Item(5).HeaderCell.Value = "Pressure"
    End Sub

    Public Sub ClearResults()
        lastIterPrinted = 0
        last3DetailLineEchoed = -1
        DataGridView1.Rows.Clear()
        SetHeaders()
        lblIteration.Text = ""
        lblErr.Text = ""
        txtIterationData.Text = ""

    End Sub

    Public Sub ReadAndUpdateData()
        Dim tempSize() As String = GlbRunE.run.ReadIterationData
        ' At least 14 fields are needed: the iteration, the error, then a max/min pair for each of
        ' six quantities; shorter records are ignored.
        If tempSize.Length > 13 Then
            Dim iter As Integer = CInt(tempSize(0))
            ' The grid is refreshed only for a higher iteration number; reading iteration 12 again
            ' after showing it changes nothing.
            If iter > lastIterPrinted Then
                lastIterPrinted = iter
                SetIterValues(CInt(tempSize(0)), CSng(tempSize(1)), CSng(tempSize(2)), CSng(tempSize(3)), CSng(tempSize(4)), _
                              CSng(tempSize(5)), CSng(tempSize(6)), CSng(tempSize(7)), CSng(tempSize(8)), CSng(tempSize(9)), _
                              CSng(tempSize(10)), CSng(tempSize(11)), CSng(tempSize(12)), CSng(tempSize(13)))
            End If

        End If

    End Sub

    ''' <summary>
    ''' Arguments come as max then min for each quantity, but the grid stores min in column 0, so
    ''' the pairs are swapped on write.
    ''' </summary>
    Public Sub SetIterValues(ByVal iter As Integer, ByVal err As Single, ByVal maxt As Single, ByVal mint As Single, ByVal maxu As Single, ByVal minu As Single, _
                             ByVal maxv As Single, ByVal minv As Single, ByVal maxw As Single, ByVal minw As Single, ByVal maxvmag As Single, ByVal minvmag As Single, _
                             ByVal maxp As Single, ByVal minp As Single)
        lblIteration.Text = CStr(iter)
        lblErr.Text = CStr(err)
        DataGridView1.Item(0, 0).Value = mint
        DataGridView1.Item(1, 0).Value = maxt

        DataGridView1.Item(0, 1).Value = minu
        DataGridView1.Item(1, 1).Value = maxu

        DataGridView1.Item(0, 2).Value = minv
        DataGridView1.Item(1, 2).Value = maxv

        DataGridView1.Item(0, 3).Value = minw
        DataGridView1.Item(1, 3).Value = maxw

        DataGridView1.Item(0, 4).Value = minvmag
        DataGridView1.Item(1, 4).Value = maxvmag

        DataGridView1.Item(0, 5).Value = minp
        DataGridView1.Item(1, 5).Value = maxp
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Any exception from reading data or the log, such as a missing file, is discarded, so the
        ' next tick simply tries again.
        Try
            If Object.ReferenceEquals(MDI3D.TabControl.SelectedTab, GlbFormDeclaration.TabFrmAnalysis) Then
                If GlbFormDeclaration.frmAnalysis.CtlRunStatus1.chkAutoUpdate.Checked Then
                    ReadAndUpdateData()
                    UpdateDetailLogEcho()

                End If

            End If

        Catch ex As Exception
        End Try
    End Sub

    Public Sub UpdateDetailLogEcho()
        Dim inFileName As String = GlbDefinition.User.getFilePathAndNameFromFileName(GlbModelE.EMod.lastInputRunLocation) & ".3detail.log"
        ' ReadWrite sharing lets the log be opened while the solver still has it open for writing.
        Dim fs_read As New FileStream(inFileName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
        Dim rdr As New StreamReader(fs_read)
        Dim ll As Integer = 0
        Do Until rdr.EndOfStream
            Dim line As String = rdr.ReadLine
            If ll > Me.last3DetailLineEchoed Then
                Me.last3DetailLineEchoed += 1
                txtIterationData.Text += line & Chr(13) & Chr(10)
                ' Moving the caret to the end and scrolling keeps the newest line visible.
                txtIterationData.SelectionStart = txtIterationData.TextLength
                txtIterationData.ScrollToCaret()

            End If
            ll += 1

        Loop
        rdr.Close()
        fs_read.Close()

    End Sub

    Private Sub btnQuitWriteResults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuitWriteResults.Click
        Try
            ' Passes the folder of the last input run with the flag True; failures are reported
            ' through PrintErr instead of propagating.
            GlbRunE.clsRun.SolverWriteResultsAndQuit(GlbDefinition.User.getFilePathFromFileName(GlbModelE.EMod.lastInputRunLocation), True)
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try

    End Sub

    Private Sub btnWriteResults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWriteResults.Click
        Try
            ' Same call as the quit button, but with the flag False.
            GlbRunE.clsRun.SolverWriteResultsAndQuit(GlbDefinition.User.getFilePathFromFileName(GlbModelE.EMod.lastInputRunLocation), False)
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub

End Class
