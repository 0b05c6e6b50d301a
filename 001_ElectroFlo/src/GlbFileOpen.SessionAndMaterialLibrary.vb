Imports System.IO

Partial Module GlbFile

    Enum FileNumber
        History = 9
        Session = 10
        Undo = 11
        Serial = 12
    End Enum

    Public Sub OpenFile_310_Resistances(ByVal Lines As String())

        'Note that BCs need to be assigned to Bc_nums from text after nodes and elements 
        'have been assigned and BCs have been entered
        'this is done in OpenFile_mat_bat
        Try
            Dim iCount As Integer
            Dim Pln As BCResist.Resistance
            Dim ModArray() As String
            Dim PlnName As String
            Dim X1 As Double
            Dim Y1 As Double
            Dim Z1 As Double
            Dim X2 As Double
            Dim Y2 As Double
            Dim Z2 As Double
            Dim PlnDir As Byte
            Dim included As Boolean
            Dim resistValue As Single

            Dim thermElecSW As Byte
            Dim ResLine As Integer
            ResLine = Array.IndexOf(Lines, " Section: 030     << Rth Planes >>")

            If ResLine <= 0 Then Exit Sub
            ResLine = ResLine + 3
            Dim NumParts As Integer
            NumParts = CInt(Lines(ResLine))
            If NumParts <= 0 Then Exit Sub
            ResLine = ResLine + 3
            For iCount = 1 To NumParts
                Try
                    Pln = New BCResist.Resistance
                    ModArray = Lines(ResLine).Split(User.sepCommaSpace, StringSplitOptions.RemoveEmptyEntries)
                    ResLine = ResLine + 1
                    Dim excludeFlag As Byte = CType(Lines(ResLine), Byte)
                    included = True
                    If excludeFlag = 1 Then included = False
                    ResLine = ResLine + 3

                    Dim length As Integer = ModArray.Length - 1


                    'Names had spaces for long names occasionaly, no solution now, but must not have blank space after BCName
                    PlnName = ""
                    For i As Integer = 0 To length - 8
                        PlnName = PlnName & ModArray(i) & "_"
                    Next
                    PlnName = User.forceValidName(PlnName)

                    User.TrimBlankSpaceFromEnd(PlnName)
                    PlnName = PlnName.TrimEnd("_")

                    X1 = CType(ModArray(length - 7), Double)
                    X2 = CType(ModArray(length - 6), Double)
                    Y1 = CType(ModArray(length - 5), Double)
                    Y2 = CType(ModArray(length - 4), Double)
                    Z1 = CType(ModArray(length - 3), Double)
                    Z2 = CType(ModArray(length - 2), Double)
                    PlnDir = CType(User.getPosPlnDir(X1, Y1, Z1, X2, Y2, Z2), Byte)
                    resistValue = CType(ModArray(length - 1), Single)
                    thermElecSW = CType(ModArray(length), Byte)
                    'End of part common for all types.

                    'Place 1 is for future expansion to planes 2 through 6 which are always off
                    Try
                        Pln.create_resistance(PlnName, CType(X1, String), CType(Y1, String), CType(Z1, String), CType(X2, String), CType(Y2, String), CType(Z2, String), "1", "", "0", "", CType(included, String), resistValue, PlnDir, thermElecSW)
                    Catch ex As ArgumentException
                        Dim Nextcnt As Integer = User.getNextNameIndexDict(PlnName & "_", GlbModelE.EMod.BCResistances)
                        User.PrintWarn("Pln Resistance " & PlnName & " name already exists in the model. changed name to " & PlnName & "_" & Nextcnt)
                        Pln.create_resistance(PlnName & "_" & Nextcnt, CType(X1, String), CType(Y1, String), CType(Z1, String), CType(X2, String), CType(Y2, String), CType(Z2, String), "1", "", "0", "", CType(included, String), resistValue, PlnDir, thermElecSW)
                    End Try

                Catch ex As Exception
                    User.PrintWarn("Resistance " + PlnName + " not loaded correctly, because: " + ex.Message)

                End Try

            Next

        Catch ex As Exception
            User.PrintWarn("Resistances not loaded correctly. " + ex.Message)
        End Try

    End Sub
    Public Sub OpenCmodFile(ByVal fileName As String)
        Dim f As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
        f.Binder = New SnapshotBinder
        Dim s As New FileStream(fileName, FileMode.Open)
        Dim M As GlbModelE.EModel
        Try
            M = CType(f.Deserialize(s), GlbModelE.EModel)
        Finally
            s.Close()
        End Try
        M.FileName = User.getFilePathAndNameFromFileName(fileName) + ".eflo"
        GlbModelE.EMod = M
        GlbModelE.GlbModels.Add(GlbModelE.EMod)
        GlbFormDeclaration.InitialEnableToolStrip()
        MDI3D.OpenGraphicWindows()
        Set_MDI_Caption()
        MDI3D.SetAsmPrtButtonText()
    End Sub
    ''' <summary>
    ''' Lets a snapshot name only the types SaveUndoFiles writes: the model's own classes and the
    ''' primitives, strings, arrays, lists, dictionaries, hashtables and colours they hold. Any
    ''' other type stops the read before it is built.
    ''' </summary>
    Private Class SnapshotBinder
        Inherits System.Runtime.Serialization.SerializationBinder
        Public Overrides Function BindToType(ByVal assemblyName As String, ByVal typeName As String) As Type
            Dim t As Type = Type.GetType(typeName & ", " & assemblyName, True)
            If Not IsModelType(t) Then Throw New System.Runtime.Serialization.SerializationException("Type " & typeName & " is not part of a model.")
            Return t
        End Function
        Private Shared Function IsModelType(ByVal t As Type) As Boolean
            If t.IsArray Then Return IsModelType(t.GetElementType())
            If t.IsGenericType Then
                If Not t.GetGenericArguments().All(AddressOf IsModelType) Then Return False
                t = t.GetGenericTypeDefinition()
            End If
            If t.Assembly Is GetType(SnapshotBinder).Assembly OrElse t.IsPrimitive Then Return True
            If t.Assembly Is GetType(Object).Assembly AndAlso t.FullName = "System.Collections.Generic.GenericEqualityComparer`1" Then Return True
            Return {GetType(Object), GetType(String), GetType(Hashtable), GetType(List(Of )), GetType(Dictionary(Of ,)), GetType(KeyValuePair(Of ,)), GetType(System.Drawing.Color)}.Contains(t)
        End Function
    End Class
    Public Sub OpenSessionFile()
        Dim session As Integer
        Dim History As Integer

        '*************************************************************************************
        session = 0
        History = 0
        '*************************************************************************************
        'Sort out the time/date stamp and see if a *.ses file exists.  If so then add 1 to the history nmbr.

        On Error GoTo 0
        On Error GoTo L0
        Do
            If History = 9 Then
                History = 0
                session = session + 1
            Else
                History = History + 1
            End If

        Loop While (My.Computer.FileSystem.FileExists(GlbDefinition.PthGUI + "Session\eflo." & CStr(session) & CStr(History) & ".ses"))

        FileOpen(FileNumber.Session, GlbDefinition.PthGUI + "Session\eflo." & CStr(session) & CStr(History) & ".ses", OpenMode.Output)
        PrintLine(FileNumber.Session, "//     " & Now.ToShortDateString & " - " & Now.ToShortTimeString)

        On Error GoTo 0
        On Error GoTo L1
        FileOpen(FileNumber.Undo, GlbDefinition.PthGUI + "Session\eflo.undo", OpenMode.Output)
        PrintLine(FileNumber.Undo, "// Commands to undo the last command")
        FileClose(FileNumber.Undo)
        Exit Sub

L0:
        Dim Style, Msg, MyString
        Dim Title As String
        Style = 16 ' Define buttons.
        Msg = "Error Opening Material Library File.  Check Filename, Permissions and Diskspace."    ' Define message.
        Title = "File Error"    ' Define title.
        ' Display message.
        MyString = MsgBox(Msg, Style, Title)
        FileClose(03)
        Exit Sub

L1:
        Style = 16    ' Define buttons.
        Msg = "Error Reading or Writing Data From Mat'l Lib. or Model DB.  Check File Format and  Permissions."    ' Define message.
        Title = "Data Input Error"    ' Define title.
        ' Display message.
        MyString = MsgBox(Msg, Style, Title)    ' Display message.

        FileClose(FileNumber.Undo)
        Exit Sub
    End Sub

    Public Sub CloseSession()
        FileClose(FileNumber.Session)
    End Sub
    Public Sub SaveAsFile()

        Dim OpenFile As OpenFileDialog = MDI3D.OpenFileDialog1
        Dim SaveFile As SaveFileDialog = MDI3D.SaveFileDialog1

        Dim Style As MsgBoxStyle, Title As Object
        Dim db_name_hold As String
        Dim file_out_hold As String
        Dim LenBackupString, LendbString As Object
        Dim i As Integer

        '***************************************************
        'common dialog.  However, for a save as dialog the filter index is the variable effected.
        'OpenFile.filterindex is effected by the option selected in the menu system.  Therefore the
        'Name of the file must be changed by selecting the proper option in SaveFile.Filterindex.
        '***************************************************


        db_name_hold = db_name
        file_out_hold = File_Out

        On Error GoTo L2
        If File_Out <> "" Then
            LenBackupString = Len(File_Out)
            LendbString = Len(db_name)
            db_dir = Left(File_Out, LenBackupString - (LendbString + 1))
            ChDir(db_dir)
        End If


        'File devide assumed drive was ok, therefore use this drive for file name filters.

        On Error GoTo 0
        On Error GoTo L1
        OpenFile.FileName = File_Out
        'This should be conditional for the input filterindex, not set to a certain value like below.
        SaveFile.FileName = File_Out

        OpenFile.Filter = "All Files (*.*)|*.*|Data Files (*.dat)|*.dat|EFlo Files (*.efl)|*.efl"
        SaveFile.Filter = "All Files (*.*)|*.*|Data Files (*.dat)|*.dat|EFlo Files (*.efl)|*.efl"
        OpenFile.FilterIndex = 3
        SaveFile.FilterIndex = 3
        OpenFile.ShowReadOnly = False
        If SaveFile.ShowDialog() <> DialogResult.OK Then Exit Sub
        OpenFile.FileName = SaveFile.FileName
        File_Out = OpenFile.FileName
        i = File_Out.LastIndexOf("\") + 1
        db_name = File_Out.Substring(i, File_Out.Length - i)

        On Error GoTo 0
        If File_Out = "" Then Exit Sub
        Select Case SaveFile.FilterIndex
            Case 1
            Case 2
                File_Out = File_Out & CStr(IIf((Right(File_Out, 4) <> ".dat"), ".dat", ""))
            Case 3
                File_Out = File_Out & CStr(IIf((Right(File_Out, 4) <> ".efl"), ".efl", ""))
                'need to check if length of File_Out is greater than dat+db_name
                'then the right 4 characters should be left as the extension if the extension is .dat,
                '.efl etc instead of newly appending above db file name, excepet when .dat is selected.
            Case Else
        End Select

        On Error GoTo L2
        LenBackupString = Len(File_Out)
        LendbString = Len(db_name)
        db_dir = Left(File_Out, LenBackupString - (LendbString + 1))
        ChDir(db_dir)

        On Error GoTo 0
        On Error GoTo L0
        FileOpen(01, File_Out, OpenMode.Input)
L0:
        FileClose(01)
        GlbFile.Savefile(File_Out)

        'Set the analysis and output names equal to nothing for setting up a new model.  The user will reset them in Analysis and Output options.
        anal_dir = ""
        Output_File = ""

        Exit Sub

L1:
        Dim Msg1 As String

        If Err.Number = 32755 Then
            db_name = db_name_hold
            File_Out = file_out_hold
            Err.Clear()
            Exit Sub
        End If


        Style = MsgBoxStyle.Critical
        Title = "Form Creation Error"    ' Define title.

        Msg1 = "Error Opening Common Dialog Form. Contact Support."    ' Define message.
        ' Display message.
        Dim MyString As Object = MsgBox(Msg1, Style, Title)
        db_name = db_name_hold
        File_Out = file_out_hold
        OpenFile.FileName = ""
        SaveFile.FileName = ""
        Err.Clear()
        Exit Sub

L2:
        Dim Msg2 As String
        Style = MsgBoxStyle.Critical
        Msg2 = "Invalid Directory. Check Directory Name and Permissions"
        Title = "Directory Error"
        MyString = MsgBox(Msg2, Style, Title)
        db_name = db_name_hold
        File_Out = file_out_hold
        OpenFile.FileName = ""
        SaveFile.FileName = ""
        Err.Clear()
        Exit Sub
    End Sub
    Public Sub GetMatProps()
        Dim Mat_Temp_Count As Integer
        Dim Mat_Alt As Integer
        Dim Style As MsgBoxStyle, Title As String
        Dim GetString As String


        Mat_Alt = 0
        GetString = ""
        '********************************* Open Material Library File *******************************
        On Error GoTo 0
        On Error GoTo L0


        FileOpen(03, GlbDefinition.PthGUI + "Libraries\Efl_mat.lib", OpenMode.Input)

        '********************************* Read Name, Thermal Properties ****************************
        '***** Start with position one in file to handle Mat'l Library Label. This effects Do Loop *****
        '************ Exit Do when end of file is reached and "Exit Do" is executed *****************
        On Error GoTo 0
        On Error GoTo L1
        Seek(03, 1)

        Do While Not EOF(03)
            Dim Mat_Temp As New GlbMat.MaterialE()
            Dim LibTempDepProps As List(Of GlbMat.TempDepProp) = New List(Of GlbMat.TempDepProp)
            Input(03, GetString)
            Do Until (GetString = "[Material]")
                If EOF(03) Then GoTo L00
                Input(03, GetString)
            Loop
            Mat_Alt = Mat_Alt + 1
            Input(03, Mat_Temp.Name)
            Input(03, Mat_Temp.Comment)

            Input(03, GetString)
            Input(03, GetString)
            Input(03, Mat_Alt)
            Input(03, Mat_Temp.SWorth)
            Input(03, Mat_Temp.SWTmp)
            Input(03, Mat_Temp_Count)


            Input(03, GetString)
            Input(03, Mat_Temp.Rho)
            Input(03, GetString)
            Input(03, GetString)

            For a As Integer = 1 To Mat_Temp_Count
                Dim TempProp As New GlbMat.TempDepProp
                Input(03, TempProp.Temp)
                Input(03, TempProp.Cp)
                Input(03, TempProp.Kx)
                Input(03, TempProp.Ky)
                Input(03, TempProp.Kz)
                LibTempDepProps.Add(TempProp)
            Next
            Mat_Temp.TempDepProps = LibTempDepProps
            'Read non changing props.

            Input(03, GetString)
            Input(03, GetString)
            'read youngs modulus 
            Input(03, GetString)
            'read tensile strength
            Input(03, GetString)

            Input(03, Mat_Temp.ElecRho)
            Input(03, Mat_Temp.Alpha)
            Input(03, Mat_Temp.Tref)

            'skip magnetic type
            Input(03, GetString)


            'changedi n version 2010.1.1 remove default properties in material libraray
            Input(03, GetString)


            GlbMat.Materials.Add(Mat_Temp)
        Loop
L00:
        '************************** Once end of file read is accomplished close file ****************
        '********************************************************************************************
        FileClose(03)
        Exit Sub

L0:
        Style = MsgBoxStyle.Critical
        Title = "File Error"    ' Define title.

        Dim Msg = "Error Opening Material Library File.  Check Filename, Permissions and Diskspace."    ' Define message.
        Dim MyString = MsgBox(Msg, Style, Title)    ' Display message.

        FileClose(3)
        Exit Sub

L1:
        Style = MsgBoxStyle.Critical
        Title = "Data Input Error"    ' Define title.

        Msg = "Error Reading or Writing Data From Mat'l Lib. or Model DB.  Check File Format and  Permissions."    ' Define message.
        MyString = MsgBox(Msg, Style, Title)    ' Display message.
        FileClose(3)
        Exit Sub
    End Sub
    Public Sub GetFluidProps()
        Dim Mat_Temp_Count As Integer
        Dim Style As MsgBoxStyle, Title As String
        Dim GetString As String

        GetString = ""
        '********************************* Open Material Library File *******************************
        On Error GoTo 0
        On Error GoTo L0

        FileOpen(03, GlbDefinition.PthGUI + "Libraries\EFL_Fld.lib", OpenMode.Input)

        '********************************* Read Name, Thermal Properties ****************************
        '***** Start with position one in file to handle Mat'l Library Label. This effects Do Loop *****
        '************ Exit Do when end of file is reached and "Exit Do" is executed *****************
        On Error GoTo 0
        On Error GoTo L1
        Seek(03, 1)

        Do While Not EOF(03)
            Dim Fld_Temp As New GlbMat.FluidE()
            Input(03, GetString)
            Do Until (GetString = "[Fluid]")
                If EOF(03) Then GoTo L00
                Input(03, GetString)
            Loop
            Input(03, Fld_Temp.Name)
            Input(03, GetString)
            Input(03, GetString)
            Input(03, Mat_Temp_Count)
            Input(03, GetString)
            Input(03, GetString)
            Input(03, GetString)
            For i As Integer = 1 To Mat_Temp_Count
                Dim fpt As New GlbMat.FluidEProp
                Input(03, fpt.Temp)
                Input(03, fpt.Rho)
                Input(03, fpt.Cp)
                Input(03, fpt.K)
                Input(03, fpt.Mu)
                Input(03, fpt.Beta)
                Fld_Temp.FluidProps.Add(fpt)
            Next
            Input(03, GetString)


            GlbMat.Fluids.Add(Fld_Temp)
        Loop
        '************************** Once end of file read is accomplished close file ****************
        '********************************************************************************************
L00:
        FileClose(03)
        Exit Sub

L0:
        Style = MsgBoxStyle.Critical
        Title = "File Error"    ' Define title.

        Dim Msg = "Error Opening Material Library File.  Check Filename, Permissions and Diskspace."    ' Define message.
        Dim MyString = MsgBox(Msg, Style, Title)    ' Display message.

        FileClose(3)
        Exit Sub

L1:
        Style = MsgBoxStyle.Critical
        Title = "Data Input Error"    ' Define title.

        Msg = "Error Reading or Writing Data From Mat'l Lib. or Model DB.  Check File Format and  Permissions."    ' Define message.
        MyString = MsgBox(Msg, Style, Title)    ' Display message.
        FileClose(3)
        Exit Sub
    End Sub

    Public Sub Savefile(ByRef File As String)

    End Sub

End Module
