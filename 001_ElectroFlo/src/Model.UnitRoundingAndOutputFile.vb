' Snaps point coordinates to the nearest multiple of CMod.Tolerance, scales them by a unit factor,
' and opens the output file. RoundAndChangeUnit rounds each coordinate in place through
' RoundToTolerance and only then multiplies, so the tolerance applies in the input units.
' Input_OpenFiles stores the name in GlbFile.Output_File, creates its directory if needed and
' opens it as file number 2 for output.
Partial Module GlbModel
    Partial Public Class Model

        'Reason: Within any type of inputs file, we can have any unit convertions

        Private Function RoundToTolerance(ByRef num As Double) As Double
            'Reason: ROUND all coordinates based on Tolerance
            'original code : round_double_to_tolerence function
            Dim numLength As Short = CShort(Math.Min(num.ToString.Length, 15))
            Dim t As Double = CDbl(CMod.Tolerance)
            Dim [rem] As Double = num Mod t
            Dim remround As Double = System.Math.Round([rem], numLength)
            ' With tolerance 0.01, 1.232 leaves 0.002, below half, giving 1.23; 1.237 leaves
            ' 0.007, so 0.003 is added, giving 1.24. Mod keeps the sign of num, so -1.237 becomes
            ' -1.24.
            If (Math.Abs(remround) < t / 2) Then
                num -= remround
            Else
                Dim adjust As Double = t - Math.Abs(remround)
                If (remround > 0) Then
                    num += adjust
                Else
                    num -= adjust
                End If
            End If
            num = System.Math.Round(num, numLength)

            Return num
        End Function

        Public Sub RoundAndChangeUnit(ByRef x1 As Double, ByRef y1 As Double, ByRef z1 As Double, ByRef x2 As Double, ByRef y2 As Double, ByRef z2 As Double, ByVal UnitChange As Double)
            ' The return value is not used here; the ByRef parameter already carries the rounded
            ' value back.
            RoundToTolerance(x1)
            RoundToTolerance(y1)
            RoundToTolerance(z1)
            RoundToTolerance(x2)
            RoundToTolerance(y2)
            RoundToTolerance(z2)

            'metres to mm: 1000
            'cms to mm: 10
            x1 *= UnitChange
            y1 *= UnitChange
            z1 *= UnitChange
            x2 *= UnitChange
            y2 *= UnitChange
            z2 *= UnitChange
        End Sub
        Public Sub RoundAndChangeUnit(ByRef x1 As Double, ByRef y1 As Double, ByRef z1 As Double, ByVal UnitChange As Double)
            RoundToTolerance(x1)
            RoundToTolerance(y1)
            RoundToTolerance(z1)

            'metres to mm: 1000
            'cms to mm: 10
            x1 *= UnitChange
            y1 *= UnitChange
            z1 *= UnitChange
        End Sub
        Private Sub Input_OpenFiles(ByVal Inp_FileName As String)
            GlbFile.Output_File = Inp_FileName ' InputFile_Name

            Dim ErrMsg, Style, Title, Response
            Dim db_dir As String = ""
            Try
                ' Failure to find or create the directory is ignored here and only reported if the
                ' open below fails.
                db_dir = GlbDefinition.User.getFilePathFromFileName(Inp_FileName)
                If Not System.IO.Directory.Exists(db_dir) Then
                    System.IO.Directory.CreateDirectory(db_dir)
                End If
            Catch
                'jumps here if the dir does not exist or has error
            End Try
            Try
                ' On failure the message names the directory rather than the file.
                FileOpen(2, GlbFile.Output_File, OpenMode.Output)
            Catch
                Style = MsgBoxStyle.Critical + MsgBoxStyle.OkOnly    ' Define buttons.
                Title = "Directory Specification Error"   ' Define title.
                ErrMsg = "Directory: " & db_dir & ". Check Dir Name and Permissions."    ' Define message.
                Response = MsgBox(ErrMsg, Style, Title) ' Display message.
                FileClose(2)
            End Try
        End Sub
    End Class
End Module
