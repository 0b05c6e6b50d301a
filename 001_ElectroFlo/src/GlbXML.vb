' Saves and loads model and global data as XML through XmlSerializer, either as a plain file or as
' one part inside a System.IO.Packaging package. Global materials, correlations and fluids come
' from a globals file that is rebuilt from an embedded resource when it is missing or cannot be
' read. LoadFromDBModel rebuilds the in-memory model from a deserialized DBModel by calling
' section loaders in a fixed order: settings and units first, then shared definitions, then
' assemblies and parts, then the objects placed in them. The module-level multiplier and constant
' pairs and dicNames are shared state that the import conversions and renaming read.
Option Strict Off

Imports Microsoft.VisualBasic
Imports System
Imports System.Collections.Generic
Imports System.IO
Imports System.IO.Packaging
Imports System.Xml.Serialization
Imports System.ComponentModel
Imports System.Linq
Imports System.Windows.Forms


Partial Public Module GlbXML

    Dim blnTempCnv As Boolean = False
    Dim blnHfluxCnv As Boolean = False
    Dim blnPowCnv As Boolean = False
    Dim blnVelCnv As Boolean = False
    Dim blnCurrCnv As Boolean = False
    Dim blnVoltCnv As Boolean = False
    Dim blnResCnv As Boolean = False
    Dim blnLngthCnv As Boolean = False
    ''' <summary>
    ''' Each quantity has a multiplier and an additive constant, applied as (val + const) * mult;
    ''' the defaults of 1 and 0 make that formula return the value unchanged until a pair is set.
    ''' </summary>
    Dim convCnvMult As Double = 1.0
    Dim convCnvConst As Double = 0.0
    Dim currCnvMult As Double = 1.0
    Dim currCnvConst As Double = 0.0
    Dim powCnvMult As Double = 1.0
    Dim powCnvConst As Double = 0.0
    Dim hfluxCnvMult As Double = 1.0
    Dim hfluxCnvConst As Double = 0.0
    Dim lngCnvMult As Double = 1.0
    Dim lngCnvConst As Double = 0.0
    Dim resCnvMult As Double = 1.0
    Dim resCnvConst As Double = 0.0
    Dim tmpCnvMult As Double = 1.0
    Dim tmpCnvConst As Double = 0.0
    Dim velCnvMult As Double = 1.0
    Dim velCnvConst As Double = 0.0
    Dim voltCnvMult As Double = 1.0
    Dim voltCnvConst As Double = 0.0
    Dim condtyCnvMult As Double = 1.0
    Dim condtyCnvConst As Double = 0.0
    Dim erstyCnvMult As Double = 1.0
    Dim erstyCnvConst As Double = 0.0
    Dim rhoCnvMult As Double = 1.0
    Dim rhoCnvConst As Double = 0.0
    Dim cpCnvMult As Double = 1.0
    Dim cpCnvConst As Double = 0.0
    Dim ersceCnvMult As Double = 1.0
    Dim ersceCnvConst As Double = 0.0
    Dim viscCnvMult As Double = 1.0
    Dim viscCnvConst As Double = 0.0
    Dim tecCnvMult As Double = 1.0
    Dim tecCnvConst As Double = 0.0
    Dim mfrCnvMult As Double = 1.0
    Dim mfrCnvConst As Double = 0.0
    Dim atrCnvMult As Double = 1.0
    Dim atrCnvConst As Double = 0.0
    Dim condanceCnvMult As Double = 1.0
    Dim condanceCnvConst As Double = 0.0
    Dim massCnvMult As Double = 1.0
    Dim massCnvConst As Double = 0.0
    Dim vfrCnvMult As Double = 1.0
    Dim vfrCnvConst As Double = 0.0

    Dim blnVarUnitChange As Boolean = False

    '''' <summary>
    '''' conversion routines for import and exports
    '''' </summary>
    Private Sub ConvertImportedLength(ByRef val As Double)
        ' The constant is added before multiplying, so an offset is expressed in the source unit.
        ' For example, with const 0 and mult 25.4, a length of 2 becomes 50.8.
        val = (val + lngCnvConst) * lngCnvMult
    End Sub
    Private Sub ConvertImportedLength(ByRef val As Single)
        ' The sum and product are computed in Double, because the fields are Double, and then
        ' narrowed back to Single by CSng.
        val = CSng((val + lngCnvConst) * lngCnvMult)
    End Sub

    ''' <summary>
    ''' Builds a bracketed, space-separated list with all function names first, then all table
    ''' names. On import, each name is replaced by its entry in dicNames when one exists. For
    ''' example, functs {"f1"} and tables {"t1","t2"} give "[f1 t1 t2]", and two empty lists give
    ''' "[]".
    ''' </summary>
    Private Function getBCFunTabStr(ByVal blnImport As Boolean, ByVal functs As List(Of String), ByVal tables As List(Of String)) As String
        Dim tableStr As String = "["
        For Each funName As String In functs
            If blnImport Then
                ' The key is prefixed with the type name, so a function and a table with the same
                ' name map to separate entries in the shared dictionary.
                Dim tmpName As String = GetType(GlbBC.VarFunct).Name + " " + funName
                If dicNames.ContainsKey(tmpName) Then
                    funName = dicNames(tmpName)
                End If
            End If
            tableStr = tableStr + funName + " "
        Next
        For Each tableName As String In tables
            If blnImport Then
                Dim tmpName As String = GetType(GlbBC.VarTable).Name + " " + tableName
                If dicNames.ContainsKey(tmpName) Then
                    tableName = dicNames(tmpName)
                End If
            End If
            tableStr = tableStr + tableName + " "
        Next
        ' Removes the space left after the last name; when no names were added, the string is just
        ' "[" and is not changed.
        tableStr = tableStr.TrimEnd(" "c)
        tableStr = tableStr + "]"
        Return tableStr
    End Function

    Public m_fileName_ As String ' name of the model
    ''' <summary>
    ''' Derived from m_fileName_ on every read, so it follows any later change to that field.
    ''' </summary>
    Public ReadOnly Property dbName() As String
        Get
            Return GlbDefinition.User.getNameFromFileName(m_fileName_)
        End Get
    End Property
    ''' <summary>
    ''' Keys have the form "&lt;type name&gt; &lt;old name&gt;" and values are the names to use
    ''' instead, as looked up by getBCFunTabStr.
    ''' </summary>
    Public dicNames As New Dictionary(Of String, String) ' used for importing to avoid duplicate naming

    ''''only for EFlo model. Global data in glbXMLGroupM.vb
    Public Sub SaveXMLcmod(ByVal filename As String, Optional ByVal ForceEFLO As Boolean = False)
        Dim mdlFile As DBModel = New DBModel(GlbModelE.EMod)
        If GlbModelE.EMod.ZipPart = "" OrElse ForceEFLO Then
            SerializeModel(filename, mdlFile)
        Else
            SerializeModelzip(GlbModelE.EMod.ZipFileName, mdlFile)
        End If
    End Sub
    Public Sub SaveGlobals(ByVal filename As String)
        Dim mdlFile As DBGlobals = New DBGlobals(True)
        SerializeGlobals(filename, mdlFile)
    End Sub
    Private Sub SerializeGlobals(ByVal filename As String, ByVal glb As DBGlobals)
        Dim xmlSerializer As New XmlSerializer(GetType(DBGlobals))
        ' StreamWriter(path) creates the file or overwrites an existing one.
        Dim writer As New StreamWriter(filename)
        xmlSerializer.Serialize(writer, glb)
        writer.Close()
    End Sub

    Private Sub SerializeModel(ByVal filename As String, ByVal mdl As DBModel)
        Dim xmlSerializer As New XmlSerializer(GetType(DBModel))
        Dim writer As New StreamWriter(filename)
        xmlSerializer.Serialize(writer, mdl)
        writer.Close()
    End Sub

    Function DeserializeModelE(ByVal filename As String) As DBModel
        Dim xs As New XmlSerializer(GetType(DBModel))
        ' The Finally block closes the reader even when deserialization throws; the exception
        ' still reaches the caller.
        Dim reader As New StreamReader(filename)
        Try
            Return DirectCast(xs.Deserialize(reader), DBModel)
        Finally
            reader.Close()
        End Try
    End Function


    ''' <summary>
    ''' Opens the package, or creates it if it does not exist, and replaces only the part named by
    ''' EMod.ZipPart. Other parts in the package are kept.
    ''' </summary>
    Private Sub SerializeModelzip(ByVal filename As String, ByVal mdl As DBModel)
        Dim xmlSerializer As New XmlSerializer(GetType(DBModel))
        Dim package As Package

        Try
            package = Package.Open(filename, FileMode.OpenOrCreate, FileAccess.ReadWrite)
        Catch ex As Exception
            Throw ex
        End Try
        ' ZipPart must be a relative part URI, since the Uri is built with UriKind.Relative.
        Dim xmlURI As New Uri(GlbModelE.EMod.ZipPart, UriKind.Relative)
        If package.PartExists(xmlURI) Then
            ' CreatePart throws when a part with the same URI already exists, so any old copy is
            ' deleted first.
            package.DeletePart(xmlURI)
        End If
        Dim packagePartMimeType As String = "application/zip"
        Dim packagePartXML As PackagePart = package.CreatePart(xmlURI, packagePartMimeType, CompressionOption.Normal)
        xmlSerializer.Serialize(packagePartXML.GetStream(), mdl)
        ' Closing the package flushes the new part and saves the package to disk.
        package.Close()
    End Sub
    ''' <summary>
    ''' Returns Nothing when the package has no part at ZipPart_. In both branches the package is
    ''' closed before returning.
    ''' </summary>
    Function DeserializeModelzip(ByVal filename As String, ByVal ZipPart_ As String) As DBModel
        Dim package As Package = Package.Open(filename, FileMode.Open, FileAccess.Read)
        Dim xmlURI As New Uri(ZipPart_, UriKind.Relative)
        If package.PartExists(xmlURI) Then
            Dim packagePartXML As PackagePart = package.GetPart(xmlURI)
            Dim stream As System.IO.Stream = packagePartXML.GetStream()
            Dim reader As New StreamReader(stream)
            Dim xs As New XmlSerializer(GetType(DBModel))
            Try
                Return DirectCast(xs.Deserialize(reader), DBModel)
            Finally
                reader.Close()
                package.Close()
            End Try
        Else
            package.Close()
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Exceptions from opening or deserializing propagate to the caller; LoadGlobalsXML relies on
    ''' this to detect a corrupt file.
    ''' </summary>
    Function DeserializeGlobals(ByVal filename As String) As DBGlobals
        Dim xs As New XmlSerializer(GetType(DBGlobals))
        Dim reader As New StreamReader(filename)
        Dim mdl As DBGlobals
        Try
            mdl = DirectCast(xs.Deserialize(reader), DBGlobals)
        Finally
            reader.Close()
        End Try
        Return mdl
    End Function
    Public Sub LoadGlobalsFromDB(ByVal dbMdl As DBGlobals)
        ' The first argument is "1" here and "0" when a model is loaded, and import renaming is
        ' always off for globals.
        LoadMaterialsFromModel("1", dbMdl.materials, False)
        LoadCorrelationsFromDB("1", dbMdl.correlations, False)
        LoadFluidsFromDB(dbMdl.fluids)
    End Sub

    Public Sub SaveGlobalsXML()
        Dim flnm As String = GlbDefinition.User.getGlobalsFileName
        SaveGlobals(flnm)
    End Sub
    ''' <summary>
    ''' If the globals file is missing, it is written from the embedded resource first. If loading
    ''' then fails on a freshly written file, the error is reported and nothing is retried.
    ''' Otherwise the user can choose to overwrite the file with the resource and try once more.
    ''' Answering No, or a second failure, leaves the globals unloaded.
    ''' </summary>
    Public Sub LoadGlobalsXML()
        Dim flnm As String = GlbDefinition.User.getGlobalsFileName
        Dim blnCreated As Boolean = False
        Try
            If Not File.Exists(flnm) Then
                Dim strFile As String
                strFile = My.Resources.globals
                My.Computer.FileSystem.WriteAllText(flnm, strFile, False)
                blnCreated = True
            End If

            LoadGlobalsFromDB(DeserializeGlobals(flnm))
        Catch ex As Exception
            If blnCreated Then
                GlbDefinition.User.PrintErr(New Exception("Database is corrupt. Please ask support for a new database."), False, "")
                Exit Sub
            End If

            Dim dialogResult = MsgBox("Default database is corrupt. Would you like to copy from the backup?", MsgBoxStyle.YesNo)
            If dialogResult = MsgBoxResult.Yes Then
                Dim strFile As String
                strFile = My.Resources.globals
                My.Computer.FileSystem.WriteAllText(flnm, strFile, False)
                GlbDefinition.User.DoEvents()
                Try
                    LoadGlobalsFromDB(DeserializeGlobals(flnm))
                Catch ex1 As Exception
                    GlbDefinition.User.PrintErr(New Exception("Database is corrupt. Please ask support for a new database."), False, "")
                    Exit Sub
                End Try
            Else
                Exit Sub
            End If
        End Try
    End Sub
    ''' <summary>
    ''' The template is written from the embedded bytes only when no file exists, so an existing
    ''' template is never overwritten. A failure is shown only as a message box.
    ''' </summary>
    Public Sub LoadTemplateXML()
        Dim flnm As String = GlbDefinition.User.getTemplateFileName
        Try
            If Not File.Exists(flnm) Then
                Dim fileBytes As Byte()
                fileBytes = My.Resources.template
                My.Computer.FileSystem.WriteAllBytes(flnm, fileBytes, False)
            End If
        Catch ex As Exception
            MsgBox("Unable to create the template file. Please contact support.")
        End Try
    End Sub

    ''' <summary>
    ''' Shows a topmost form with the message in a label and pumps events so it paints before the
    ''' caller's long-running work starts. The caller must close the returned form.
    ''' </summary>
    Public Function GetFormLoading(ByVal msg As String) As Form
        Dim frmLoad As Form = Nothing
        Dim labLoad As Label = Nothing
        frmLoad = New Form
        labLoad = New Label
        labLoad.Width = frmLoad.Width
        labLoad.Text = msg
        labLoad.AutoSize = True
        frmLoad.Controls.Add(labLoad)
        frmLoad.Text = msg
        frmLoad.TopMost = True
        frmLoad.Show()
        GlbDefinition.User.DoEvents()
        Return frmLoad
    End Function

    ''' <summary>
    ''' Replaces GlbModelE.EMod with a new empty model before loading, so the previous model is
    ''' discarded even if a later step throws. The progress form exists only when showForm is True;
    ''' every later update checks frmLoad for Nothing.
    ''' </summary>
    Public Sub LoadFromDBModel(ByVal dbMod As DBModel, ByVal fileName As String, ByVal blnImport As Boolean, ByVal showForm As Boolean)
        Dim frmLoad As Form = Nothing
        Dim labLoad As Label = Nothing
        If showForm Then
            frmLoad = New Form
            labLoad = New Label
            labLoad.Width = frmLoad.Width
            labLoad.Text = "Loading File..."
            frmLoad.Controls.Add(labLoad)
            frmLoad.Text = "Loading File..." + fileName
            frmLoad.TopMost = True
            frmLoad.Show()
            GlbDefinition.User.DoEvents()
        End If

        If frmLoad IsNot Nothing Then
            ' Controls(0) is the label added above, reused for each stage message.
            frmLoad.Controls(0).Text = "Loading Model..."
            GlbDefinition.User.DoEvents()
        End If

        Try
            GlbModelE.EMod = New GlbModelE.EModel()
            Try
                ' If reading the stored Version throws, the fixed fallback version string below is
                ' recorded instead.
                GlbModelE.EMod.Version_ReadIn = dbMod.Version
            Catch ex As Exception
                GlbModelE.EMod.Version_ReadIn = "4.0.21"
            End Try
            ' HelpString is appended to the warnings issued by the optional sections further down.
            Dim HelpString As String = ""
            If 0 <> 0 Then
                HelpString = " (Open the default database < template.eflo > and then save it to avoid this message) "
            Else
                HelpString = " This may be because the model being loaded is from an older version and does not have this data. "
            End If

            'only for eflo model. group data loaded in eligrouplibrary.vb. These are EFLO only data
            GlbDefinition.User.incMultiFuncLevel()
            LoadModelFromDB(dbMod, fileName)
            LoadOutputParamsFromDB(dbMod)
            LoadOutputIvlsFromDB(dbMod)
            LoadSolverParamsFromDB(dbMod)
            LoadTransParamsFromDB(dbMod)
            LoadTurbParamsFromDB(dbMod)
            LoadUnitsFromDB(dbMod)
            ' Materials, fluid, correlations, coordinate frames, functions and tables are all
            ' loaded before any assembly, part or geometry object.
            LoadMaterialsFromModel("0", dbMod.materials, blnImport)
            LoadCurrentFluidFromDB(dbMod)
            LoadCorrelationsFromDB("0", dbMod.correlations, blnImport)
            LoadCoordFramesFromDB(dbMod, blnImport, 0, 0, 0, "X+", "Y+", "")
            LoadFunctionsFromDB(dbMod, blnImport, "")
            LoadTablesFromDB(dbMod, blnImport)
            If frmLoad IsNot Nothing Then
                frmLoad.Controls(0).Text = "Loading Geometry..."
                GlbDefinition.User.DoEvents()
            End If

            'EFlo models data from here ownward. Global data from up above
            LoadAssembliesFromModel(dbMod, blnImport)
            LoadPartsFromModel(dbMod, blnImport)

            ' Makes sure the model has a current part. With no assemblies, a "Model" assembly with
            ' a part is created. If the first assembly has no parts, a "Default" part is added to
            ' it. In both cases the current part becomes the first part of the first assembly.
            If GlbModelE.EMod.CurrentPart Is Nothing Then
                If GlbModelE.EMod.Assemblies.Count = 0 Then
                    Dim newAsm As New GlbAssembly.Assembly
                    newAsm.create_assembly_and_part("Model", "")
                ElseIf GlbModelE.EMod.Assemblies(0).PaRts.Count = 0 Then
                    Dim newPart As New GlbAssembly.PaRtE
                    newPart.create_part("Default", GlbModelE.EMod.Assemblies(0).Name, "")
                End If
                GlbModelE.EMod.CurrentPart = GlbModelE.EMod.Assemblies(0).PaRts(0)
            End If

            'now we check function and load user keys and solids
            Try
                LoadUserKeysFromDB(dbMod)
            Catch Mexc2 As Exception
                GlbDefinition.User.PrintWarn("User Keys not loaded correctly. " + HelpString + Mexc2.Message + Mexc2.StackTrace)
            End Try
            LoadSolidsFromDB(dbMod, blnImport, "", "")

            LoadNodesFromDB(dbMod, blnImport)
            If frmLoad IsNot Nothing Then
                frmLoad.Controls(0).Text = "Loading Boundary Conditions and Miscellaneous Objects..."
                GlbDefinition.User.DoEvents()
            End If
            LoadBCsFromDB(dbMod, blnImport)
            LoadLinksFromDB(dbMod, blnImport)
            Try
                LoadViasFromDB(dbMod, blnImport)
            Catch Mexc2 As Exception
                GlbDefinition.User.PrintWarn("Vias not loaded correctly. " + HelpString + Mexc2.Message + Mexc2.StackTrace)
            End Try
            LoadSensorsFromDB(dbMod, blnImport)
            LoadGroupsFromDB(dbMod, blnImport)
            LoadKeyPtMeshFromDB(dbMod, blnImport)

            Try
                LoadBoardLayersFromDB(dbMod, blnImport)
            Catch Mexc2 As Exception
                GlbDefinition.User.PrintWarn("Board Layer Information not loaded correctly. " + HelpString + Mexc2.Message + Mexc2.StackTrace)
            End Try

            Try
                LoadColorsFromDB(dbMod)
            Catch Mexc2 As Exception
                GlbDefinition.User.PrintWarn("Colors not loaded correctly. " + HelpString + Mexc2.Message + Mexc2.StackTrace)
            End Try

            Try
                LoadParaviewObjectsFromDB(dbMod)
            Catch Mexc2 As Exception
                GlbDefinition.User.PrintWarn("Paraview Objects not loaded correctly. " + HelpString + Mexc2.Message + Mexc2.StackTrace)
            End Try

            Try
                LoadFlowBarsFromDB(dbMod, blnImport)
            Catch Mexc2 As Exception
                GlbDefinition.User.PrintWarn("FlowBars not loaded correctly. " + HelpString + Mexc2.Message + Mexc2.StackTrace)
            End Try

            GlbDefinition.User.decMultiFuncLevel()
            ' The last stage message; the form is closed in the Finally block that follows.
            If frmLoad IsNot Nothing Then
                frmLoad.Controls(0).Text = "Drawing the model..."
                GlbDefinition.User.DoEvents()
            End If
        Finally
            ' The progress form is closed whether the load completes or throws, and error
            ' checking is turned back on for the commands that follow, as after an import.
            If frmLoad IsNot Nothing Then
                frmLoad.Close()
            End If
            GlbDefinition.User.errorCheckAll = True
        End Try
    End Sub

End Module
