' Loads solver results into a shared Results object and paints them on the three 2D plane views.
' ReadVTKResults reads a rectilinear VTK grid: it rebuilds the face and centre coordinates, the
' ElementResult grid and the per-field cell arrays with their ranges, then pulls block summaries
' from a .log through ReadBlockResults and node and 2D-solid values from a .nod through
' ReadNodeResults. ReadResults reads a fixed-layout text file the same way and parses its block
' section inline. ElementResult stores only indices and reads every value through the module's
' currentResult, which falls back to eresult, so switching currentResult changes what every
' element reports. The colour, drawing, point-query and surface-extraction methods all work from
' the arrays the readers filled.
Option Compare Binary
Option Explicit On
Imports System.IO

Module GlbResultsE
#Region "Members"
    ''' <summary>
    ''' Second result set for the air part of a model split into air and solid. DisplayElement reads
    ''' a non-solid cell's value from it, located again by position in its own mesh, but only when
    ''' IsGoingToSplitAirSolid is set and this field is not Nothing.
    ''' </summary>
    Public airResult As Results '3/23/17
    Private Const PEN_WIDTH_2D As Single = 2.0F
    ''' <summary>
    ''' Backing field for currentResult. It stays Nothing until something is assigned.
    ''' </summary>
    Private _currentResult As Results
    ''' <summary>
    ''' Module-wide result set that the readers, the drawing code and the colour functions refer to
    ''' by name. getTempColor and the VTK temperature range use this instance whichever Results the
    ''' method runs on.
    ''' </summary>
    Public eresult As New Results
    ''' <summary>
    ''' The Result object on which the application will be displaying on the 2D/3D Windows on screen
    ''' </summary>
    Public Property currentResult As Results
        Get
            ' Falls back lazily to eresult whenever the backing field is Nothing. ElementResult
            ' properties read through currentResult, so they use eresult until another set is
            ' assigned, and again after Nothing is assigned.
            If _currentResult Is Nothing Then _currentResult = eresult
            Return _currentResult
        End Get
        Set(value As Results)
            ' DisplayElement sets this to airResult for one lookup and then back to eresult. Any
            ' code that switches it must restore it, because every ElementResult reads its values
            ' through it.
            _currentResult = value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' One set of results on a rectilinear mesh: cell counts, face and centre coordinates, one
    ''' three-dimensional array per field indexed (i, j, k) from 1, and the min/max and presence
    ''' flag of each field. Arrays are sized 0..count in each dimension, and the readers leave index
    ''' 0 of the cell arrays unfilled.
    ''' </summary>
    Public Class Results

#Region "Members"
        ''' <summary>
        ''' Set True at the end of ReadResults and ReadVTKResults, even when a field section failed
        ''' and was only reported as a warning.
        ''' </summary>
        Public ResultsRead As Boolean = False
        ''' <summary>
        ''' Set True once a block summary header is found, before any row is parsed.
        ''' ReadBlockResults sets it on the 'Power'/'Volume' line and ReadResults on the ' Block
        ''' Temperature' line.
        ''' </summary>
        Public BlockValuesRead As Boolean = False
        Public NodeValuesRead As Boolean = False

        'Parameters of mesh
        Public numXelts As Integer, numYelts As Integer, numZelts As Integer
        'logical flags
        Public blnTemp As Boolean = False, blnVel As Boolean = False, blnPress As Boolean = False, blnVolt As Boolean = False
        ''' <summary>
        ''' Presence flags say which field arrays hold data from the latest read. Both readers reset
        ''' all ten to False first. The arrays of fields that are absent keep whatever an earlier
        ''' read left in them.
        ''' </summary>
        Public blnCurDens As Boolean = False, blnK As Boolean = False, blnEps As Boolean = False, blnVisc As Boolean = False
        Public blnPowTot As Boolean = False, blnPowVol As Boolean = False

        'Max and min values
        Public Tmin As Single, Tmax As Single
        ''' <summary>
        ''' Component and magnitude velocity ranges. The VTK reader finds them by scanning every
        ''' cell. The text reader takes the six component bounds and Velmax from the section header
        ''' and scans only the magnitude.
        ''' </summary>
        Public VelXmax As Single, VelXmin As Single, VelYmax As Single, VelYmin As Single
        Public VelZmax As Single, VelZmin As Single, Velmax As Single, VmagMax As Single
        Public VmagMin As Single
        Public PresMin As Single, PresMax As Single
        Public VoltMin As Single, VoltMax As Single
        Public CurDMin As Single, CurDMax As Single
        Public KMin As Single, KMax As Single
        Public EpsMin As Single, EpsMax As Single
        Public ViscMin As Single, ViscMax As Single
        Public PowTMin As Single, PowTMax As Single
        Public PowVMin As Single, PowVMax As Single

        ''' <summary>
        ''' Grid of per-cell accessors sized (numXelts, numYelts, numZelts). Only indices 1..count
        ''' are filled, so any index-0 entry is Nothing, which getAllSolidSurfaceElements checks
        ''' before use.
        ''' </summary>
        Public ResultElts(,,) As ElementResult

        'Mesh
        Public x1fm As Double(), x2fm As Double(), x3fm As Double()
        ''' <summary>
        ''' x1fm/x2fm/x3fm hold the face coordinates 0..count of each axis, and x1pm/x2pm/x3pm hold
        ''' the cell centres 1..count, each centre the mean of its two faces. ElementResult turns
        ''' (i, j, k) into bounds and centres through these arrays.
        ''' </summary>
        Public x1pm As Double(), x2pm As Double(), x3pm As Double()
        ''' <summary>
        ''' Arrow lengths for velocity vectors in the XY, YZ and ZX views. Each is a fortieth of the
        ''' sum of the two model extents in that view; e.g. extents 0.2 and 0.6 give 0.02.
        ''' </summary>
        Public ArrowXY As Single, ArrowYZ As Single, ArrowZX As Single

        'Cartesian constituent matrixes
        Public T(,,) As Single
        ''' <summary>
        ''' Cartesian velocity components and their magnitude per cell. The VTK reader allocates all
        ''' four even when the file has no velocity array.
        ''' </summary>
        Public U1(,,) As Single, u2(,,) As Single, u3(,,) As Single, UMag(,,) As Single

        ''' <summary>
        ''' Scalar fields per cell. Each is allocated only by the reader case that finds that field.
        ''' </summary>
        Public Press As Single(,,), Volt As Single(,,), CurrDensity As Single(,,), HtFlx As Single(,,), Power As Single(,,)
        ''' <summary>
        ''' Turbulence and conductivity fields are kept as Double while the other fields are Single;
        ''' the element properties convert them with CSng. CndX also stands in for the block id when
        ''' no block-id array was read.
        ''' </summary>
        Public k As Double(,,), eps As Double(,,), visc As Double(,,), CndX As Double(,,), CndY As Double(,,), CndZ As Double(,,)
        ''' <summary>
        ''' Block number per cell from the 'blockid' array. ElementResult.IsSolid treats 0 as not
        ''' solid, and GetBlock maps n to the n-th 3D block of Blk_Ordered.
        ''' </summary>
        Public blockID(,,) As Integer
        ''' <summary>
        ''' 2D-solid element data, rebuilt by ReadNodeResults when the model has 2D solids. The
        ''' plane draw methods check it for Nothing before use.
        ''' </summary>
        Public s2dInfo As GlbSolid2D.Solid2dEltInfo
        Public blnHidden As Boolean(,,)

        ''' <summary>
        ''' Solid/fluid flag per cell, sized from the mesh properties. CalcSolidResultElements fills
        ''' it at offset +1 so it lines up with the 1-based cell indices, and ElementResult.blnSolid
        ''' reads it through currentResult.
        ''' </summary>
        Public blnSolid As Boolean(,,)

        'Determines whether a face normal is pointing in towards a solid or out
        Public blnOnSurf As Boolean(,,)
        'Added 8/1/2011 - ParaView structure is TempParaview(,,)
        Public TempParaview(,,) As Short

        Public solidResultElts As Dictionary(Of String, List(Of ElementResult))


        Public solidTriPoints As Dictionary(Of String, List(Of Results3D.Point_Single))
        Public solidTris As Dictionary(Of String, List(Of Results3D.Triangle))
        Public solidNonCADResFaces As Dictionary(Of String, List(Of ResultEltFace))

        ''' <summary>
        ''' Field currently shown as the colour fringe. getEltColor, getEltVal and resMouseType all
        ''' select on it. It defaults to temperature.
        ''' </summary>
        Public resFringeType As ResultType = ResultType.Temperature
        Public Update3D As Boolean = True
        Public DrawOnCAD As Boolean = False
        ''' <summary>
        ''' Set by ReadVTKResults to three times the mean cell size taken across the three axes.
        ''' </summary>
        Public TriCADPointMeshTolerance As Single
#End Region


#Region "Reading Results"
        'July 2015, read in results and draw on 2D windows if needed
        Public Sub ReadVTKResults(ByVal filename As String, Optional ByVal externalRes As Boolean = False, Optional ByVal openFormAndDraw As Boolean = True)
            ' Reads a VTK XML rectilinear grid in stages. The arrow scales and point tolerance
            ' come first, from the model extents. An optional step number in the name then picks
            ' the time used to read the block log. The grid supplies the coordinates and cell
            ' arrays, and a .nod file beside it adds node and 2D-solid values. Last, when
            ' openFormAndDraw is set, the results tab and the three plane views are rebuilt.
            Dim stepTime As Single
            Dim stepID As Integer = -1

            ' Model extents along each axis, from the first and last key-point values. They feed
            ' the arrow scales and the point tolerance below.
            Dim lenX As Single = CSng((GlbModelE.EMod.LastXkeyVal - GlbModelE.EMod.FirstXkeyVal))
            Dim lenY As Single = CSng((GlbModelE.EMod.LastYkeyVal - GlbModelE.EMod.FirstYkeyVal))
            Dim lenZ As Single = CSng((GlbModelE.EMod.LastZkeyVal - GlbModelE.EMod.FirstZkeyVal))

            'Set arrow scale for draw functions
            ArrowXY = (lenX + lenY) / 40
            ArrowYZ = (lenZ + lenY) / 40
            ArrowZX = (lenX + lenZ) / 40

            ' Three times the total extent divided by the total cell count; e.g. extents summing
            ' to 0.3 with 10 + 10 + 10 cells give 3 * 0.3 / 30 = 0.03. The cell-count sum passes
            ' through CShort, so it must stay within the Short range.
            TriCADPointMeshTolerance = 3 * (lenX + lenY + lenZ) / CShort(CShort(GlbModelE.EMod.MeshProperties.imax + GlbModelE.EMod.MeshProperties.jmax) + GlbModelE.EMod.MeshProperties.kmax)

            ' Thrown before any Try, so a missing file reaches the caller rather than a warning
            ' dialog.
            If Not File.Exists(filename) Then Throw New Exception(filename & " does not exist")

            Dim blockResultFile As String
            Dim basefilename = GlbDefinition.User.getFilePathAndNameFromFileName(filename)
            ' A trailing numeric dot segment marks a time step. A name that comes back as
            ' 'case.12' gives stepID 12 and base name 'case'; any other name leaves stepID at -1.
            Dim splitBuffer As String() = basefilename.Split(CChar("."))
            If splitBuffer.Length > 1 Then
                Dim lastBit As String = splitBuffer(splitBuffer.Length - 1)
                If IsNumeric(lastBit) Then
                    stepID = CInt(lastBit)
                    basefilename = ""
                    For i = 0 To splitBuffer.Length - 2
                        basefilename &= splitBuffer(i) & "."
                    Next
                    ' Rejoining the remaining pieces leaves a trailing dot, which this removes.
                    basefilename = basefilename.Remove(basefilename.Length - 1, 1)
                End If
            End If

            ' stepTime selects how ReadBlockResults finds its section. -1 starts just after the
            ' log's first line; any value below -2 seeks the final 'END TIME REACHED' marker; a
            ' time taken from the .pvd seeks the matching 'Seconds' line.
            stepTime = -1
            blockResultFile = basefilename & ".log"
            ' A .transient.pvd beside the base name marks a transient run. -10 then makes
            ' ReadBlockResults fall back to the last logged time when no step time is found.
            If File.Exists(basefilename & ".transient.pvd") Then
                '17/3/2016 Added so that ReadBlockResults reads the last time if no 'Seconds' found in .log file
                stepTime = -10 'Be any old negative number
            End If
            'RESULTS DO NOT NEED BLOCK SPECIFIC RESULTS, IT'S NOT USED AT ALL - IT IS FOR VALIDATION ONLY AND FURTHER DEBUGGING IF NEEDED
            'Skips the air log of a model split into air and solid
            If GlbModelE.EMod.ModelVars.IsGoingToSplitAirSolid AndAlso blockResultFile.Contains("_Air.log") Then
                'DO NOTHING
            Else
                ' The .log is read directly only for an unnumbered file. For a numbered step, the
                ' .pvd is scanned for the line naming '.<step>.<extension>', and the first
                ' double-quoted value on that line is taken as the step's time. For example,
                ' splitting a line like a="0.25" b="run.3.vtr" on quotes gives 0.25 at index 1. If
                ' no line matches, stepTime keeps -10 and the last logged time is read.
                If File.Exists(blockResultFile) AndAlso stepID = -1 Then
                    ReadBlockResults(blockResultFile, stepTime)
                ElseIf File.Exists(basefilename & ".transient.pvd") Then
                    Dim pvdString As String()
                    pvdString = IO.File.ReadAllLines(basefilename & ".transient.pvd")
                    ' Extension of the given file, used with stepID to find this step's entry in
                    ' the .pvd.
                    Dim splitBuffer1 As String() = filename.Split(CChar("."))
                    Dim lastBit1 As String = splitBuffer1(splitBuffer1.Length - 1)
                    For i = 0 To pvdString.Length - 1
                        If pvdString(i).Contains("." & stepID & "." & lastBit1) Then
                            Dim pvdString2 As String() = pvdString(i).Split(Chr(34))
                            If IsNumeric(pvdString2(1)) Then
                                stepTime = CSng(pvdString2(1))
                                Exit For
                            End If
                        End If
                    Next
                    ' Called even when the .log does not exist. ReadBlockResults then reports the
                    ' missing file through its own error handler instead of throwing here.
                    ReadBlockResults(blockResultFile, stepTime)
                End If
            End If

            'Read header information
            Dim CurrentSection As String = "Initial Section"
            ' Reader for the XML rectilinear grid format. It is disposed after the Try whether or
            ' not reading succeeded.
            Dim vtu_reader As New Kitware.VTK.vtkXMLRectilinearGridReader
            Dim vtu_ds_data As Kitware.VTK.vtkDataSet = Nothing
            Try
                vtu_reader.SetFileName(filename)
                vtu_reader.Update()

                ' The same output is taken twice: as a generic data set for its cell arrays, and
                ' as a rectilinear grid for its coordinate arrays.
                vtu_ds_data = vtu_reader.GetOutputAsDataSet()
                Dim rectilinearGrid As Kitware.VTK.vtkRectilinearGrid = vtu_reader.GetOutput()

                'Initialize parameters for model space
                'Num elemets or numVertexData + 1
                numXelts = CInt(rectilinearGrid.GetXCoordinates().GetMaxId())
                numYelts = CInt(rectilinearGrid.GetYCoordinates().GetMaxId())
                numZelts = CInt(rectilinearGrid.GetZCoordinates().GetMaxId())

                ' GetMaxId is the last index of a one-component coordinate array, one less than
                ' the point count, so each num*elts is a cell count. For example, 11 x coordinates
                ' give 10 cells and fill x1fm(0..10).
                ReDim x1fm(numXelts), x2fm(numYelts), x3fm(numZelts)
                Dim xCoords As Kitware.VTK.vtkDataArray = rectilinearGrid.GetXCoordinates()
                For x = 0 To numXelts
                    x1fm(x) = xCoords.GetComponent(x, 0)
                Next
                Dim yCoords As Kitware.VTK.vtkDataArray = rectilinearGrid.GetYCoordinates()
                For y = 0 To numYelts
                    x2fm(y) = yCoords.GetComponent(y, 0)
                Next
                Dim zCoords As Kitware.VTK.vtkDataArray = rectilinearGrid.GetZCoordinates()
                For z = 0 To numZelts
                    x3fm(z) = zCoords.GetComponent(z, 0)
                Next

                'Mesh Position for pointers indexed from 1 to imax
                ReDim x1pm(numXelts), x2pm(numYelts), x3pm(numZelts)
                ' Cell centres at index 1..count; e.g. faces 0, 0.1 and 0.3 give centres 0.05 and
                ' 0.2. Index 0 stays 0.
                For i = 1 To numXelts
                    x1pm(i) = (x1fm(i - 1) + x1fm(i)) * 0.5
                Next
                For j = 1 To numYelts
                    x2pm(j) = (x2fm(j - 1) + x2fm(j)) * 0.5
                Next
                For kk = 1 To numZelts
                    x3pm(kk) = (x3fm(kk - 1) + x3fm(kk)) * 0.5
                Next

                ' A fresh element for every cell. Elements hold only indices, so they serve any
                ' Results whose arrays share these dimensions.
                ReDim ResultElts(numXelts, numYelts, numZelts)
                For i = 1 To numXelts
                    For j = 1 To numYelts
                        For kk = 1 To numZelts
                            Dim E As New ElementResult(CShort(i), CShort(j), CShort(kk))
                            ResultElts(i, j, kk) = E
                        Next
                    Next
                Next

                ' Cleared so that only fields found in this file end up flagged. The matching
                ' arrays are reallocated only inside their own cases.
                blnTemp = False
                blnVel = False
                blnPress = False
                blnVolt = False
                blnCurDens = False
                blnK = False
                blnEps = False
                blnVisc = False
                blnPowTot = False
                blnPowVol = False


                'ReadResultsFile
                CurrentSection = "GetData"
                ' The velocity arrays are allocated before the array loop, so velocity lookups
                ' work even when the file has no velocity field.
                ReDim U1(numXelts, numYelts, numZelts), u2(numXelts, numYelts, numZelts), u3(numXelts, numYelts, numZelts), UMag(numXelts, numYelts, numZelts)


                Dim iii As Integer
                ' Each cell array is classified by its lower-cased name. Names that match no Case
                ' are ignored.
                For iiv = 0 To vtu_reader.GetNumberOfCellArrays() - 1
                    Dim theVTKArray As Kitware.VTK.vtkDataArray = vtu_ds_data.GetCellData().GetArray(iiv)
                    ' Range of the first component as VTK reports it. It becomes the min/max of
                    ' the scalar fields, while velocity computes its own.
                    Dim dblRange As Double() = theVTKArray.GetRange()

                    Dim name As String = theVTKArray.GetName().ToLower()
                    ' Flat cell index into the VTK array, restarted for every array.
                    iii = 0
                    ' The first Case whose substring matches wins. The order of the Cases
                    ' therefore decides how a name containing two keywords is filed.
                    Select Case True
                        Case name.Contains("temperature")
                            CurrentSection = "Temperature"
                            ReDim T(numXelts, numYelts, numZelts)
                            ' The temperature range is written to the module's eresult, not to
                            ' this instance; the two are the same object only when this method
                            ' runs on eresult. The sentinels set here are replaced by the file
                            ' range after the loop.
                            eresult.Tmin = Single.MaxValue
                            eresult.Tmax = Single.MinValue
                            ' Loops run k outermost and i innermost because the flat index has x
                            ' varying fastest. Cell (i, j, k) is index (i-1) + numXelts*((j-1) +
                            ' numYelts*(k-1)); e.g. (2, 1, 2) on a 2 x 3 grid is 1 + 2*3 = 7.
                            For kk = 1 To numZelts
                                For j = 1 To numYelts
                                    For i = 1 To numXelts
                                        T(i, j, kk) = CSng(theVTKArray.GetComponent(iii, 0)) : iii += 1
                                    Next
                                Next
                            Next
                            ' Temperature's flag is set only after all its values are filled. The
                            ' other fields set their flag before filling.
                            blnTemp = True
                            eresult.Tmin = CSng(dblRange(0))
                            eresult.Tmax = CSng(dblRange(1))
                        Case name.Contains("pressure")
                            blnPress = True
                            CurrentSection = "Pressure"
                            ReDim Press(numXelts, numYelts, numZelts)
                            For kk = 1 To numZelts
                                For j = 1 To numYelts
                                    For i = 1 To numXelts
                                        Press(i, j, kk) = CSng(theVTKArray.GetComponent(iii, 0)) : iii += 1
                                    Next
                                Next
                            Next
                            PresMin = CSng(dblRange(0))
                            PresMax = CSng(dblRange(1))
                        Case name.Contains("velocity")
                            blnVel = True
                            CurrentSection = "Velocity"
                            ' Each bound starts at the opposite extreme so that the first cell
                            ' sets it, and every later cell widens it.
                            VelXmax = Single.MinValue : VelXmin = Single.MaxValue
                            VelYmax = Single.MinValue : VelYmin = Single.MaxValue
                            VelZmax = Single.MinValue : VelZmin = Single.MaxValue
                            VmagMax = Single.MinValue : VmagMin = Single.MaxValue
                            Velmax = Single.MinValue
                            For kk = 1 To numZelts
                                For j = 1 To numYelts
                                    For i = 1 To numXelts
                                        U1(i, j, kk) = CSng(theVTKArray.GetComponent(iii, 0))
                                        u2(i, j, kk) = CSng(theVTKArray.GetComponent(iii, 1))
                                        u3(i, j, kk) = CSng(theVTKArray.GetComponent(iii, 2))
                                        ' The magnitude is the Euclidean norm; e.g. components 3,
                                        ' 4 and 0 give 5.
                                        UMag(i, j, kk) = CSng(Math.Pow(Math.Pow(U1(i, j, kk), 2) + Math.Pow(u2(i, j, kk), 2) + Math.Pow(u3(i, j, kk), 2), 0.5))
                                        VelXmin = Math.Min(VelXmin, U1(i, j, kk)) : VelXmax = Math.Max(VelXmax, U1(i, j, kk))
                                        VelYmin = Math.Min(VelYmin, u2(i, j, kk)) : VelYmax = Math.Max(VelYmax, u2(i, j, kk))
                                        VelZmin = Math.Min(VelZmin, u3(i, j, kk)) : VelZmax = Math.Max(VelZmax, u3(i, j, kk))
                                        VmagMin = Math.Min(VmagMin, UMag(i, j, kk)) : VmagMax = Math.Max(VmagMax, UMag(i, j, kk))
                                        iii += 1
                                    Next
                                Next
                            Next
                            ' Velmax is the largest of the three component maxima, not the
                            ' magnitude. Component maxima of 3, 4 and 0 give Velmax 4 even when
                            ' VmagMax is 5.
                            Velmax = Math.Max(Velmax, VelXmax) : Velmax = Math.Max(Velmax, VelYmax) : Velmax = Math.Max(Velmax, VelZmax)
                        Case name.Contains("voltage")
                            blnVolt = True
                            CurrentSection = "voltage"
                            ReDim Volt(numXelts, numYelts, numZelts)
                            For kk = 1 To numZelts
                                For j = 1 To numYelts
                                    For i = 1 To numXelts
                                        Volt(i, j, kk) = CSng(theVTKArray.GetComponent(iii, 0)) : iii += 1
                                    Next
                                Next
                            Next
                            VoltMax = CSng(dblRange(1))
                            VoltMin = CSng(dblRange(0))
                        Case name.Contains("currentdensity")
                            blnCurDens = True
                            CurrentSection = "currentdensity"
                            ReDim CurrDensity(numXelts, numYelts, numZelts)
                            For kk = 1 To numZelts
                                For j = 1 To numYelts
                                    For i = 1 To numXelts
                                        CurrDensity(i, j, kk) = CSng(theVTKArray.GetComponent(iii, 0)) : iii += 1
                                    Next
                                Next
                            Next
                            CurDMax = CSng(dblRange(1))
                            CurDMin = CSng(dblRange(0))
                        ' Turbulence names are matched by their dotted prefixes. Their arrays keep
                        ' the full Double returned by GetComponent, without CSng.
                        Case name.Contains("turb.k")
                            blnK = True
                            CurrentSection = "kineticenergy"
                            ReDim k(numXelts, numYelts, numZelts)
                            For kk = 1 To numZelts
                                For j = 1 To numYelts
                                    For i = 1 To numXelts
                                        k(i, j, kk) = theVTKArray.GetComponent(iii, 0) : iii += 1
                                    Next
                                Next
                            Next
                            KMax = CSng(dblRange(1))
                            KMin = CSng(dblRange(0))
                        Case name.Contains("turb.mu")
                            blnVisc = True
                            CurrentSection = "turbviscosity"
                            ReDim visc(numXelts, numYelts, numZelts)
                            For kk = 1 To numZelts
                                For j = 1 To numYelts
                                    For i = 1 To numXelts
                                        visc(i, j, kk) = theVTKArray.GetComponent(iii, 0) : iii += 1
                                    Next
                                Next
                            Next
                            ViscMax = CSng(dblRange(1))
                            ViscMin = CSng(dblRange(0))
                        Case name.Contains("turb.eps")
                            blnEps = True
                            CurrentSection = "turb.eps"
                            ReDim eps(numXelts, numYelts, numZelts)
                            For kk = 1 To numZelts
                                For j = 1 To numYelts
                                    For i = 1 To numXelts
                                        eps(i, j, kk) = theVTKArray.GetComponent(iii, 0) : iii += 1
                                    Next
                                Next
                            Next
                            EpsMax = CSng(dblRange(1))
                            EpsMin = CSng(dblRange(0))
                        ' 'power' fills the volumetric power array and its range. This method does
                        ' not set blnPowTot.
                        Case name.Contains("power")
                            blnPowVol = True
                            CurrentSection = "power"
                            ReDim Power(numXelts, numYelts, numZelts)
                            For kk = 1 To numZelts
                                For j = 1 To numYelts
                                    For i = 1 To numXelts
                                        Power(i, j, kk) = CSng(theVTKArray.GetComponent(iii, 0)) : iii += 1
                                    Next
                                Next
                            Next
                            PowVMax = CSng(dblRange(1))
                            PowVMin = CSng(dblRange(0))
                        ' Conductivity has three components per cell and sets no flag.
                        ' ElementResult.BlockID falls back to CndX when no block-id array was
                        ' read.
                        Case name.Contains("conductivity")
                            CurrentSection = "conductivity"
                            ReDim CndX(numXelts, numYelts, numZelts), CndY(numXelts, numYelts, numZelts), CndZ(numXelts, numYelts, numZelts)
                            For kk = 1 To numZelts
                                For j = 1 To numYelts
                                    For i = 1 To numXelts
                                        CndX(i, j, kk) = theVTKArray.GetComponent(iii, 0)
                                        CndY(i, j, kk) = theVTKArray.GetComponent(iii, 1)
                                        CndZ(i, j, kk) = theVTKArray.GetComponent(iii, 2)
                                        iii += 1
                                    Next
                                Next
                            Next
                        ' CInt rounds the stored value to the nearest whole block number.
                        Case name.Contains("blockid")
                            CurrentSection = "blockID"
                            ReDim blockID(numXelts, numYelts, numZelts)
                            For kk = 1 To numZelts
                                For j = 1 To numYelts
                                    For i = 1 To numXelts
                                        blockID(i, j, kk) = CInt(theVTKArray.GetComponent(iii, 0)) : iii += 1
                                    Next
                                Next
                            Next
                    End Select
                Next

            Catch ex As Exception
                ' A failure mid-array leaves the loop, so arrays after the failing one are not
                ' read. The method still goes on to read nodes and draw with what was filled.
                GlbDefinition.User.PrintWarn("Unable to read " & CurrentSection & " values. " & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Exclamation)
            End Try

            'Delete
            vtu_reader.Dispose()
            vtu_reader = Nothing

            If vtu_ds_data IsNot Nothing Then vtu_ds_data.Dispose()
            vtu_ds_data = Nothing

            ' Node results sit beside the grid file under the same name with '.nod'.
            ' ReadNodeResults is called only when that file exists.
            Dim nodResultFile = GlbDefinition.User.getFilePathAndNameFromFileName(filename) & ".nod"
            If File.Exists(nodResultFile) Then ReadNodeResults(nodResultFile)

            ' ElseIf chain, so at most one divergence warning is shown, with velocity checked
            ' first. Tmax and Tmin here are this instance's fields.
            If blnVel AndAlso VmagMax > 1000.0F Then
                GlbDefinition.User.PrintWarn("Warning: Possible Divergence - Maximum Velocity in the model is " & VmagMax & " m/s.", MsgBoxStyle.Exclamation)
            ElseIf Tmax > 3.0E+32 Then
                GlbDefinition.User.PrintWarn("Warning: Possible Divergence - Maximum Temperature in the model is " & Tmax & " " & GlbModelE.EMod.TemperatureUnit.Name & ". You've exceeded the Planck temperature, congratualations.", MsgBoxStyle.Exclamation)
            ElseIf Tmin < -500 Then
                GlbDefinition.User.PrintWarn("Warning: Possible Divergence - Minimum Temperature in the model is " & Tmin & " " & GlbModelE.EMod.TemperatureUnit.Name & ". You've gone below absolute zero, congratualations.", MsgBoxStyle.Exclamation)
            End If
            ' When False the method only loads data and touches no form, tab or drawing, though
            ' ResultsRead is still set at the end.
            If openFormAndDraw Then
                'Added 6/4/2016 to fix calc of matgrid midway through result drawing. NOTE this is redundant on read, but leave it here. Room for optimizing in the future.
                'Added 6/19/2015
                GlbGeom.CalcMatGrid(False)

                ' The colour key form is created on first use.
                If GlbFormDeclaration.frmColorKey Is Nothing Then InitializeForm(GlbFormDeclaration.frmColorKey, FormEnum.ColorKey)

                'Spectrum and color are drown only when reading results not when binary file is re-read to update mesh
                If Not externalRes Then
                    ' The colour key spans eresult's temperature range in 64 steps.
                    GlbFormDeclaration.frmColorKey.DisplayResultSpectrum(eresult.Tmin, eresult.Tmax, 64)

                    ResultsRead = True

                    ' The old results tab is removed and a new form built, so the tab reflects the
                    ' file just read. LoadOutputVCombos runs on the new form only after the tab is
                    ' added.
                    RemoveTab(TabFrmResults)
                    TabFrmResults = New TabPage
                    frmResults = New formResults

                    'Set the default checked here if cfdmodule set or not
                    If Not GlbModelE.EMod.ModelVars.SwCFD Then frmResults.VelocityVectorsCheckBox.Checked = False

                    AddTab(TabFrmResults, frmResults, "Results", FormEnum.Results)
                    frmResults.LoadOutputVCombos()

                    'CPU time to draw on screen can be optimized!
                    Try
                        ' All three plane views are cleared before redrawing. Any exception while
                        ' drawing is swallowed, and the refresh after the Try still runs.
                        GlbDrawE.ClearXY(True)
                        GlbDrawE.ClearYZ(True)
                        GlbDrawE.ClearXZ(True)
                        GlbDrawE.ClearHighlights(GlbDrawE.Draw2DWindow.All)

                        'Fill color in element and outline. Color is only applied to blocks only no air
                        Dim Idx As Integer
                        ' getMinMaxPlane gives the plane to draw. A positive value is a cell
                        ' layer, drawn element by element. Otherwise its negation is a face index,
                        ' and the 2D-solid elements lying in that face are filled instead.
                        Dim valIdx = frmResults.getMinMaxPlane(True, False, True)
                        If valIdx > 0 Then
                            For i = 1 To numXelts
                                For kk = 1 To numZelts

                                    Dim elt As ElementResult = ResultElts(i, valIdx, kk)
                                    ' Solid cells are filled with their temperature colour; fluid
                                    ' cells get a velocity arrow instead.
                                    If elt.IsSolid Then
                                        GlbDrawE.FillRectXZ(elt.X1, elt.z1, elt.X2, elt.z2, New SolidBrush(getTempColor(elt.Temp)), False)
                                    Else
                                        DrawResVelXZ(elt)
                                    End If
                                Next
                            Next

                            ' Member arrows sit at the layer's cell centre for a cell plane, or at
                            ' the face coordinate for a 2D-solid plane.
                            GlbDrawE.DrawYmemberArrows(CSng(GlbResultsE.eresult.x2pm(valIdx)))
                        Else
                            GlbResultsE.eresult.DrawYInPlane2D(-valIdx)
                            GlbDrawE.DrawYmemberArrows(CSng(GlbResultsE.eresult.x2fm(-valIdx)))
                        End If

                        'X-plane
                        Idx = frmResults.getMinMaxPlane(True, True, False)
                        ' Same pattern for the YZ view: cell layer Idx, or the 2D-solid face -Idx.
                        If Idx > 0 Then
                            For j = 1 To numYelts
                                For kk = 1 To numZelts
                                    Dim elt As ElementResult = ResultElts(Idx, j, kk)
                                    If elt.IsSolid Then
                                        GlbDrawE.FillRectYZ(elt.y1, elt.z1, elt.y2, elt.z2, New SolidBrush(getTempColor(elt.Temp)), False)
                                    Else
                                        DrawResVelYZ(elt)
                                    End If
                                Next
                            Next

                            GlbDrawE.DrawXmemberArrows(CSng(GlbResultsE.eresult.x1pm(Idx)))
                        Else
                            GlbResultsE.eresult.DrawXInPlane2D(-Idx)
                            GlbDrawE.DrawXmemberArrows(CSng(GlbResultsE.eresult.x1fm(-Idx)))
                        End If

                        'Z-plane
                        Dim kPlane = frmResults.getMinMaxPlane(True, False, False)
                        If kPlane > 0 Then
                            For i = 1 To numXelts
                                For j = 1 To numYelts
                                    Dim elt As ElementResult = ResultElts(i, j, kPlane)
                                    If elt.IsSolid Then
                                        GlbDrawE.FillRectXY(elt.X1, elt.y1, elt.X2, elt.y2, New SolidBrush(getTempColor(elt.Temp)), False)
                                    Else
                                        DrawResVelXY(elt)
                                    End If
                                Next
                            Next

                            GlbDrawE.DrawZmemberArrows(CSng(GlbResultsE.eresult.x3pm(kPlane)))
                        Else
                            GlbResultsE.eresult.DrawZInPlane2D(-kPlane)
                            GlbDrawE.DrawZmemberArrows(CSng(GlbResultsE.eresult.x3fm(-kPlane)))
                        End If
                    Catch ex As Exception
                        'Ignore this for now
                    End Try
                    ' A single refresh after all three views are drawn, made only inside the
                    ' externalRes branch.
                    GlbDrawE.RefreshGraphics()
                End If
            End If
            ResultsRead = True

        End Sub

        '   Read the summary block from the Radial result file. This contains:-
        '     Block temperature info.
        'February 18, 2015  - Radial class deprecated.
        Public Sub ReadBlockResults(ByVal File As String, ByVal time As Single)

            ' Reads per-block summary rows from a solver log. The time argument decides where
            ' reading starts. The first later line containing both 'Power' and 'Volume' is the
            ' header, the line after it is skipped, and then one row is read for each 3D block in
            ' Blk_Ordered order. Values are stored as read, without unit conversion.
            Dim filestream As System.IO.FileStream = Nothing
            Dim sr As System.IO.StreamReader = Nothing

            Try
                If Not IO.File.Exists(File) Then Throw New Exception(File & " does not exist")

                ' ReadWrite sharing lets the log be opened while another process still has it open
                ' for writing.
                filestream = New System.IO.FileStream(File, System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.ReadWrite)
                sr = New System.IO.StreamReader(filestream, System.Text.Encoding.ASCII)
                ' The first line is read and dropped before any search.
                Dim Buffer = sr.ReadLine()

                'Move to 'Block Temperatures' record.
                Dim sci_time As String = "0" & GlbUtilityE.Utility.CSciStrInvariant(time, ".00000e+00")
                ' Three regimes. A time above -0.1 seeks a line holding 'Seconds' and the
                ' formatted time. A time below -2 seeks 'END TIME REACHED'. A value in between,
                ' such as the -1 passed for an unnumbered log, starts the header search right
                ' after the first line.
                If time > -0.1 Then
                    Do
                        Buffer = sr.ReadLine()
                        ' Running out of lines ends the method quietly; the Finally block still
                        ' closes both readers.
                        If Buffer Is Nothing Then Exit Sub
                    Loop Until Buffer.Contains("Seconds") AndAlso Buffer.Contains(sci_time.ToUpper)
                ElseIf time < -2 Then 'It's a steady sim or a transient reading the last time
                    Do
                        Buffer = sr.ReadLine()
                        If Buffer Is Nothing Then Exit Sub
                    Loop Until Buffer.Contains("END TIME REACHED")
                End If

                Dim splitBuffer As String()
                Do
                    Buffer = sr.ReadLine()
                    If Buffer Is Nothing Then Exit Sub
                    ' Lines are skipped until one contains both words. Only the first such header
                    ' is used, since the loop exits after the block rows.
                    If Not (Buffer.Contains("Power") AndAlso Buffer.Contains("Volume")) Then Continue Do
                    BlockValuesRead = True
                    ' The line right after the header is consumed without being parsed.
                    Buffer = sr.ReadLine()

                    GlbModelE.EMod.Block_Priority()
                    Dim c As Char() = " "
                    ' Rows are matched to blocks purely by position. Each 3D block in Blk_Ordered
                    ' takes the next line and 2D blocks take none. Block_Priority runs before that
                    ' order is walked.
                    For Each blk In GlbModelE.EMod.Blk_Ordered
                        'Create result Class in the block
                        If blk.bResult Is Nothing Then blk.bResult = New BlockResult

                        If blk.direction2D = Direction2DEnum.ThreeD Then
                            Buffer = sr.ReadLine()
                            If Buffer Is Nothing Then Exit Sub
                            splitBuffer = Buffer.Split(c, StringSplitOptions.RemoveEmptyEntries)

                            ' Only a row of exactly five space-separated values is stored: min,
                            ' max and average temperature, then power, then volume. Any other row
                            ' is consumed but leaves the block's earlier values in place.
                            If 5 = splitBuffer.Length Then
                                'Set the block temperature data. Assume all findings of block related results, 
                                'then there is only single instance of each.
                                With blk.bResult
                                    .Temp_Min = GlbUtilityE.Utility.CSngInvariant(splitBuffer(0))

                                    .Temp_Max = GlbUtilityE.Utility.CSngInvariant(splitBuffer(1))

                                    .Temp_Avg = GlbUtilityE.Utility.CSngInvariant(splitBuffer(2))

                                    .Power = GlbUtilityE.Utility.CSngInvariant(splitBuffer(3))

                                    .Volume = GlbUtilityE.Utility.CDblInvariant(splitBuffer(4))

                                End With
                            End If
                        End If
                    Next
                    'We are done
                    Exit Do
                Loop


            Catch ex As Exception
                ' Any error, including a missing file, is reported without rethrowing, so the
                ' caller carries on.
                GlbDefinition.User.PrintErr(ex, False, "Error Reading Block Results. This may be caused by the model diverging. You may still be able to view element results.")
            Finally
                ' Both readers are closed here whether the method finished, exited early or
                ' failed.
                If filestream IsNot Nothing Then filestream.Close()
                If sr IsNot Nothing Then sr.Close()
            End Try


        End Sub

        ''' <summary>
        ''' Reads a .nod file by line position. An optional summary block comes first, then node
        ''' temperatures, node voltages and 2D-solid element values. Each section is a count line
        ''' followed, when the count is positive, by two skipped lines and that many rows. The
        ''' 2D-solid values are then rolled up into per-block results for every non-3D block.
        ''' </summary>
        Public Sub ReadNodeResults(filename As String)
            ' Thrown outside any Try, so it reaches the caller.
            If Not IO.File.Exists(filename) Then Throw New Exception(filename & " does not exist")
            Dim allLines = IO.File.ReadAllLines(filename)
            ' A file shorter than two lines is ignored.
            If allLines.Length < 2 Then Exit Sub

            Dim Idx As Integer = 3
            If allLines(2).StartsWith("Tmax") Then
                Idx = 10
                Dim ZeroResult As Boolean = False
                If CDbl(allLines(10)) = 0 AndAlso CDbl(allLines(13)) = 0 AndAlso CDbl(allLines(16)) = 0 Then
                    ZeroResult = True
                    Exit Sub
                End If
                If Not ZeroResult Then
                    Try
                        ' Each summary line is split on spaces and its second token taken as the
                        ' value.
                        Dim tmaxbuf As String() = allLines(2).Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
                        Dim TmaxStr As String = tmaxbuf(1)

                        Dim tminbuf As String() = allLines(3).Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
                        Dim TminStr As String = tminbuf(1)

                        Dim vmaxbuf As String() = allLines(4).Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
                        Dim VoltMaxBuf As String = vmaxbuf(1)

                        Dim vminbuf As String() = allLines(5).Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
                        Dim VoltMinBuf As String = vminbuf(1)

                        Dim vmagmaxbuf As String() = allLines(6).Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
                        Dim VmagMaxStr As String = vmagmaxbuf(1)

                        Dim vmagminbuf As String() = allLines(7).Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
                        Dim VmagMinStr As String = vmagminbuf(1)

                        ' Summary values only widen the ranges already held by this instance.
                        Tmax = Math.Max(Tmax, CSng(TmaxStr))
                        Tmin = Math.Min(Tmin, CSng(TminStr))

                        ' The voltage pair has its own Try, so a bad voltage line keeps the
                        ' temperature values just set.
                        Try
                            VoltMax = Math.Max(VoltMax, CSng(VoltMaxBuf)) : VoltMin = Math.Min(VoltMin, CSng(VoltMinBuf))
                        Catch ex2 As Exception
                            'IGNORE 
                        End Try
                    Catch ex As Exception
                        GlbDefinition.User.PrintWarn("Failed to read nodal result min/max values", MsgBoxStyle.Exclamation)
                    End Try
                End If

            End If

            ' s2dInfo is rebuilt from the model on every call when the model has 2D solids. Its
            ' element list is what the third section's rows are matched against.
            If GlbUtilityE.EUtil.is2DSolids Then
                s2dInfo = New GlbSolid2D.Solid2dEltInfo()
                s2dInfo.CreateInp2DSolids()
                If s2dInfo.lst2DSolids.Count > 0 Then s2dInfo.SetEltsAndArrays(s2dInfo.lst2DSolids)
            End If

            'Read node temperature information.
            Dim numValues As Integer = CInt(allLines(Idx))
            ' When the count is positive, two header lines follow the count line before the rows.
            Idx += 1
            If numValues > 0 Then
                'Skip 2 buffer lines
                'that do not have useful information
                Idx += 2
                For i = 1 To numValues
                    Dim nomInput As String = ""
                    'We need to read here
                    Dim splitBuffer As String() = allLines(Idx).Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
                    ' Row tokens: 1 is the temperature, 2 the heat, 3 the node name. Rows whose
                    ' name matches no model node are still consumed.
                    nomInput = splitBuffer(3)

                    'Find the node object matching the name from list of nodes.
                    If Not nomInput = "" Then
                        ' A temperature row replaces any earlier NodeResult on the node. Each
                        ' value is converted from SI with its own unit kind.
                        If GlbDefinition.User.ObjectExistsInList(nomInput, GlbModelE.EMod.Nodes) Then
                            Dim nd = CType(GlbDefinition.User.getObjectFromList(nomInput, GlbModelE.EMod.Nodes), GlbLink.Node)
                            'Create result Class on the node
                            nd.ndResult = New NodeResult
                            nd.ndResult.Temperature = CSng(splitBuffer(1)) : GlbDefinition.User.Convert_Value_From_SI(nd.ndResult.Temperature, GlbUnitE.EnumUnitE.Temperature)
                            nd.ndResult.Heat = CSng(splitBuffer(2)) : GlbDefinition.User.Convert_Value_From_SI(nd.ndResult.Heat, GlbUnitE.EnumUnitE.Power)

                        End If

                    End If
                    Idx += 1
                Next
            End If

            'Read node electric potential information.
            Idx += 2
            ' After the temperature rows, two lines are skipped before the voltage count.
            numValues = CInt(allLines(Idx))
            Idx += 1
            If numValues > 0 Then
                'Skip 2 buffer lines
                'that do not have useful information
                Idx += 2

                Dim nd As GlbLink.Node
                For j = 1 To numValues
                    Dim nomInput As String = ""

                    Dim splitBuffer As String() = allLines(Idx).Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
                    nomInput = splitBuffer(3)

                    If Not nomInput = "" Then
                        If GlbDefinition.User.ObjectExistsInList(nomInput, GlbModelE.EMod.Nodes) Then
                            nd = CType(GlbDefinition.User.getObjectFromList(nomInput, GlbModelE.EMod.Nodes), GlbLink.Node)

                            ' Voltage rows reuse the NodeResult from the temperature section when
                            ' one exists, so one node can carry both.
                            If nd.ndResult Is Nothing Then nd.ndResult = New NodeResult
                            nd.ndResult.isElectrical = True
                            nd.ndResult.Voltage = CSng(splitBuffer(1)) : GlbDefinition.User.Convert_Value_From_SI(nd.ndResult.Voltage, GlbUnitE.EnumUnitE.Voltage)
                        End If
                    End If
                    Idx += 1
                Next
            End If

            '* read s2d node info
            'Skip 2 buffer lines
            'that do not have useful information
            Idx += 2

            'get number of values
            numValues = CInt(allLines(Idx))
            ' Third section: 2D-solid elements, matched to s2dInfo.Sol2dsElts by position.
            Idx += 1

            If numValues > 0 Then

                'Skip 2 buffer lines
                'that do not have useful information
                Idx += 2

                ' write result for each temperature zone
                Dim j As Integer = 1
                ' Stops at the smaller of the row count and the element count. Surplus rows are
                ' ignored, and surplus elements get no new sResult.
                Do While j <= numValues AndAlso j <= s2dInfo.Sol2dsElts.Count

                    'We need to read here
                    Dim splitBuffer As String() = allLines(Idx).Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)

                    With s2dInfo.Sol2dsElts(j - 1)
                        .sResult = New S2DEltResult
                        ' Token 2 is a 0/1 electrical flag, token 3 the temperature and token 4
                        ' the heat. Token 5, the voltage, is read only when the flag is 1.
                        Dim lngIsElectrical As Byte = CByte(splitBuffer(2))
                        With .sResult
                            .Temperature = CSng(splitBuffer(3))
                            .Heat = CSng(splitBuffer(4))
                            If lngIsElectrical = 1 Then
                                .isElectrical = True
                                .Voltage = CSng(splitBuffer(5))
                            Else
                                .isElectrical = False
                            End If
                        End With
                    End With
                    Idx += 1
                    j += 1
                Loop

                ' Flags marking which mesh face indices carry a 2D-solid plane, sized from the
                ' length of eresult's face arrays.
                ReDim s2dInfo.Pln2DMeshX(eresult.xmsh.Length)
                ReDim s2dInfo.Pln2DMeshY(eresult.ymsh.Length)
                ReDim s2dInfo.Pln2DMeshZ(eresult.zmsh.Length)
                For Each b As GlbBlk.Block In GlbModelE.EMod.Blk_Ordered
                    If b.direction2D <> Direction2DEnum.ThreeD Then
                        Dim eltLst As List(Of GlbSolid2D.Solid2dElt) = s2dInfo.GetEltsOfBlock(b)
                        ' Per-block roll-up over the block's 2D elements: temperature extremes, a
                        ' volume-weighted mean, total heat and total volume.
                        Dim sumT As Single = 0F, tMax As Single = Single.MinValue, tMin As Single = Single.MaxValue
                        Dim sumP As Single = 0F, sumV As Single = 0F, totalVol As Double = 0F
                        For Each e As GlbSolid2D.Solid2dElt In eltLst
                            Dim T = e.sResult.Temperature
                            If T > tMax Then tMax = T
                            If T < tMin Then tMin = T
                            ' Element volume uses the block's thickness.
                            Dim elVol As Double = e.getVolume(b.thickness)
                            ' Weighted by element volume; e.g. elements at 10 and 20 with volumes
                            ' 1 and 3 give an average of (10 + 60) / 4 = 17.5.
                            sumT = CSng(sumT + T * elVol)
                            sumP += e.sResult.Heat
                            ' Heat is summed into the block power before being turned into heat
                            ' per unit volume in place. For example, heat 2 in volume 0.5 adds 2
                            ' to the power and leaves 4 on the element. Swapping the two lines
                            ' would sum densities instead.
                            e.sResult.Heat = CSng(e.sResult.Heat / elVol)
                            sumV += e.sResult.Voltage
                            totalVol += elVol

                            'Keep track of min/max of power only for Fringe
                            PowVMax = Math.Max(PowVMax, e.sResult.Heat)
                            ' The volumetric power range is widened by the per-volume heat, so the
                            ' fringe range also covers 2D elements.
                            PowVMin = Math.Min(PowVMin, e.sResult.Heat)
                        Next
                        b.bResult = New BlockResult
                        ' A new BlockResult replaces whatever ReadBlockResults stored for this
                        ' block.
                        b.bResult.Temp_Avg = CSng(sumT / totalVol)
                        b.bResult.Temp_Max = tMax
                        b.bResult.Temp_Min = tMin
                        b.bResult.Volume = totalVol
                        b.bResult.Power = sumP

                        ' The block's first key point on its normal axis gives the face index of
                        ' its plane.
                        Select Case b.direction2D
                            Case Direction2DEnum.TwoDX
                                s2dInfo.Pln2DMeshX(b.X1key.FirstMeshEltIndex) = True
                            Case Direction2DEnum.TwoDY
                                s2dInfo.Pln2DMeshY(b.Y1key.FirstMeshEltIndex) = True
                            Case Direction2DEnum.TwoDZ
                                s2dInfo.Pln2DMeshZ(b.Z1key.FirstMeshEltIndex) = True
                        End Select
                    End If
                Next

            End If


        End Sub

        ''' <summary>
        ''' Reads the fixed-layout text result file. Header lines give the cell counts and field
        ''' flags. Each flagged field follows as a max/min line and one value per cell, and a block
        ''' temperature section comes last. The model mesh must match the file's counts. Afterwards
        ''' the method fills the colour key, draws the three middle planes and rebuilds the results
        ''' tab.
        ''' </summary>
        Public Sub ReadResults(filename As String)
            'Set Arrow scale for draw functions
            With GlbModelE.EMod
                ' Same arrow scaling as the VTK reader: a fortieth of the two extents of each
                ' view.
                ArrowXY = CSng(((.LastXkeyVal - .FirstXkeyVal) + (.LastYkeyVal - .FirstYkeyVal)) / 40)
                ArrowYZ = CSng(((.LastZkeyVal - .FirstZkeyVal) + (.LastYkeyVal - .FirstYkeyVal)) / 40)
                ArrowZX = CSng(((.LastXkeyVal - .FirstXkeyVal) + (.LastZkeyVal - .FirstZkeyVal)) / 40)
            End With

            ' Thrown outside the Try, so a missing file reaches the caller.
            If Not IO.File.Exists(filename) Then Throw New Exception(filename & " does not exist")

            Dim sr As New System.IO.StreamReader(filename)
            Dim currentsection As String = "Initial Section"

            ' Header layout: a first line, a line of counts and a value, a line skipped here, then
            ' the line whose first three numbers are the cell counts.
            Try
                'NOTE: Assume Blocks are read SHORTLY AFTER this has been read.
                'However we do not want to detect blank line as a terminator to results.
                Dim buffer As String = sr.ReadLine()

                '12 8 8  1.391E-04
                buffer = sr.ReadLine()

                '          0    0    1
                '          0    0    0
                buffer = sr.ReadLine()

                '      1    0    0    0    0    0    0    0    0    0
                buffer = sr.ReadLine()
                Dim c As Char() = " "
                ' Bracketed because CStr is a keyword. Tokens 0, 1 and 2 are the x, y and z cell
                ' counts.
                Dim [cstr] = buffer.Split(c, StringSplitOptions.RemoveEmptyEntries)

                'Added 7/26/2013. This mesh check will throw a catch in read results and set 
                'a module level boolean so we don't get multiple catches
                Dim diffMesh As Boolean = False
                ' Counts are checked one axis at a time against the model mesh. Any mismatch ends
                ' the whole read.
                If GlbModelE.EMod.MeshProperties.imax <> CInt([cstr](0)) Then
                    diffMesh = True
                ElseIf GlbModelE.EMod.MeshProperties.jmax <> CInt([cstr](1)) Then
                    diffMesh = True
                ElseIf GlbModelE.EMod.MeshProperties.kmax <> CInt([cstr](2)) Then
                    diffMesh = True
                End If
                ' Thrown inside the Try, so it is reported through PrintErr with the section name
                ' and does not reach the caller. The counts are kept only after the check passes.
                If diffMesh Then Throw New Exception("Number of elements in model does not match result file. Current Model (" & CStr(GlbModelE.EMod.MeshProperties.imax) & ", " & CStr(GlbModelE.EMod.MeshProperties.jmax) & ", " & CStr(GlbModelE.EMod.MeshProperties.kmax) & "), Result Model (" & [cstr](0) & ", " & [cstr](1) & ", " & [cstr](2) & ")")
                numXelts = CInt([cstr](0))
                numYelts = CInt([cstr](1))
                numZelts = CInt([cstr](2))

                'Array Sizing
                ReDim ResultElts(numXelts, numYelts, numZelts)
                ' Element grid from the validated counts. Unlike the VTK reader, this path leaves
                ' the face and centre coordinates untouched, so they must already match the mesh.
                For i = 1 To numXelts
                    For j = 1 To numYelts
                        For kk = 1 To numZelts
                            Dim E As ElementResult = New ElementResult(CShort(i), CShort(j), CShort(kk))
                            ResultElts(i, j, kk) = E
                        Next
                    Next
                Next

                ' One line is skipped before the flag line.
                buffer = sr.ReadLine()


                'set flags
                '1 0 1 0 0 0 0 0 0 0
                buffer = sr.ReadLine()
                blnTemp = False
                blnVel = False
                blnPress = False
                blnVolt = False
                blnCurDens = False
                blnK = False
                blnEps = False
                blnVisc = False
                blnPowTot = False
                blnPowVol = False

                ' Ten 0/1 flags in fixed order: temperature, velocity, pressure, voltage, current
                ' density, k, epsilon, viscosity, total power, volumetric power. Fewer than ten
                ' tokens throw into the outer handler.
                Dim semicheck() As String = buffer.Split(c, StringSplitOptions.RemoveEmptyEntries)
                If CDbl(semicheck(0)) = 1 Then blnTemp = True
                If CDbl(semicheck(1)) = 1 Then blnVel = True
                If CDbl(semicheck(2)) = 1 Then blnPress = True
                If CDbl(semicheck(3)) = 1 Then blnVolt = True
                If CDbl(semicheck(4)) = 1 Then blnCurDens = True
                If CDbl(semicheck(5)) = 1 Then blnK = True
                If CDbl(semicheck(6)) = 1 Then blnEps = True
                If CDbl(semicheck(7)) = 1 Then blnVisc = True
                If CDbl(semicheck(8)) = 1 Then blnPowTot = True
                If CDbl(semicheck(9)) = 1 Then blnPowVol = True

                'Read results data
                buffer = sr.ReadLine()
                ' Sections must appear in the flag order. Each starts on the line already held in
                ' buffer and leaves buffer on the first line after its values, which is the next
                ' section's header.
                Try
                    'Temperature
                    If blnTemp Then
                        currentsection = "Temperature"

                        '2.000E+01 -1.401E+01
                        Dim splitBuffer As String() = buffer.Split(c, StringSplitOptions.RemoveEmptyEntries)
                        ' The header gives the max first, then the min.
                        Tmax = CSng(splitBuffer(0))
                        Tmin = CSng(splitBuffer(1))

                        buffer = sr.ReadLine() 'DO NOT THROWAWAY ANOTHER BUFFER IF IT IS A COMMENT!!
                        ReDim T(numXelts, numYelts, numZelts)
                        ' Values are one per line with i outermost and k innermost, the reverse of
                        ' the VTK cell order; e.g. on a 2 x 2 x 3 grid the second value is cell
                        ' (1, 1, 2).
                        For i = 1 To numXelts
                            For j = 1 To numYelts
                                For kk = 1 To numZelts
                                    T(i, j, kk) = CSng(buffer)
                                    buffer = sr.ReadLine()
                                Next
                            Next
                        Next

                    End If
                    'Velocity
                    If blnVel Then
                        currentsection = "Velocity"

                        '4.625E+01   -4.838E+01    4.149E-01   -0.62990E+00    1.463E+01   -1.470E+01    2.101E+01
                        Dim velBuffer As String = buffer
                        ' The header is kept in velBuffer because buffer moves on to the first
                        ' cell line here, before the header is split.
                        buffer = sr.ReadLine()
                        Dim splitBuffer As String() = velBuffer.Split(c, StringSplitOptions.RemoveEmptyEntries)
                        VelXmax = CSng(splitBuffer(0))
                        VelXmin = CSng(splitBuffer(1))
                        VelYmax = CSng(splitBuffer(2))
                        VelYmin = CSng(splitBuffer(3))
                        VelZmax = CSng(splitBuffer(4))
                        VelZmin = CSng(splitBuffer(5))

                        'This check reads the velocity magnitude check in last position if present in results
                        Try
                            ' Velmax is an optional seventh token. A missing one leaves the
                            ' earlier Velmax and warns only for CFD models.
                            Velmax = CSng(splitBuffer(6))
                        Catch ex As Exception
                            If GlbModelE.EMod.ModelVars.SwCFD Then GlbDefinition.User.PrintWarn("Velocity max format is incorrect < " & velBuffer & " >", MsgBoxStyle.Exclamation)
                        End Try

                        ' VmagMin starts at 3 * Velmax squared as a large first value; e.g. Velmax
                        ' 2 starts it at 12, and each cell's magnitude can only lower it.
                        VmagMax = 0.0
                        'choose a large max velvalue to pass test
                        VmagMin = 3.0 * Velmax * Velmax
                        ReDim U1(numXelts, numYelts, numZelts), u2(numXelts, numYelts, numZelts), u3(numXelts, numYelts, numZelts)
                        ReDim UMag(numXelts, numYelts, numZelts)
                        For i = 1 To numXelts
                            For j = 1 To numYelts
                                For kk = 1 To numZelts
                                    ' Each line holds the three components separated by spaces.
                                    Dim elbuf() As String = buffer.Split(c, StringSplitOptions.RemoveEmptyEntries)
                                    U1(i, j, kk) = CSng(elbuf(0))
                                    u2(i, j, kk) = CSng(elbuf(1))
                                    u3(i, j, kk) = CSng(elbuf(2))

                                    Dim mag As Double = GlbDefinition.User.dist(ResultElts(i, j, kk).VelX, ResultElts(i, j, kk).VelY, ResultElts(i, j, kk).VelZ)
                                    UMag(i, j, kk) = CSng(mag)

                                    If (mag < VmagMin) Then
                                        VmagMin = CSng(mag)
                                    End If
                                    If (mag > VmagMax) Then
                                        VmagMax = CSng(mag)
                                    End If


                                    buffer = sr.ReadLine()
                                Next
                            Next
                        Next

                    End If
                    'Pressure
                    If blnPress Then
                        currentsection = "Pressure"

                        '1.782E+03   -2.375E-02
                        Dim splitBuffer As String() = buffer.Split(c, StringSplitOptions.RemoveEmptyEntries)
                        PresMax = CSng(splitBuffer(0))
                        PresMin = CSng(splitBuffer(1))

                        buffer = sr.ReadLine()
                        ReDim Press(numXelts, numYelts, numZelts)
                        For i = 1 To numXelts
                            For j = 1 To numYelts
                                For kk = 1 To numZelts
                                    Press(i, j, kk) = CSng(buffer)
                                    buffer = sr.ReadLine()
                                Next
                            Next
                        Next

                    End If
                    'Voltage
                    If blnVolt Then
                        currentsection = "Voltage"

                        '3.052E+00   -3.052E+00
                        Dim splitBuffer As String() = buffer.Split(c, StringSplitOptions.RemoveEmptyEntries)
                        VoltMax = CSng(splitBuffer(0))
                        VoltMin = CSng(splitBuffer(1))

                        buffer = sr.ReadLine()
                        ReDim Volt(numXelts, numYelts, numZelts)
                        For i = 1 To numXelts
                            For j = 1 To numYelts
                                For kk = 1 To numZelts
                                    Volt(i, j, kk) = CSng(buffer)
                                    buffer = sr.ReadLine()
                                Next
                            Next
                        Next

                    End If
                    'Current Density
                    If blnCurDens Then
                        currentsection = "Current Density"

                        '1.677E+07   -1.677E+07
                        Dim splitBuffer As String() = buffer.Split(c, StringSplitOptions.RemoveEmptyEntries)
                        CurDMax = CSng(splitBuffer(0))
                        CurDMin = CSng(splitBuffer(1))

                        buffer = sr.ReadLine()
                        ReDim CurrDensity(numXelts, numYelts, numZelts)
                        For i = 1 To numXelts
                            For j = 1 To numYelts
                                For kk = 1 To numZelts
                                    CurrDensity(i, j, kk) = CSng(buffer)
                                    buffer = sr.ReadLine()
                                Next
                            Next
                        Next

                    End If
                    'Turbulence KE
                    If blnK Then
                        currentsection = "K"

                        '3.574E-01    1.000E-10
                        Dim splitBuffer As String() = buffer.Split(c, StringSplitOptions.RemoveEmptyEntries)
                        KMax = CSng(splitBuffer(0))
                        KMin = CSng(splitBuffer(1))

                        buffer = sr.ReadLine()
                        ReDim k(numXelts, numYelts, numZelts)
                        For i = 1 To numXelts
                            For j = 1 To numYelts
                                For kk = 1 To numZelts
                                    k(i, j, kk) = CDbl(buffer)
                                    buffer = sr.ReadLine()
                                Next
                            Next
                        Next

                    End If
                    'Turbulence Eps
                    If blnEps Then
                        currentsection = "Epsilon"

                        '9.134E-02    1.000E-20
                        Dim splitBuffer As String() = buffer.Split(c, StringSplitOptions.RemoveEmptyEntries)
                        EpsMax = CSng(splitBuffer(0))
                        EpsMin = CSng(splitBuffer(1))

                        buffer = sr.ReadLine()
                        ReDim eps(numXelts, numYelts, numZelts)
                        For i = 1 To numXelts
                            For j = 1 To numYelts
                                For kk = 1 To numZelts
                                    eps(i, j, kk) = CDbl(buffer)
                                    buffer = sr.ReadLine()
                                Next
                            Next
                        Next

                    End If
                    'Viscosity
                    If blnVisc Then
                        currentsection = "Viscosity"

                        '2.188E-03    1.719E-04
                        Dim splitBuffer As String() = buffer.Split(c, StringSplitOptions.RemoveEmptyEntries)
                        ViscMax = CSng(splitBuffer(0))
                        ViscMin = CSng(splitBuffer(1))

                        buffer = sr.ReadLine()
                        ReDim visc(numXelts, numYelts, numZelts)
                        For i = 1 To numXelts
                            For j = 1 To numYelts
                                For kk = 1 To numZelts
                                    visc(i, j, kk) = CDbl(buffer)
                                    buffer = sr.ReadLine()
                                Next
                            Next
                        Next

                    End If
                    'Power (Total) 'Skip this result
                    If blnPowTot Then
                        currentsection = "Power (Total)"

                        '1.000E+08    4.190E-06
                        Dim splitBuffer As String() = buffer.Split(c, StringSplitOptions.RemoveEmptyEntries)
                        ' Total power keeps only its range. Its values are read line by line and
                        ' dropped, which keeps the reader aligned with the next section.
                        PowTMax = CSng(splitBuffer(0))
                        PowTMin = CSng(splitBuffer(1))

                        buffer = sr.ReadLine()
                        'YES read data file but DO NOT save or fill array just lets us skip lines!
                        For i = 1 To numXelts
                            For j = 1 To numYelts
                                For kk = 1 To numZelts
                                    buffer = sr.ReadLine()
                                Next
                            Next
                        Next

                    End If
                    'Power (Volumetric)
                    If blnPowVol Then
                        currentsection = "Power (Volumetric)"

                        '3.873E+07    2.125E-06
                        Dim splitBuffer As String() = buffer.Split(c, StringSplitOptions.RemoveEmptyEntries)
                        PowVMax = CSng(splitBuffer(0))
                        PowVMin = CSng(splitBuffer(1))

                        buffer = sr.ReadLine()
                        ReDim Power(numXelts, numYelts, numZelts)
                        For i = 1 To numXelts
                            For j = 1 To numYelts
                                For kk = 1 To numZelts
                                    Power(i, j, kk) = CSng(buffer)
                                    buffer = sr.ReadLine()
                                Next
                            Next
                        Next

                    End If

                Catch ex As Exception
                    ' A failure in any field section skips the remaining fields. Reading then
                    ' carries on from the current line into the block search.
                    GlbDefinition.User.PrintWarn("Unable to read " & currentsection & " values. " & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Exclamation)
                End Try


                ' Lines are skipped until one starts with ' Block Temperature', leading space
                ' included, or the file ends. Once found, the loop ends after the rows.
                Dim readingBlockResults As Boolean = False
                'Added 5/12/2014. 3 blank lines and then CFH and Pressure were interpreted as SI by the File reading code
                'Added 5/12/2014 as an architecture improvement for find block temp and combined with a field test.
                currentsection = "Block Temperatures"
                Do While Not buffer Is Nothing AndAlso Not readingBlockResults
                    If buffer.StartsWith(" Block Temperature") Then
                        BlockValuesRead = True
                        readingBlockResults = True
                        ' Five lines after the marker are skipped; block rows start on the sixth.
                        For i = 1 To 4
                            buffer = sr.ReadLine()
                        Next
                        buffer = sr.ReadLine()

                        ' Block_Priority is called before Blk_Ordered is walked, as in
                        ' ReadBlockResults.
                        GlbModelE.EMod.Block_Priority()
                        ' One row per block in Blk_Ordered, 2D blocks included, matched by
                        ' position. A row with too few tokens leaves that block's values
                        ' unchanged.
                        For Each blk In GlbModelE.EMod.Blk_Ordered
                            'Create result Class in the block
                            If blk.bResult Is Nothing Then blk.bResult = New BlockResult
                            buffer = sr.ReadLine()
                            Dim splitbuf As String() = buffer.Split(c, StringSplitOptions.RemoveEmptyEntries)
                            ' Token 0 is not stored. Tokens 1 to 5 are min, max and average
                            ' temperature, power and volume, each converted from SI.
                            If splitbuf.Length >= 6 Then
                                'Set the block temperature data. Assume all findings of block related results, 
                                'then there is only single instance of each.
                                With blk.bResult
                                    .Temp_Min = CSng(splitbuf(1)) : GlbDefinition.User.Convert_Value_From_SI(.Temp_Min, GlbUnitE.EnumUnitE.Temperature)
                                    .Temp_Max = CSng(splitbuf(2)) : GlbDefinition.User.Convert_Value_From_SI(.Temp_Max, GlbUnitE.EnumUnitE.Temperature)
                                    .Temp_Avg = CSng(splitbuf(3)) : GlbDefinition.User.Convert_Value_From_SI(.Temp_Avg, GlbUnitE.EnumUnitE.Temperature)
                                    .Power = CSng(splitbuf(4)) : GlbDefinition.User.Convert_Value_From_SI(.Power, GlbUnitE.EnumUnitE.Power)
                                    ' Volume gets the length conversion three times, once per
                                    ' dimension, since a volume scales with length cubed.
                                    .Volume = CDbl(splitbuf(5)) : GlbDefinition.User.Convert_Value_From_SI(.Volume, GlbUnitE.EnumUnitE.Length) : GlbDefinition.User.Convert_Value_From_SI(.Volume, GlbUnitE.EnumUnitE.Length) : GlbDefinition.User.Convert_Value_From_SI(.Volume, GlbUnitE.EnumUnitE.Length)
                                End With
                            End If
                        Next

                    Else
                        buffer = sr.ReadLine()
                    End If
                Loop
            Catch ex As Exception
                ' Wraps the error with the section being read and reports it without rethrowing;
                ' the colour key and drawing below still run.
                GlbDefinition.User.PrintErr(New Exception("Error in section < " & currentsection & " >" & vbCrLf & ex.Message), False, "")
            Finally
                sr.Close()
            End Try

            If GlbFormDeclaration.frmColorKey Is Nothing Then InitializeForm(GlbFormDeclaration.frmColorKey, FormEnum.ColorKey)
            ' The colour key spans eresult's temperature range in 64 steps.
            GlbFormDeclaration.frmColorKey.DisplayResultSpectrum(eresult.Tmin, eresult.Tmax, 64)

            ' Drawing errors are swallowed; the graphics are refreshed and the tab rebuilt
            ' regardless.
            Try
                'Start to draw the arrows, triangles for the results

                Dim midK = CInt(Math.Ceiling(numZelts / 2))
                ' Each axis uses its middle layer, the ceiling of half the count; e.g. 7 or 8
                ' cells both give 4. Solids are filled with their temperature colour and fluid
                ' cells get arrows.
                For i = 1 To numXelts
                    For j = 1 To numYelts
                        Dim elt As ElementResult = ResultElts(i, j, midK)
                        If elt.IsSolid Then
                            GlbDrawE.FillRectXY(elt.X1, elt.y1, elt.X2, elt.y2, New SolidBrush(getTempColor(elt.Temp)), False)
                        Else
                            DrawResVelXY(elt)
                        End If
                    Next
                Next

                Dim midJ = CInt(Math.Ceiling(numYelts / 2))
                For i = 1 To numXelts
                    For kk = 1 To numZelts
                        Dim elt As ElementResult = ResultElts(i, midJ, kk)
                        If elt.IsSolid Then
                            GlbDrawE.FillRectXZ(elt.X1, elt.z1, elt.X2, elt.z2, New SolidBrush(getTempColor(elt.Temp)), False)
                        Else
                            DrawResVelXZ(elt)
                        End If
                    Next
                Next

                Dim midI = CInt(Math.Ceiling(numXelts / 2))
                For j = 1 To numYelts
                    For kk = 1 To numZelts
                        Dim elt As ElementResult = ResultElts(midI, j, kk)
                        If elt.IsSolid Then
                            GlbDrawE.FillRectYZ(elt.y1, elt.z1, elt.y2, elt.z2, New SolidBrush(getTempColor(elt.Temp)), False)
                        Else
                            DrawResVelYZ(elt)
                        End If
                    Next
                Next

            Catch ex As Exception
            End Try
            GlbDrawE.RefreshGraphics()

            ' Unlike the VTK reader, the tab and form are rebuilt here unconditionally, after the
            ' drawing rather than before it.
            ResultsRead = True
            RemoveTab(TabFrmResults)
            TabFrmResults = New TabPage
            frmResults = New formResults
            AddTab(TabFrmResults, frmResults, "Results", FormEnum.Results)
            frmResults.LoadOutputVCombos()
            ' Only the velocity divergence check runs on this path.
            If VmagMax > 1000.0F Then
                GlbDefinition.User.PrintWarn("Warning: Possible Divergence - Maximum Velocity in the model is " & VmagMax & " m/s.", MsgBoxStyle.Exclamation)
            End If

        End Sub
#End Region

#Region "Mesh"
        ''' <summary>
        ''' These return the face-coordinate arrays themselves, so writes through them change x1fm,
        ''' x2fm and x3fm.
        ''' </summary>
        Public ReadOnly Property xmsh As Double()
            Get
                Return x1fm
            End Get
        End Property
        Public ReadOnly Property ymsh As Double()
            Get
                Return x2fm
            End Get
        End Property
        Public ReadOnly Property zmsh As Double()
            Get
                Return x3fm
            End Get
        End Property
#End Region

#Region "DRAWING"


        ''' <summary>
        ''' Draws layer k of the XY view, clamped to 1..numZelts. With air included, every cell is
        ''' filled with its fringe colour. Otherwise solids are filled, and fluid cells get arrows
        ''' only when velocity is enabled, VmagMax is positive and arrowScale is non-zero; that test
        ''' also keeps the arrow division away from a zero VmagMax.
        ''' </summary>
        Public Sub DrawZPlane(ByVal k As Integer, Optional ByVal blnIncludeAir As Boolean = False, Optional arrowScale As Single = 1.0F, Optional blnIncludeVelocity As Boolean = True)

            'Draw 2D results and velocity results
            If k > numZelts Then
                ' Out-of-range layers snap to the nearest end; e.g. 0 becomes 1.
                k = numZelts
            ElseIf k < 1 Then
                k = 1
            End If
            If blnIncludeAir Then
                For i As Integer = 1 To numXelts
                    For j As Integer = 1 To numYelts
                        Dim e As ElementResult = ResultElts(i, j, k)
                        GlbDrawE.FillRectXY(e.X1, e.y1, e.X2, e.y2, New SolidBrush(getEltColor(e)), False)
                    Next
                Next
            Else
                If blnIncludeVelocity AndAlso CSng(VmagMax) > 0 AndAlso arrowScale <> 0 Then
                    For i As Integer = 1 To numXelts
                        For j As Integer = 1 To numYelts
                            Dim e As ElementResult = ResultElts(i, j, k)
                            If e.IsSolid Then
                                GlbDrawE.FillRectXY(e.X1, e.y1, e.X2, e.y2, New SolidBrush(getEltColor(e)), False)
                            Else
                                DrawResVelXY(e, arrowScale)
                            End If
                        Next
                    Next
                Else
                    ' Without arrows only solids are filled, and fluid cells keep what was drawn
                    ' before.
                    For i As Integer = 1 To numXelts
                        For j As Integer = 1 To numYelts
                            Dim e As ElementResult = ResultElts(i, j, k)
                            If e.IsSolid Then GlbDrawE.FillRectXY(e.X1, e.y1, e.X2, e.y2, New SolidBrush(getEltColor(e)), False)
                        Next
                    Next


                End If
            End If

            ' 2D-solid edges are drawn after the cells so that they sit on top.
            DrawZPlane2D(k)

        End Sub

        ''' <summary>
        ''' Same scheme as DrawZPlane, for the XZ view at layer j.
        ''' </summary>
        Public Sub DrawYPlane(ByVal j As Integer, Optional ByVal blnIncludeAir As Boolean = False, Optional arrowScale As Single = 1.0F, Optional blnIncludeVelocity As Boolean = True)

            If j > numYelts Then
                j = numYelts
            ElseIf j < 1 Then
                j = 1
            End If
            If blnIncludeAir Then
                ' The loop names are swapped here, with k running over x and i over z, but
                ' ResultElts(k, j, i) is still indexed (x, y, z).
                For k As Integer = 1 To numXelts
                    For i As Integer = 1 To numZelts
                        Dim e As ElementResult = ResultElts(k, j, i)
                        GlbDrawE.FillRectXZ(e.X1, e.z1, e.X2, e.z2, New SolidBrush(getEltColor(e)), False)
                    Next
                Next
            Else

                If blnIncludeVelocity AndAlso CSng(VmagMax) > 0 AndAlso arrowScale <> 0 Then
                    For i As Integer = 1 To numXelts
                        For k As Integer = 1 To numZelts
                            Dim e As ElementResult = ResultElts(i, j, k)
                            If e.IsSolid Then
                                GlbDrawE.FillRectXZ(e.X1, e.z1, e.X2, e.z2, New SolidBrush(getEltColor(e)), False)
                            Else
                                DrawResVelXZ(e, arrowScale)
                            End If
                        Next
                    Next
                Else

                    For i As Integer = 1 To numXelts
                        For k As Integer = 1 To numZelts
                            Dim e As ElementResult = ResultElts(i, j, k)
                            If e.IsSolid Then GlbDrawE.FillRectXZ(e.X1, e.z1, e.X2, e.z2, New SolidBrush(getEltColor(e)), False)
                        Next
                    Next


                End If
            End If

            DrawYPlane2D(j)

        End Sub

        ''' <summary>
        ''' Same scheme, for the YZ view at layer i.
        ''' </summary>
        Public Sub DrawXPlane(ByVal i As Integer, Optional ByVal blnIncludeAir As Boolean = False, Optional arrowScale As Single = 1.0F, Optional blnIncludeVelocity As Boolean = True)
            If i > numXelts Then
                i = numXelts
            ElseIf i < 1 Then
                i = 1
            End If

            If blnIncludeAir Then
                For j As Integer = 1 To numYelts
                    For k As Integer = 1 To numZelts
                        Dim e As ElementResult = ResultElts(i, j, k)
                        GlbDrawE.FillRectYZ(e.y1, e.z1, e.y2, e.z2, New SolidBrush(getEltColor(e)), False)
                    Next
                Next
            Else

                If blnIncludeVelocity AndAlso CSng(VmagMax) > 0 AndAlso arrowScale <> 0 Then
                    For j As Integer = 1 To numYelts
                        For k As Integer = 1 To numZelts
                            Dim e As ElementResult = ResultElts(i, j, k)
                            If e.IsSolid Then
                                GlbDrawE.FillRectYZ(e.y1, e.z1, e.y2, e.z2, New SolidBrush(getEltColor(e)), False)
                            Else
                                DrawResVelYZ(e, arrowScale)
                            End If
                        Next
                    Next
                Else
                    For j As Integer = 1 To numYelts
                        For k As Integer = 1 To numZelts
                            Dim e As ElementResult = ResultElts(i, j, k)
                            If e.IsSolid Then GlbDrawE.FillRectYZ(e.y1, e.z1, e.y2, e.z2, New SolidBrush(getEltColor(e)), False)
                        Next
                    Next
                End If
            End If

            DrawXPlane2D(i)
        End Sub

        ''' <summary>
        ''' Draws the edges of 2D-solid elements in x-layer i with width-2 pens. An Elm2DMshY
        ''' element becomes a segment along z at y face j, and an Elm2DMshZ element a segment along
        ''' y at z face k. Coordinates come from the model's mesh properties, not from this
        ''' instance's arrays.
        ''' </summary>
        Public Sub DrawXPlane2D(i As Integer)
            If s2dInfo IsNot Nothing AndAlso s2dInfo.Sol2dsElts.Count > 0 Then
                ' Indices start at 0 because they address faces. Each segment also needs the
                ' preceding face, hence the k > 0 and j > 0 guards.
                For j As Integer = 0 To numYelts
                    For k As Integer = 0 To numZelts
                        If k > 0 Then
                            Dim el2d As GlbSolid2D.Solid2dElt = s2dInfo.Elm2DMshY(i, j, k)
                            If el2d IsNot Nothing AndAlso el2d.sResult IsNot Nothing Then
                                Dim x As Double = GlbModelE.EMod.MeshProperties.x2fm(j)
                                Dim z1 As Double = GlbModelE.EMod.MeshProperties.x3fm(k - 1)
                                Dim z2 As Double = GlbModelE.EMod.MeshProperties.x3fm(k)
                                ' Result types that 2D elements do not carry give Transparent, so
                                ' those edges draw invisibly.
                                GlbDrawE.DrawLineYZ(x, z1, x, z2, New Pen(getEltColor(el2d.sResult), 2), False)
                            End If
                        End If
                        If j > 0 Then
                            Dim el2d As GlbSolid2D.Solid2dElt = s2dInfo.Elm2DMshZ(i, j, k)
                            If el2d IsNot Nothing AndAlso el2d.sResult IsNot Nothing Then
                                Dim z As Double = GlbModelE.EMod.MeshProperties.x3fm(k)
                                Dim x1 As Double = GlbModelE.EMod.MeshProperties.x2fm(j - 1)
                                Dim x2 As Double = GlbModelE.EMod.MeshProperties.x2fm(j)
                                GlbDrawE.DrawLineYZ(x1, z, x2, z, New Pen(getEltColor(el2d.sResult), 2), False)
                            End If
                        End If
                    Next
                Next
            End If
        End Sub

        ''' <summary>
        ''' Same as DrawXPlane2D for y-layer j on the XZ view, using Elm2DMshX for segments along z
        ''' and Elm2DMshZ for segments along x.
        ''' </summary>
        Public Sub DrawYPlane2D(j As Integer)
            If s2dInfo IsNot Nothing AndAlso s2dInfo.Sol2dsElts.Count > 0 Then
                For i As Integer = 0 To numXelts
                    For k As Integer = 0 To numZelts
                        If k > 0 Then
                            Dim el2d As GlbSolid2D.Solid2dElt = s2dInfo.Elm2DMshX(i, j, k)
                            If el2d IsNot Nothing AndAlso el2d.sResult IsNot Nothing Then
                                Dim x As Double = GlbModelE.EMod.MeshProperties.x1fm(i)
                                Dim z1 As Double = GlbModelE.EMod.MeshProperties.x3fm(k - 1)
                                Dim z2 As Double = GlbModelE.EMod.MeshProperties.x3fm(k)
                                GlbDrawE.DrawLineXZ(x, z1, x, z2, New Pen(getEltColor(el2d.sResult), 2), False)
                            End If
                        End If
                        If i > 0 Then
                            Dim el2d As GlbSolid2D.Solid2dElt = s2dInfo.Elm2DMshZ(i, j, k)
                            If el2d IsNot Nothing AndAlso el2d.sResult IsNot Nothing Then
                                Dim z As Double = GlbModelE.EMod.MeshProperties.x3fm(k)
                                Dim x1 As Double = GlbModelE.EMod.MeshProperties.x1fm(i - 1)
                                Dim x2 As Double = GlbModelE.EMod.MeshProperties.x1fm(i)
                                GlbDrawE.DrawLineXZ(x1, z, x2, z, New Pen(getEltColor(el2d.sResult), 2), False)
                            End If
                        End If
                    Next
                Next
            End If
        End Sub

        ''' <summary>
        ''' Same as DrawXPlane2D for z-layer k on the XY view, using Elm2DMshX for segments along y
        ''' and Elm2DMshY for segments along x.
        ''' </summary>
        Public Sub DrawZPlane2D(k As Integer)
            If s2dInfo IsNot Nothing AndAlso s2dInfo.Sol2dsElts.Count > 0 Then
                For i As Integer = 0 To numXelts
                    For j As Integer = 0 To numYelts
                        If j > 0 Then
                            Dim el2d As GlbSolid2D.Solid2dElt = s2dInfo.Elm2DMshX(i, j, k)
                            If el2d IsNot Nothing AndAlso el2d.sResult IsNot Nothing Then
                                Dim x As Double = GlbModelE.EMod.MeshProperties.x1fm(i)
                                Dim y1 As Double = GlbModelE.EMod.MeshProperties.x2fm(j - 1)
                                Dim y2 As Double = GlbModelE.EMod.MeshProperties.x2fm(j)
                                GlbDrawE.DrawLineXY(x, y1, x, y2, New Pen(getEltColor(el2d.sResult), 2), False)
                            End If
                        End If
                        If i > 0 Then
                            Dim el2d As GlbSolid2D.Solid2dElt = s2dInfo.Elm2DMshY(i, j, k)
                            If el2d IsNot Nothing AndAlso el2d.sResult IsNot Nothing Then
                                Dim y As Double = GlbModelE.EMod.MeshProperties.x2fm(j)
                                Dim x1 As Double = GlbModelE.EMod.MeshProperties.x1fm(i - 1)
                                Dim x2 As Double = GlbModelE.EMod.MeshProperties.x1fm(i)
                                GlbDrawE.DrawLineXY(x1, y, x2, y, New Pen(getEltColor(el2d.sResult), 2), False)
                            End If
                        End If
                    Next
                Next
            End If
        End Sub

        ''' <summary>
        ''' Fills the 2D-solid elements lying in x-face i as rectangles on the YZ view. It is
        ''' reached with the negated plane index when the chosen plane is a 2D plane.
        ''' </summary>
        Public Sub DrawXInPlane2D(i As Integer)
            If s2dInfo IsNot Nothing AndAlso s2dInfo.Sol2dsElts.Count > 0 Then
                For k As Integer = 1 To numZelts
                    For j As Integer = 1 To numYelts
                        Dim el2d As GlbSolid2D.Solid2dElt = s2dInfo.Elm2DMshX(i, j, k)
                        If el2d IsNot Nothing AndAlso el2d.sResult IsNot Nothing Then
                            Dim z1 As Double = GlbModelE.EMod.MeshProperties.x3fm(k - 1)
                            Dim z2 As Double = GlbModelE.EMod.MeshProperties.x3fm(k)
                            Dim y1 As Double = GlbModelE.EMod.MeshProperties.x2fm(j - 1)
                            Dim y2 As Double = GlbModelE.EMod.MeshProperties.x2fm(j)
                            GlbDrawE.FillRectYZ(y1, z1, y2, z2, New SolidBrush(getEltColor(el2d.sResult)), False)
                        End If
                    Next
                Next
            End If
        End Sub

        ''' <summary>
        ''' Same as DrawXInPlane2D, for elements in y-face j on the XZ view.
        ''' </summary>
        Public Sub DrawYInPlane2D(j As Integer)
            If s2dInfo IsNot Nothing AndAlso s2dInfo.Sol2dsElts.Count > 0 Then
                For i As Integer = 1 To numXelts
                    For k As Integer = 1 To numZelts
                        Dim el2d As GlbSolid2D.Solid2dElt = s2dInfo.Elm2DMshY(i, j, k)
                        If el2d IsNot Nothing AndAlso el2d.sResult IsNot Nothing Then
                            Dim x1 As Double = GlbModelE.EMod.MeshProperties.x1fm(i - 1)
                            Dim x2 As Double = GlbModelE.EMod.MeshProperties.x1fm(i)
                            Dim z1 As Double = GlbModelE.EMod.MeshProperties.x3fm(k - 1)
                            Dim z2 As Double = GlbModelE.EMod.MeshProperties.x3fm(k)
                            GlbDrawE.FillRectXZ(x1, z1, x2, z2, New SolidBrush(getEltColor(el2d.sResult)), False)
                        End If
                    Next
                Next
            End If
        End Sub

        Public Sub DrawZInPlane2D(k As Integer)
            If s2dInfo IsNot Nothing AndAlso s2dInfo.Sol2dsElts.Count > 0 Then
                For i As Integer = 1 To numXelts
                    For j As Integer = 1 To numYelts

                        Dim el2d As GlbSolid2D.Solid2dElt = s2dInfo.Elm2DMshZ(i, j, k)
                        If el2d IsNot Nothing AndAlso el2d.sResult IsNot Nothing Then
                            Dim x1 As Double = GlbModelE.EMod.MeshProperties.x1fm(i - 1)
                            Dim x2 As Double = GlbModelE.EMod.MeshProperties.x1fm(i)
                            Dim y1 As Double = GlbModelE.EMod.MeshProperties.x2fm(j - 1)
                            Dim y2 As Double = GlbModelE.EMod.MeshProperties.x2fm(j)
                            GlbDrawE.FillRectXY(x1, y1, x2, y2, New SolidBrush(getEltColor(el2d.sResult)), False)
                        End If
                    Next
                Next
            End If
        End Sub

        ''' <summary>
        ''' Maps a temperature onto the spectrum list using eresult's range, hottest at index 0:
        ''' index = floor((1 - (t - Tmin) / (Tmax - Tmin)) * (count - 1)). For example, range 0..100
        ''' with 64 colours gives t = 25 index 47. A zero range returns the first colour, and
        ''' out-of-range values are clamped to the ends.
        ''' </summary>
        Public Function getTempColor(temp As Single) As Color
            Dim MaxValue As Single = eresult.Tmax - eresult.Tmin
            If MaxValue = 0 Then Return GlbDrawE.lstSpectrumEColors(0)
            Dim tempValue As Single = temp - eresult.Tmin
            Dim intIndex As Integer = CInt(Math.Floor((1 - tempValue / (MaxValue)) * (GlbDrawE.lstSpectrumEColors.Count - 1)))

            If intIndex > GlbDrawE.lstSpectrumEColors.Count - 1 Then
                intIndex = GlbDrawE.lstSpectrumEColors.Count - 1
            ElseIf intIndex < 0 Then
                intIndex = 0
            End If
            Return GlbDrawE.lstSpectrumEColors(intIndex)
        End Function

        ''' <summary>
        ''' Same mapping, but over this instance's own field ranges and the SpectrumEColors list.
        ''' </summary>
        Public Function getEltColor_old(reselt As ElementResult) As Color
            Dim rangeMax As Single, rangeMin As Single, rangeValue As Single
            Select Case resFringeType
                Case ResultType.Temperature
                    rangeMax = Tmax
                    rangeMin = Tmin
                    rangeValue = reselt.Temp
                Case ResultType.Pressure
                    rangeMax = PresMax
                    rangeMin = PresMin
                    rangeValue = reselt.Pressure
                Case ResultType.Velocity_Mag
                    rangeMax = VmagMax
                    rangeMin = VmagMin
                    rangeValue = reselt.VelMag
                Case ResultType.Velocity_X
                    rangeMax = VelXmax
                    rangeMin = VelXmin
                    rangeValue = reselt.VelX
                Case ResultType.Velocity_Y
                    rangeMax = VelYmax
                    rangeMin = VelYmin
                    rangeValue = reselt.VelY
                Case ResultType.Velocity_Z
                    rangeMax = VelZmax
                    rangeMin = VelZmin
                    rangeValue = reselt.VelZ
                Case ResultType.Power_Vol
                    rangeMax = PowVMax
                    rangeMin = PowVMin
                    rangeValue = reselt.Power
                Case ResultType.Viscosity
                    rangeMax = ViscMax
                    rangeMin = ViscMin
                    rangeValue = reselt.Visc
                Case ResultType.Voltage
                    rangeMax = VoltMax
                    rangeMin = VoltMin
                    rangeValue = reselt.Voltage
                Case ResultType.CurDens
                    rangeMax = CurDMax
                    rangeMin = CurDMin
                    rangeValue = reselt.CurrDensity
                Case ResultType.Eps
                    rangeMax = EpsMax
                    rangeMin = EpsMin
                    rangeValue = reselt.Eps
                Case ResultType.K
                    rangeMax = KMax
                    rangeMin = KMin
                    rangeValue = reselt.TurbK
            End Select


            Dim valMaxMin As Single = rangeMax - rangeMin
            'Colors with same value as max and min
            If valMaxMin = 0 Then Return GlbDrawE.SpectrumEColors(0)
            Dim valMidMin As Single = rangeValue - rangeMin
            Dim intIndex As Integer = CInt(Math.Floor((1 - valMidMin / (valMaxMin)) * (GlbDrawE.SpectrumEColors.Count - 1)))
            If intIndex >= GlbDrawE.SpectrumEColors.Count Then
                intIndex = GlbDrawE.SpectrumEColors.Count - 1
            ElseIf intIndex < 0 Then
                intIndex = 0
            End If
            Return GlbDrawE.SpectrumEColors(intIndex)
        End Function

        ''' <summary>
        ''' Value of the current fringe field for one element. A type with no Case here, such as
        ''' Power_Total, returns 0.
        ''' </summary>
        Public Function getEltVal(reselt As ElementResult) As Single
            Dim val As Single
            Select Case resFringeType
                Case ResultType.Temperature
                    val = reselt.Temp
                Case ResultType.Pressure
                    val = reselt.Pressure
                Case ResultType.Velocity_Mag
                    val = reselt.VelMag
                Case ResultType.Velocity_X
                    val = reselt.VelX
                Case ResultType.Velocity_Y
                    val = reselt.VelY
                Case ResultType.Velocity_Z
                    val = reselt.VelZ
                Case ResultType.Power_Vol
                    val = reselt.Power
                Case ResultType.Viscosity
                    val = reselt.Visc
                Case ResultType.Voltage
                    val = reselt.Voltage
                Case ResultType.CurDens
                    val = reselt.CurrDensity
                Case ResultType.Eps
                    val = reselt.Eps
                Case ResultType.K
                    val = reselt.TurbK
            End Select
            Return val
        End Function

        ''' <summary>
        ''' Colour of an element's fringe value against the colour key's MinFringe..MaxFringe, so a
        ''' range set on the key overrides the field's own range. Values at or below the minimum
        ''' take the last colour, and at or above the maximum the first. In between, min 0, max 10,
        ''' value 2.5 and 64 colours give floor(0.75 * 63) = 47.
        ''' </summary>
        Public Function getEltColor(reselt As ElementResult) As Color

            Dim rangeMax As Single = frmColorKey.MaxFringe
            Dim rangeMin As Single = frmColorKey.MinFringe
            Dim rangeValue As Single
            Select Case resFringeType
                Case ResultType.Temperature
                    rangeValue = reselt.Temp
                Case ResultType.Pressure
                    rangeValue = reselt.Pressure
                Case ResultType.Velocity_Mag
                    rangeValue = reselt.VelMag
                Case ResultType.Velocity_X
                    rangeValue = reselt.VelX
                Case ResultType.Velocity_Y
                    rangeValue = reselt.VelY
                Case ResultType.Velocity_Z
                    rangeValue = reselt.VelZ
                Case ResultType.Power_Vol
                    rangeValue = reselt.Power
                Case ResultType.Viscosity
                    rangeValue = reselt.Visc
                Case ResultType.Voltage
                    rangeValue = reselt.Voltage
                Case ResultType.CurDens
                    rangeValue = reselt.CurrDensity
                Case ResultType.Eps
                    rangeValue = reselt.Eps
                Case ResultType.K
                    rangeValue = reselt.TurbK
            End Select

            Dim MaxValue As Single = rangeMax - rangeMin

            'Colors with same value as max and min
            If MaxValue = 0 Then Return GlbDrawE.lstSpectrumEColors(0)
            Dim intIndex As Integer = 0
            Dim rangeMid As Single = rangeValue - rangeMin
            If rangeMid <= 0 Then
                intIndex = GlbDrawE.lstSpectrumEColors.Count - 1
            ElseIf rangeValue >= rangeMax Then
                intIndex = 0
            Else

                intIndex = CInt(Math.Floor((1 - rangeMid / (MaxValue)) * (GlbDrawE.lstSpectrumEColors.Count - 1)))
                If intIndex >= GlbDrawE.lstSpectrumEColors.Count Then
                    intIndex = GlbDrawE.lstSpectrumEColors.Count - 1
                ElseIf intIndex < 0 Then
                    intIndex = 0
                End If

            End If
            Return GlbDrawE.lstSpectrumEColors(intIndex)
        End Function

        ''' <summary>
        ''' 2D-solid version. Only temperature, volumetric power (the per-volume heat left by
        ''' ReadNodeResults) and voltage get a colour. The other listed types return Transparent,
        ''' and a type not listed at all is coloured as value 0.
        ''' </summary>
        Public Function getEltColor(reselt As S2DEltResult) As Color

            Dim rangeMax As Single = frmColorKey.MaxFringe
            Dim rangeMin As Single = frmColorKey.MinFringe
            Dim rangeValue As Single
            Select Case resFringeType
                Case ResultType.Temperature
                    rangeValue = reselt.Temperature
                Case ResultType.Pressure
                    Return Color.Transparent
                Case ResultType.Velocity_Mag
                    Return Color.Transparent
                Case ResultType.Velocity_X
                    Return Color.Transparent
                Case ResultType.Velocity_Y
                    Return Color.Transparent
                Case ResultType.Velocity_Z
                    Return Color.Transparent
                Case ResultType.Power_Vol
                    rangeValue = reselt.Heat
                Case ResultType.Viscosity
                    Return Color.Transparent
                Case ResultType.Voltage
                    rangeValue = reselt.Voltage
                Case ResultType.CurDens
                    Return Color.Transparent
                Case ResultType.Eps
                    Return Color.Transparent
                Case ResultType.K
                    Return Color.Transparent
            End Select

            Dim MaxValue As Single = rangeMax - rangeMin

            'Colors with same value as max and min
            If MaxValue = 0 Then Return GlbDrawE.lstSpectrumEColors(0)
            Dim intIndex As Integer = 0
            Dim rangeMid As Single = rangeValue - rangeMin
            If rangeMid <= 0 Then
                intIndex = GlbDrawE.lstSpectrumEColors.Count - 1
            ElseIf rangeValue >= rangeMax Then
                intIndex = 0
            Else

                intIndex = CInt(Math.Floor((1 - rangeMid / (MaxValue)) * (GlbDrawE.lstSpectrumEColors.Count - 1)))
                If intIndex >= GlbDrawE.lstSpectrumEColors.Count Then
                    intIndex = GlbDrawE.lstSpectrumEColors.Count - 1
                ElseIf intIndex < 0 Then
                    intIndex = 0
                End If

            End If
            Return GlbDrawE.lstSpectrumEColors(intIndex)
        End Function


        ''' <summary>
        ''' Colour for any value of the given field, measured against this instance's stored range
        ''' rather than the colour key. An unhandled type warns and leaves both bounds at 0, so the
        ''' zero-range branch returns the first colour.
        ''' </summary>
        Public Function getResultColor(val As Single, resType As ResultType) As Color
            Dim rangeMax As Single, rangeMin As Single
            Select Case resType
                Case ResultType.Temperature
                    rangeMax = Tmax
                    rangeMin = Tmin
                Case ResultType.Pressure
                    rangeMax = PresMax
                    rangeMin = PresMin
                Case ResultType.Velocity_Mag
                    rangeMax = VmagMax
                    rangeMin = VmagMin
                Case ResultType.Velocity_X
                    rangeMax = VelXmax
                    rangeMin = VelXmin
                Case ResultType.Velocity_Y
                    rangeMax = VelYmax
                    rangeMin = VelYmin
                Case ResultType.Velocity_Z
                    rangeMax = VelZmax
                    rangeMin = VelZmin
                Case ResultType.Power_Total
                    rangeMax = PowTMax
                    rangeMin = PowTMin
                Case ResultType.Power_Vol
                    rangeMax = PowVMax
                    rangeMin = PowVMin
                Case ResultType.CurDens
                    rangeMax = CurDMax
                    rangeMin = CurDMin
                Case ResultType.Eps
                    rangeMax = EpsMax
                    rangeMin = EpsMin
                Case ResultType.K
                    rangeMax = KMax
                    rangeMin = KMin
                Case ResultType.Viscosity
                    rangeMax = ViscMax
                    rangeMin = ViscMin
                Case ResultType.Voltage
                    rangeMax = VoltMax
                    rangeMin = VoltMin
                Case Else
                    GlbDefinition.User.PrintWarn(resType.ToString() & " case not implemented for getResultColor")
            End Select
            Dim valMaxMin As Single = rangeMax - rangeMin
            Dim valMidMin As Single = val - rangeMin
            If valMaxMin = 0 Then Return GlbDrawE.lstSpectrumEColors(0)
            Dim intIndex As Integer = CInt(Math.Floor((1 - valMidMin / (valMaxMin)) * (GlbDrawE.lstSpectrumEColors.Count - 1)))
            If intIndex >= GlbDrawE.lstSpectrumEColors.Count Then
                intIndex = GlbDrawE.lstSpectrumEColors.Count - 1
            ElseIf intIndex < 0 Then
                intIndex = 0
            End If
            Return GlbDrawE.lstSpectrumEColors(intIndex)
        End Function



        ''' <summary>
        ''' Draws a fluid cell's velocity in the XZ view as an arrow from the cell centre. Each
        ''' component is divided by VmagMax, keeping its sign, then scaled by ArrowZX times
        ''' arrowScale. For example, VelX 2, VelZ 0, VmagMax 4 and ArrowZX 0.01 give an arrow of
        ''' length 0.005 along x. The pen takes the cell's fringe colour.
        ''' </summary>
        Public Sub DrawResVelXZ(reselt As ElementResult, Optional arrowScale As Single = 1.0F)

            'Arrow val
            Dim vx As Double, vz As Double

            'v is divided by vtimax so resulting arrow points are relative to the max/min on screen
            'This saves having to track the val per screen size as we zoom in out on screen

            'v is in m/s, vmax is in m/s, v is in m/s
            If reselt.VelX < 0 Then
                vx = (-Math.Abs(reselt.VelX) / VmagMax)
            Else
                vx = (Math.Abs(reselt.VelX) / VmagMax)
            End If

            If reselt.VelZ < 0 Then
                vz = (-Math.Abs(reselt.VelZ) / VmagMax)
            Else
                vz = (Math.Abs(reselt.VelZ) / VmagMax)
            End If

            ' Nothing is drawn when both scaled components are zero, as for a cell at rest.
            If vx <> 0 OrElse vz <> 0 Then


                Dim xloc As Double = (reselt.X1 + reselt.X2) * 0.5
                Dim zloc As Double = (reselt.z1 + reselt.z2) * 0.5
                ' arrowScale multiplies the base length. At 1, a component equal to VmagMax draws
                ' an arrow of length ArrowZX.
                Dim scale As Double = ArrowZX * arrowScale
                GlbDrawE.DrawArrowXZ(CSng(xloc), CSng(zloc), CSng(xloc + vx * scale), CSng(zloc + vz * scale), New Pen(getEltColor(reselt)), False)
            End If

        End Sub

        ''' <summary>
        ''' Same as DrawResVelXZ for the XY view, scaled by ArrowXY.
        ''' </summary>
        Public Sub DrawResVelXY(reselt As ElementResult, Optional arrowScale As Single = 1.0F)

            'Arrow val
            Dim vx As Double, vy As Double

            'v is divided by vtimax so resulting arrow points are relative to the max/min on screen
            'This saves having to track the val per screen size as we zoom in out on screen

            'v is in m/s, vmax is in m/s, v is in m/s
            If reselt.VelX < 0 Then
                vx = (-Math.Abs(reselt.VelX) / VmagMax)
            Else
                vx = (Math.Abs(reselt.VelX) / VmagMax)
            End If

            If reselt.VelY < 0 Then
                vy = (-Math.Abs(reselt.VelY) / VmagMax)
            Else
                vy = (Math.Abs(reselt.VelY) / VmagMax)
            End If

            If vx <> 0 OrElse vy <> 0 Then

                Dim xloc As Double = (reselt.X1 + reselt.X2) * 0.5
                Dim yloc As Double = (reselt.y1 + reselt.y2) * 0.5
                Dim scale As Double = ArrowXY * arrowScale
                GlbDrawE.DrawArrowXY(CSng(xloc), CSng(yloc), CSng(xloc + vx * scale), CSng(yloc + vy * scale), New Pen(getEltColor(reselt)), False)
            End If

        End Sub

        ''' <summary>
        ''' Same as DrawResVelXZ for the YZ view, scaled by ArrowYZ.
        ''' </summary>
        Public Sub DrawResVelYZ(reselt As ElementResult, Optional arrowScale As Single = 1.0F)

            'Arrow val
            Dim vy As Double, vz As Double

            'v is divided by vtimax so resulting arrow points are relative to the max/min on screen
            'This saves having to track the val per screen size as we zoom in out on screen

            'v is in m/s, vmax is in m/s, v is in m/s
            If reselt.VelY < 0 Then
                vy = (-Math.Abs(reselt.VelY) / VmagMax)
            Else
                vy = (Math.Abs(reselt.VelY) / VmagMax)
            End If

            If reselt.VelZ < 0 Then
                vz = (-Math.Abs(reselt.VelZ) / VmagMax)
            Else
                vz = (Math.Abs(reselt.VelZ) / VmagMax)
            End If

            If vy <> 0 OrElse vz <> 0 Then

                Dim yloc As Double = (reselt.y1 + reselt.y2) * 0.5
                Dim zloc As Double = (reselt.z1 + reselt.z2) * 0.5
                Dim scale As Double = ArrowYZ * arrowScale
                GlbDrawE.DrawArrowYZ(CSng(yloc), CSng(zloc), CSng(yloc + vy * scale), CSng(zloc + vz * scale), New Pen(getEltColor(reselt)), False)
            End If

        End Sub
#End Region

#Region "Display Element Result in Labels"
        ''' <summary>
        ''' Shows the fringe value under the cursor as a label. a and b are coordinates in the view,
        ''' and c is the layer index on the view's normal axis, negative when the view shows a
        ''' 2D-solid plane. The point is mapped to cell indices, capped at the grid's upper bounds,
        ''' and the value is read from the 2D element or the 3D cell.
        ''' </summary>
        Public Sub DisplayElement(a As Double, b As Double, c As Integer, coords As String)
            Dim i As Integer, j As Integer, k As Integer
            Dim val As Single
            Dim m As GlbMsh.Mesh = GlbModelE.EMod.MeshProperties

            Select Case coords.ToLower
                Case "xy"
                    ' Each coordinate is mapped to a cell index along one axis of this instance's
                    ' mesh.
                    i = GlbDefinition.User.getMeshIJKOfLocation(a, xmsh, numXelts, True)
                    j = GlbDefinition.User.getMeshIJKOfLocation(b, ymsh, numYelts, True)
                    ' Only the layer's absolute value serves as an index; its sign chooses 2D or
                    ' 3D below.
                    k = Math.Abs(c)
                Case "xz"
                    i = GlbDefinition.User.getMeshIJKOfLocation(a, xmsh, numXelts, True)
                    k = GlbDefinition.User.getMeshIJKOfLocation(b, zmsh, numZelts, True)
                    j = Math.Abs(c)
                Case "yz"
                    j = GlbDefinition.User.getMeshIJKOfLocation(a, ymsh, numYelts, True)
                    k = GlbDefinition.User.getMeshIJKOfLocation(b, zmsh, numZelts, True)
                    i = Math.Abs(c)
            End Select


            ' Indices are capped from above only.
            If i > ResultElts.GetUpperBound(0) Then i = ResultElts.GetUpperBound(0)
            If j > ResultElts.GetUpperBound(1) Then j = ResultElts.GetUpperBound(1)
            If k > ResultElts.GetUpperBound(2) Then k = ResultElts.GetUpperBound(2)

            ' 2D case: the element comes from the Elm2DMsh array named for the view's normal axis.
            ' No element, or one without results, shows 0.
            If c < 0 Then
                Dim el2d As GlbSolid2D.Solid2dElt = Nothing
                Select Case coords.ToLower
                    Case "xy"
                        el2d = eresult.s2dInfo.Elm2DMshZ(i, j, k)
                    Case "xz"
                        el2d = eresult.s2dInfo.Elm2DMshY(i, j, k)
                    Case "yz"
                        el2d = eresult.s2dInfo.Elm2DMshX(i, j, k)
                End Select
                If el2d IsNot Nothing AndAlso el2d.sResult IsNot Nothing Then
                    Select Case resMouseType()
                        Case ResultType.Temperature : val = el2d.sResult.Temperature
                        Case ResultType.Power_Vol : val = el2d.sResult.Heat
                        Case ResultType.Voltage : val = el2d.sResult.Voltage
                    End Select
                Else
                    val = 0
                End If
            Else
                Dim Elt As ElementResult = ResultElts(i, j, k)

                'Editing the element change
                '05/27/2018 change/check to work with the click point split air solid fixes
                If GlbModelE.EMod.ModelVars.IsGoingToSplitAirSolid AndAlso airResult IsNot Nothing Then
                    ' For a fluid cell of a split model, the value comes from airResult. The
                    ' layer's centre coordinate is taken from this mesh, e.g. faces 0.1 and 0.3
                    ' around layer 3 give 0.2, and all three coordinates are then located again in
                    ' the air mesh.
                    If Not Elt.IsSolid Then
                        Dim newAirI As Integer = 0, newAirJ As Integer = 0, newAirK As Integer = 0
                        Select Case coords.ToLower
                            Case "xy"
                                Dim kloc As Double = (zmsh(c - 1) + zmsh(c)) * 0.5
                                newAirI = GlbDefinition.User.getMeshIJKOfLocation(a, airResult.xmsh, airResult.numXelts, True)
                                newAirJ = GlbDefinition.User.getMeshIJKOfLocation(b, airResult.ymsh, airResult.numYelts, True)
                                newAirK = GlbDefinition.User.getMeshIJKOfLocation(kloc, airResult.zmsh, airResult.numZelts, True)

                            Case "xz"
                                Dim jloc As Double = (ymsh(c - 1) + ymsh(c)) * 0.5
                                newAirI = GlbDefinition.User.getMeshIJKOfLocation(a, airResult.xmsh, airResult.numXelts, True)
                                newAirK = GlbDefinition.User.getMeshIJKOfLocation(b, airResult.zmsh, airResult.numZelts, True)
                                newAirJ = GlbDefinition.User.getMeshIJKOfLocation(jloc, airResult.ymsh, airResult.numYelts, True)

                            Case "yz"
                                Dim iloc As Double = (xmsh(c - 1) + xmsh(c)) * 0.5
                                newAirJ = GlbDefinition.User.getMeshIJKOfLocation(a, airResult.ymsh, airResult.numYelts, True)
                                newAirK = GlbDefinition.User.getMeshIJKOfLocation(b, airResult.zmsh, airResult.numZelts, True)
                                newAirI = GlbDefinition.User.getMeshIJKOfLocation(iloc, airResult.xmsh, airResult.numXelts, True)
                        End Select
                        ' Capped against the air grid, which has its own counts.
                        If newAirI > airResult.ResultElts.GetUpperBound(0) Then newAirI = airResult.ResultElts.GetUpperBound(0)
                        If newAirJ > airResult.ResultElts.GetUpperBound(1) Then newAirJ = airResult.ResultElts.GetUpperBound(1)
                        If newAirK > airResult.ResultElts.GetUpperBound(2) Then newAirK = airResult.ResultElts.GetUpperBound(2)
                        ' currentResult must point at airResult before Elt's properties are read,
                        ' because ElementResult reads through it. It is set back to eresult once
                        ' the label is drawn.
                        currentResult = airResult
                        Elt = airResult.ResultElts(newAirI, newAirJ, newAirK)
                    End If
                End If

                Select Case resMouseType()
                    Case ResultType.Temperature : val = Elt.Temp
                    Case ResultType.Pressure : val = Elt.Pressure
                    Case ResultType.Velocity_Mag : val = Elt.VelMag
                    Case ResultType.Velocity_X : val = Elt.VelX
                    Case ResultType.Velocity_Y : val = Elt.VelY
                    Case ResultType.Velocity_Z : val = Elt.VelZ
                    Case ResultType.Power_Vol : val = Elt.Power
                    Case ResultType.Viscosity : val = Elt.Visc
                    Case ResultType.Voltage : val = Elt.Voltage
                    Case ResultType.CurDens : val = Elt.CurrDensity
                    Case ResultType.Eps : val = Elt.Eps
                    Case ResultType.K : val = Elt.TurbK
                End Select


            End If

            ' The view's overlay is cleared before the label is drawn at the cursor.
            Select Case coords.ToLower
                Case "xy"
                    ClearXY(False)
                    DrawStrXY(CStr(val), frmDraw3d_xy.Font, CSng(a), CSng(b), Brushes.White, True, True)
                Case "xz"
                    ClearXZ(False)
                    DrawStrXZ(CStr(val), frmDraw3d_xz.Font, CSng(a), CSng(b), Brushes.White, True, True)
                Case "yz"
                    ClearYZ(False)
                    DrawStrYZ(CStr(val), frmDraw3d_yz.Font, CSng(a), CSng(b), Brushes.White, True, True)
            End Select
            ' Restored on every path, so later element lookups read eresult again.
            currentResult = eresult
            RefreshGraphics()
        End Sub

#End Region

#Region "GetTemp at Certain Location"
        ''' <summary>
        ''' Temperature of the cell containing a point. Indices are capped from above. If the array
        ''' access still fails, e.g. on a negative index or with no element grid, ModelVars.Temp is
        ''' returned instead.
        ''' </summary>
        Public Function getTempAtPoint(ByVal x As Double, ByVal y As Double, ByVal z As Double) As Single
            Dim m = GlbModelE.EMod.MeshProperties

            Dim xi = GlbDefinition.User.getMeshIJKOfLocation(x, xmsh, numXelts, True)
            Dim yi = GlbDefinition.User.getMeshIJKOfLocation(y, ymsh, numYelts, True)
            Dim zi = GlbDefinition.User.getMeshIJKOfLocation(z, zmsh, numZelts, True)

            If xi > ResultElts.GetUpperBound(0) Then xi = ResultElts.GetUpperBound(0)
            If yi > ResultElts.GetUpperBound(1) Then yi = ResultElts.GetUpperBound(1)
            If zi > ResultElts.GetUpperBound(2) Then zi = ResultElts.GetUpperBound(2)

            Dim TempResult As Single

            Dim Elt As ElementResult

            Try
                Elt = ResultElts(xi, yi, zi)
            Catch ex As Exception
                TempResult = GlbModelE.EMod.ModelVars.Temp

                Return TempResult
            End Try
            TempResult = Elt.Temp

            Return TempResult

        End Function
#End Region

#Region "GetTemp at Certain Location CADMapping"

        ''' <summary>
        ''' Temperature at a point for CAD mapping, as a string. A solid containing cell gives its
        ''' own value; otherwise the nearest solid neighbour's value is used. The six face
        ''' neighbours are tried first, and only when none is solid are the twelve edge and eight
        ''' corner neighbours tried together. No solid candidate gives an empty string, and any
        ''' failure is rethrown with the point and indices.
        ''' </summary>
        Public Function getTempAtPoint_CADMapping(ByVal x As Double, ByVal y As Double, ByVal z As Double) As String
            Dim m = GlbModelE.EMod.MeshProperties

            'Find the ijk location of the point
            Dim xi = Math.Max(1, GlbDefinition.User.getMeshIJKOfLocation_CADMapping(x, xmsh, numXelts, True))
            ' Indices are raised to at least 1, since index 0 holds no element.
            Dim yi = Math.Max(1, GlbDefinition.User.getMeshIJKOfLocation_CADMapping(y, ymsh, numYelts, True))
            Dim zi = Math.Max(1, GlbDefinition.User.getMeshIJKOfLocation_CADMapping(z, zmsh, numZelts, True))


            Try
                Dim reselt As ElementResult = ResultElts(xi, yi, zi)
                ' A solid containing cell answers directly, without looking at neighbours.
                If reselt.blnSolid Then
                    Return CStr(reselt.Temp)
                End If

                ' Keys are distances from the point to neighbour centres, kept in ascending order,
                ' so Values(0) is the nearest. Two candidates at exactly the same distance share
                ' one key, and the later one is kept.
                Dim sList As New SortedList(Of Double, Single)
                ' The bounds come from the element grid, so on each axis a neighbour index stays
                ' between 1 and the cell count.
                Dim NotOverXmax As Boolean = (xi + 1 <= ResultElts.GetUpperBound(0))
                Dim NotOverYmax As Boolean = (yi + 1 <= ResultElts.GetUpperBound(1))
                Dim NotOverZmax As Boolean = (zi + 1 <= ResultElts.GetUpperBound(2))
                Dim NotOverXmin As Boolean = (xi - 1 >= 1)
                Dim NotOverYmin As Boolean = (yi - 1 >= 1)
                Dim NotOverZmin As Boolean = (zi - 1 >= 1)


                If NotOverXmax AndAlso ResultElts(xi + 1, yi, zi).blnSolid Then
                    Dim xdist As Double = Math.Abs(GlbModelE.EMod.MeshProperties.x1pm(xi + 1) - x)
                    Dim ydist As Double = Math.Abs(GlbModelE.EMod.MeshProperties.x2pm(yi) - y)
                    Dim zdist As Double = Math.Abs(GlbModelE.EMod.MeshProperties.x3pm(zi) - z)

                    Dim dist As Double = GlbDefinition.User.dist(xdist, ydist, zdist)
                    sList(dist) = ResultElts(xi + 1, yi, zi).Temp
                End If

                If NotOverYmax AndAlso ResultElts(xi, yi + 1, zi).blnSolid Then
                    Dim xdist As Double = Math.Abs(GlbModelE.EMod.MeshProperties.x1pm(xi) - x)
                    Dim ydist As Double = Math.Abs(GlbModelE.EMod.MeshProperties.x2pm(yi + 1) - y)
                    Dim zdist As Double = Math.Abs(GlbModelE.EMod.MeshProperties.x3pm(zi) - z)

                    Dim dist As Double = GlbDefinition.User.dist(xdist, ydist, zdist)
                    sList(dist) = ResultElts(xi, yi + 1, zi).Temp
                End If

                If NotOverZmax AndAlso ResultElts(xi, yi, zi + 1).blnSolid Then
                    Dim xdist As Double = Math.Abs(GlbModelE.EMod.MeshProperties.x1pm(xi) - x)
                    Dim ydist As Double = Math.Abs(GlbModelE.EMod.MeshProperties.x2pm(yi) - y)
                    Dim zdist As Double = Math.Abs(GlbModelE.EMod.MeshProperties.x3pm(zi + 1) - z)

                    Dim dist As Double = GlbDefinition.User.dist(xdist, ydist, zdist)
                    sList(dist) = ResultElts(xi, yi, zi + 1).Temp

                End If


                If NotOverXmin AndAlso ResultElts(xi - 1, yi, zi).blnSolid Then
                    Dim xdist As Double = Math.Abs(GlbModelE.EMod.MeshProperties.x1pm(xi - 1) - x)
                    Dim ydist As Double = Math.Abs(GlbModelE.EMod.MeshProperties.x2pm(yi) - y)
                    Dim zdist As Double = Math.Abs(GlbModelE.EMod.MeshProperties.x3pm(zi) - z)

                    Dim dist As Double = GlbDefinition.User.dist(xdist, ydist, zdist)
                    sList(dist) = ResultElts(xi - 1, yi, zi).Temp

                End If

                If NotOverYmin AndAlso ResultElts(xi, yi - 1, zi).blnSolid Then
                    Dim xdist As Double = Math.Abs(GlbModelE.EMod.MeshProperties.x1pm(xi) - x)
                    Dim ydist As Double = Math.Abs(GlbModelE.EMod.MeshProperties.x2pm(yi - 1) - y)
                    Dim zdist As Double = Math.Abs(GlbModelE.EMod.MeshProperties.x3pm(zi) - z)

                    Dim dist As Double = GlbDefinition.User.dist(xdist, ydist, zdist)
                    sList(dist) = ResultElts(xi, yi - 1, zi).Temp
                End If

                If NotOverZmin AndAlso ResultElts(xi, yi, zi - 1).blnSolid Then
                    Dim xdist As Double = Math.Abs(GlbModelE.EMod.MeshProperties.x1pm(xi) - x)
                    Dim ydist As Double = Math.Abs(GlbModelE.EMod.MeshProperties.x2pm(yi) - y)
                    Dim zdist As Double = Math.Abs(GlbModelE.EMod.MeshProperties.x3pm(zi - 1) - z)

                    Dim dist As Double = GlbDefinition.User.dist(xdist, ydist, zdist)
                    sList(dist) = ResultElts(xi, yi, zi - 1).Temp

                End If

                ' Reached only when no face neighbour is solid. Edge and corner candidates then
                ' compete by distance in the same list.
                If sList.Count = 0 Then
                    If NotOverXmax Then
                        If NotOverYmax AndAlso ResultElts(xi + 1, yi + 1, zi).blnSolid Then
                            Dim xdist As Double = Math.Abs(GlbModelE.EMod.MeshProperties.x1pm(xi + 1) - x)
                            Dim ydist As Double = Math.Abs(GlbModelE.EMod.MeshProperties.x2pm(yi + 1) - y)
                            Dim zdist As Double = Math.Abs(GlbModelE.EMod.MeshProperties.x3pm(zi) - z)

                            Dim dist As Double = GlbDefinition.User.dist(xdist, ydist, zdist)
                            sList(dist) = ResultElts(xi + 1, yi + 1, zi).Temp

                        End If

                    End If

                    If NotOverXmin Then
                        If NotOverYmin AndAlso ResultElts(xi - 1, yi - 1, zi).blnSolid Then
                            CADMap_AddElt(sList, xi - 1, yi - 1, zi, x, y, z)
                        End If
                    End If

                    If NotOverXmax Then
                        If NotOverYmin AndAlso ResultElts(xi + 1, yi - 1, zi).blnSolid Then
                            CADMap_AddElt(sList, xi + 1, yi - 1, zi, x, y, z)
                        End If
                    End If

                    If NotOverXmin Then
                        If NotOverYmax AndAlso ResultElts(xi - 1, yi + 1, zi).blnSolid Then
                            CADMap_AddElt(sList, xi - 1, yi + 1, zi, x, y, z)
                        End If
                    End If

                    If NotOverXmax Then
                        If NotOverZmax AndAlso ResultElts(xi + 1, yi, zi + 1).blnSolid Then
                            CADMap_AddElt(sList, xi + 1, yi, zi + 1, x, y, z)
                        End If
                    End If

                    If NotOverXmin Then
                        If NotOverZmin AndAlso ResultElts(xi - 1, yi, zi - 1).blnSolid Then
                            CADMap_AddElt(sList, xi - 1, yi, zi - 1, x, y, z)
                        End If
                    End If

                    If NotOverXmin Then
                        If NotOverZmax AndAlso ResultElts(xi - 1, yi, zi + 1).blnSolid Then
                            CADMap_AddElt(sList, xi - 1, yi, zi + 1, x, y, z)
                        End If
                    End If

                    If NotOverXmax Then
                        If NotOverZmin AndAlso ResultElts(xi + 1, yi, zi - 1).blnSolid Then
                            CADMap_AddElt(sList, xi + 1, yi, zi - 1, x, y, z)
                        End If
                    End If

                    If NotOverYmax Then
                        If NotOverZmax AndAlso ResultElts(xi, yi + 1, zi + 1).blnSolid Then
                            CADMap_AddElt(sList, xi, yi + 1, zi + 1, x, y, z)
                        End If
                    End If

                    If NotOverYmin Then
                        If NotOverZmin AndAlso ResultElts(xi, yi - 1, zi - 1).blnSolid Then
                            CADMap_AddElt(sList, xi, yi - 1, zi - 1, x, y, z)
                        End If
                    End If

                    If NotOverYmax Then
                        If NotOverZmin AndAlso ResultElts(xi, yi + 1, zi - 1).blnSolid Then
                            CADMap_AddElt(sList, xi, yi + 1, zi - 1, x, y, z)
                        End If
                    End If

                    If NotOverYmin Then
                        If NotOverZmax AndAlso ResultElts(xi, yi - 1, zi + 1).blnSolid Then
                            CADMap_AddElt(sList, xi, yi - 1, zi + 1, x, y, z)
                        End If
                    End If


                    If NotOverXmax AndAlso NotOverYmax AndAlso NotOverZmax AndAlso ResultElts(xi + 1, yi + 1, zi + 1).blnSolid Then
                        CADMap_AddElt(sList, xi + 1, yi + 1, zi + 1, x, y, z)
                    End If

                    If NotOverXmax AndAlso NotOverYmax AndAlso NotOverZmin AndAlso ResultElts(xi + 1, yi + 1, zi - 1).blnSolid Then
                        CADMap_AddElt(sList, xi + 1, yi + 1, zi - 1, x, y, z)
                    End If

                    If NotOverXmax AndAlso NotOverYmin AndAlso NotOverZmax AndAlso ResultElts(xi + 1, yi - 1, zi + 1).blnSolid Then
                        CADMap_AddElt(sList, xi + 1, yi - 1, zi + 1, x, y, z)
                    End If

                    If NotOverXmax AndAlso NotOverYmin AndAlso NotOverZmin AndAlso ResultElts(xi + 1, yi - 1, zi - 1).blnSolid Then
                        CADMap_AddElt(sList, xi + 1, yi - 1, zi - 1, x, y, z)
                    End If

                    If NotOverXmin AndAlso NotOverYmin AndAlso NotOverZmin AndAlso ResultElts(xi - 1, yi - 1, zi - 1).blnSolid Then
                        CADMap_AddElt(sList, xi - 1, yi - 1, zi - 1, x, y, z)
                    End If

                    If NotOverXmin AndAlso NotOverYmax AndAlso NotOverZmax AndAlso ResultElts(xi - 1, yi + 1, zi + 1).blnSolid Then
                        CADMap_AddElt(sList, xi - 1, yi + 1, zi + 1, x, y, z)
                    End If

                    If NotOverXmin AndAlso NotOverYmax AndAlso NotOverZmin AndAlso ResultElts(xi - 1, yi + 1, zi - 1).blnSolid Then
                        CADMap_AddElt(sList, xi - 1, yi + 1, zi - 1, x, y, z)
                    End If

                    If NotOverXmin AndAlso NotOverYmin AndAlso NotOverZmax AndAlso ResultElts(xi - 1, yi - 1, zi + 1).blnSolid Then
                        CADMap_AddElt(sList, xi - 1, yi - 1, zi + 1, x, y, z)
                    End If

                End If

                ' Values(0) belongs to the smallest distance.
                If sList.Count = 0 Then
                    Return ""
                Else
                    Return CStr(sList.Values(0))
                End If

            Catch ex As Exception
                Throw New Exception("Error getting the Temperature at Point < " & x & ", " & y & ", " & z & " > Indices = < " & xi & ", " & yi & ", " & zi & " >")
            End Try
        End Function

        ''' <summary>
        ''' Adds one candidate keyed by the distance from the point to the cell's centre in the
        ''' model mesh. An equal distance overwrites the earlier entry.
        ''' </summary>
        Private Sub CADMap_AddElt(ByRef lstElts As SortedList(Of Double, Single), xInd As Integer, yInd As Integer, zInd As Integer, x As Double, y As Double, z As Double)
            Dim xdist As Double = Math.Abs(GlbModelE.EMod.MeshProperties.x1pm(xInd) - x)
            Dim ydist As Double = Math.Abs(GlbModelE.EMod.MeshProperties.x2pm(yInd) - y)
            Dim zdist As Double = Math.Abs(GlbModelE.EMod.MeshProperties.x3pm(zInd) - z)
            Dim dist As Double = GlbDefinition.User.dist(xdist, ydist, zdist)
            lstElts(dist) = ResultElts(xInd, yInd, zInd).Temp
        End Sub

#End Region

#Region "GetAllSolidsSurfaceElements"
        Private Class CADNode
            Public X As Double, Y As Double, Z As Double
            Public hasValue As Boolean = False
            Public Temperature As Single
            Public ID As Integer
        End Class

        ''' <summary>
        ''' Rebuilds blnSolid from the material grid. For each key-point interval on every axis, all
        ''' mesh cells in the interval take that grid cell's material, and a missing or fluid
        ''' material means not solid. Mesh cell ii is stored at ii + 1; e.g. an interval starting at
        ''' cell 4 with 3 cells fills indices 5, 6 and 7.
        ''' </summary>
        Public Sub CalcSolidResultElements()
            ' The material grid is recalculated first so that the lookups below see the current
            ' model.
            GlbGeom.CalcMatGrid(False)
            Dim m = GlbModelE.EMod.MeshProperties
            ReDim blnSolid(m.np1, m.np2, m.np3)
            ' The outer loops run over key-point intervals, which index the material grid; the
            ' inner loops run over the mesh cells inside each interval.
            For k As Integer = 0 To m.KeyPntsZ.Count - 2
                Dim keyK = m.KeyPntsZ(k)
                For kk As Integer = keyK.FirstMeshEltIndex To keyK.FirstMeshEltIndex + keyK.Ncv - 1
                    For j As Integer = 0 To m.KeyPntsY.Count - 2
                        Dim keyJ = m.KeyPntsY(j)
                        For jJ As Integer = keyJ.FirstMeshEltIndex To keyJ.FirstMeshEltIndex + keyJ.Ncv - 1
                            For i As Integer = 0 To m.KeyPntsX.Count - 2
                                Dim keyI = m.KeyPntsX(i)
                                For ii As Integer = keyI.FirstMeshEltIndex To keyI.FirstMeshEltIndex + keyI.Ncv - 1
                                    Dim cellMat As GlbMat.MaterialE = GlbGeom.MatGrid(i, j, k)
                                    If cellMat Is Nothing OrElse GlbMat.MaterialE.isMaterialFluid(cellMat) Then
                                        blnSolid(ii + 1, jJ + 1, kk + 1) = False
                                    Else
                                        blnSolid(ii + 1, jJ + 1, kk + 1) = True
                                    End If
                                Next
                            Next
                        Next
                    Next
                Next
            Next
        End Sub

        ''' <summary>
        ''' Cells on the six faces of a block's cell box. The box runs from one past each low key
        ''' point's first mesh index to the high key point's first mesh index. Contains keeps edge
        ''' and corner cells shared by two faces from repeating; e.g. a 3 x 3 x 3 block gives 26
        ''' cells, all but the centre.
        ''' </summary>
        Public Function getSurfaceElements(blk As GlbBlk.Block) As List(Of ElementResult)
            Dim elts As New List(Of ElementResult)

            Dim xStart As Integer = blk.X1key.FirstMeshEltIndex + 1
            Dim xEnd As Integer = blk.X2key.FirstMeshEltIndex
            Dim yStart As Integer = blk.Y1key.FirstMeshEltIndex + 1
            Dim yEnd As Integer = blk.Y2key.FirstMeshEltIndex
            Dim zStart As Integer = blk.Z1key.FirstMeshEltIndex + 1
            Dim zEnd As Integer = blk.Z2key.FirstMeshEltIndex

            For yy = yStart To yEnd
                For zz = zStart To zEnd
                    Dim reselt As ElementResult = ResultElts(xStart, yy, zz)
                    If Not elts.Contains(reselt) Then elts.Add(reselt)
                Next
            Next
            For yy = yStart To yEnd
                For zz = zStart To zEnd
                    Dim reselt As ElementResult = ResultElts(xEnd, yy, zz)
                    If Not elts.Contains(reselt) Then elts.Add(reselt)
                Next
            Next

            For xx = xStart To xEnd
                For zz = zStart To zEnd
                    Dim reselt As ElementResult = ResultElts(xx, yStart, zz)
                    If Not elts.Contains(reselt) Then elts.Add(reselt)
                Next
            Next
            For xx = xStart To xEnd
                For zz = zStart To zEnd
                    Dim reselt As ElementResult = ResultElts(xx, yEnd, zz)
                    If Not elts.Contains(reselt) Then elts.Add(reselt)
                Next
            Next

            For xx = xStart To xEnd
                For yy = yStart To yEnd
                    Dim reselt As ElementResult = ResultElts(xx, yy, zStart)
                    If Not elts.Contains(reselt) Then elts.Add(reselt)
                Next
            Next
            For xx = xStart To xEnd
                For yy = yStart To yEnd
                    Dim reselt As ElementResult = ResultElts(xx, yy, zEnd)
                    If Not elts.Contains(reselt) Then elts.Add(reselt)
                Next
            Next

            Return elts
        End Function


        ''' <summary>
        ''' Concatenates the surface cells of every component block of a solid, using eresult's
        ''' grid. Only each block's own list is de-duplicated, so a cell shared by two blocks can
        ''' appear twice.
        ''' </summary>
        Public Function getSurfaceElements(sol As GlbGeom.Solid) As List(Of ElementResult)
            Dim elts As New List(Of ElementResult)
            For Each blk In sol.Components.Values
                Dim blkElts As List(Of ElementResult) = eresult.getSurfaceElements(blk)
                For Each reselt In blkElts
                    elts.Add(reselt)
                Next
            Next
            Return elts
        End Function

        ''' <summary>
        ''' Groups boundary cells by solid name. A first pass counts how many shadow-block faces
        ''' each cell lies on. A second pass subtracts one for each such face whose outside
        ''' neighbour is solid. Cells left with a positive count touch non-solid space and are filed
        ''' under their block's solid; e.g. a corner cell on three faces with solids beyond two ends
        ''' at 1 and is kept.
        ''' </summary>
        Public Function getAllSolidSurfaceElements() As Dictionary(Of String, List(Of ElementResult))
            Dim solidSurfaceElts As New Dictionary(Of String, List(Of ElementResult))
            Dim lstBlk As New List(Of GlbGeom.Region)
            ' The shadow regions supply the boxes whose faces are tested.
            lstBlk = GlbMultiSys.getShadowBlocksFor3DResult()
            ' blnSolid must be current before the second pass, which reads it through
            ' element.blnSolid.
            eresult.CalcSolidResultElements()

            'Temporary on-surface counters for each element
            Dim tempOnSurf(numXelts, numYelts, numZelts) As Byte
            Dim updateTextFile As New List(Of ElementResult)

            For Each blk As GlbGeom.Region In lstBlk
                Dim X1key = GlbDefinition.User.getKeyPtOfLocation(blk.X1, GlbModelE.EMod.MeshProperties.KeyPntsX)
                Dim X2key = GlbDefinition.User.getKeyPtOfLocation(blk.X2, GlbModelE.EMod.MeshProperties.KeyPntsX)
                Dim Y1key = GlbDefinition.User.getKeyPtOfLocation(blk.Y1, GlbModelE.EMod.MeshProperties.KeyPntsY)
                Dim Y2key = GlbDefinition.User.getKeyPtOfLocation(blk.Y2, GlbModelE.EMod.MeshProperties.KeyPntsY)
                Dim Z1key = GlbDefinition.User.getKeyPtOfLocation(blk.Z1, GlbModelE.EMod.MeshProperties.KeyPntsZ)
                Dim Z2key = GlbDefinition.User.getKeyPtOfLocation(blk.Z2, GlbModelE.EMod.MeshProperties.KeyPntsZ)

                'Count the surface voxels of the block
                Dim ixStart As Integer = X1key.FirstMeshEltIndex + 1
                ' Same cell-box convention as getSurfaceElements: one past the low key point's
                ' first index up to the high key point's first index.
                Dim ixEnd As Integer = X2key.FirstMeshEltIndex
                Dim iyStart As Integer = Y1key.FirstMeshEltIndex + 1
                Dim iyEnd As Integer = Y2key.FirstMeshEltIndex
                Dim izStart As Integer = Z1key.FirstMeshEltIndex + 1
                Dim izEnd As Integer = Z2key.FirstMeshEltIndex


                'Loop through the right shadow x element
                For jeStart = iyStart To iyEnd
                    For keStart = izStart To izEnd
                        ' Byte counters: a cell lying on faces of several boxes gains one per
                        ' face.
                        tempOnSurf(ixStart, jeStart, keStart) += CType(1, Byte)
                    Next keStart
                Next jeStart

                'Loop through the left shadow x element
                For jeStart = iyStart To iyEnd
                    For keStart = izStart To izEnd
                        tempOnSurf(ixEnd, jeStart, keStart) += CType(1, Byte)
                    Next keStart
                Next jeStart

                'Loop through the back y shadow element
                For ieStart = ixStart To ixEnd
                    For keStart = izStart To izEnd
                        tempOnSurf(ieStart, iyStart, keStart) += CType(1, Byte)
                    Next keStart
                Next ieStart
                'Loop through the front y shadow element
                For ieStart = ixStart To ixEnd
                    For keStart = izStart To izEnd
                        tempOnSurf(ieStart, iyEnd, keStart) += CType(1, Byte)
                    Next keStart
                Next ieStart
                'Loop through the back z shadow element
                For ieStart = ixStart To ixEnd
                    For jeStart = iyStart To iyEnd
                        tempOnSurf(ieStart, jeStart, izStart) += CType(1, Byte)
                    Next jeStart
                Next ieStart
                'Loop through the front z shadow element
                For ieStart = ixStart To ixEnd
                    For jeStart = iyStart To iyEnd
                        tempOnSurf(ieStart, jeStart, izEnd) += CType(1, Byte)
                    Next jeStart
                Next ieStart
            Next

            'Go through and de-count the temporary counters where the neighbour is solid
            For Each blk2 As GlbGeom.Region In lstBlk
                ' The boxes are recomputed from the same regions for the second pass.
                Dim X1key = GlbDefinition.User.getKeyPtOfLocation(blk2.X1, GlbModelE.EMod.MeshProperties.KeyPntsX)
                Dim X2key = GlbDefinition.User.getKeyPtOfLocation(blk2.X2, GlbModelE.EMod.MeshProperties.KeyPntsX)
                Dim Y1key = GlbDefinition.User.getKeyPtOfLocation(blk2.Y1, GlbModelE.EMod.MeshProperties.KeyPntsY)
                Dim Y2key = GlbDefinition.User.getKeyPtOfLocation(blk2.Y2, GlbModelE.EMod.MeshProperties.KeyPntsY)
                Dim Z1key = GlbDefinition.User.getKeyPtOfLocation(blk2.Z1, GlbModelE.EMod.MeshProperties.KeyPntsZ)
                Dim Z2key = GlbDefinition.User.getKeyPtOfLocation(blk2.Z2, GlbModelE.EMod.MeshProperties.KeyPntsZ)

                Dim ixStart As Integer = X1key.FirstMeshEltIndex + 1
                Dim ixEnd As Integer = X2key.FirstMeshEltIndex
                Dim iyStart As Integer = Y1key.FirstMeshEltIndex + 1
                Dim iyEnd As Integer = Y2key.FirstMeshEltIndex
                Dim izStart As Integer = Z1key.FirstMeshEltIndex + 1
                Dim izEnd As Integer = Z2key.FirstMeshEltIndex
                Dim element As ElementResult


                'Loop through the right shadow x element and check whether it is on air
                For jeStart = iyStart To iyEnd
                    For keStart = izStart To izEnd
                        ' Neighbours outside the grid are skipped, so a face on the grid boundary
                        ' keeps its count.
                        If ixStart > 1 Then
                            element = ResultElts(ixStart - 1, jeStart, keStart)
                            If (Not element Is Nothing) AndAlso element.blnSolid Then tempOnSurf(ixStart, jeStart, keStart) -= CType(1, Byte)
                        End If
                    Next keStart
                Next jeStart

                'Loop through the left shadow x element and check whether it is on air
                For jeStart = iyStart To iyEnd
                    For keStart = izStart To izEnd
                        If ixEnd < numXelts Then
                            element = ResultElts(ixEnd + 1, jeStart, keStart)
                            If (Not element Is Nothing) AndAlso element.blnSolid Then tempOnSurf(ixEnd, jeStart, keStart) -= CType(1, Byte)
                        End If
                    Next keStart
                Next jeStart

                'Loop through the back y shadow element and check whether it is on air
                For ieStart = ixStart To ixEnd
                    For keStart = izStart To izEnd
                        If iyStart > 1 Then
                            element = ResultElts(ieStart, iyStart - 1, keStart)
                            If (Not element Is Nothing) AndAlso element.blnSolid Then tempOnSurf(ieStart, iyStart, keStart) -= CType(1, Byte)
                        End If
                    Next keStart
                Next ieStart
                'Loop through the front y shadow element and check whether it is on air
                For ieStart = ixStart To ixEnd
                    For keStart = izStart To izEnd
                        If iyEnd < numYelts Then
                            element = ResultElts(ieStart, iyEnd + 1, keStart)
                            If (Not element Is Nothing) AndAlso element.blnSolid Then tempOnSurf(ieStart, iyEnd, keStart) -= CType(1, Byte)
                        End If
                    Next keStart
                Next ieStart
                'Loop through the back z shadow element and check whether it is on air
                For ieStart = ixStart To ixEnd
                    For jeStart = iyStart To iyEnd
                        If izStart > 1 Then
                            element = ResultElts(ieStart, jeStart, izStart - 1)
                            If (Not element Is Nothing) AndAlso element.blnSolid Then tempOnSurf(ieStart, jeStart, izStart) -= CType(1, Byte)
                        End If
                    Next jeStart
                Next ieStart
                'Loop through the front z shadow element and check whether it is on air
                For ieStart = ixStart To ixEnd
                    For jeStart = iyStart To iyEnd
                        If izEnd < numZelts Then
                            element = ResultElts(ieStart, jeStart, izEnd + 1)
                            If (Not element Is Nothing) AndAlso element.blnSolid Then tempOnSurf(ieStart, jeStart, izEnd) -= CType(1, Byte)
                        End If
                    Next jeStart
                Next ieStart
            Next

            ' Every cell of the grid is tested once, so a cell counted by several boxes is still
            ' added only once.
            For ie As Integer = 1 To numXelts
                For je As Integer = 1 To numYelts
                    For ke As Integer = 1 To numZelts
                        If tempOnSurf(ie, je, ke) > 0 Then
                            Dim reselt = ResultElts(ie, je, ke)
                            ' A cell reaches its solid through BlockID and GetBlock, and is then
                            ' filed by the solid's name.
                            Dim solName = reselt.GetBlock().Solid.Name
                            Dim lst_elts As List(Of ElementResult) = Nothing
                            ' A list is created the first time a solid name is seen.
                            If solidSurfaceElts.ContainsKey(solName) Then
                                lst_elts = solidSurfaceElts(solName)
                            Else
                                lst_elts = New List(Of ElementResult)
                                solidSurfaceElts.Add(solName, lst_elts)
                            End If
                            lst_elts.Add(reselt)
                        End If
                    Next
                Next
            Next

            Return solidSurfaceElts

        End Function

#End Region

#Region "Line based Heuristic search to find the blocks on screen for mouseover temp setting"
        ''' <summary>
        ''' Blocks of every solid whose extent along the given axis contains pt, bounds inclusive,
        ''' so a block with a face exactly on the plane is included. An axis name other than x, y or
        ''' z gives an empty list.
        ''' </summary>
        Public Function getBlocksAtPlane(dir As String, pt As Double) As List(Of GlbBlk.Block)
            Dim lstBlk As New List(Of GlbBlk.Block)

            Select Case dir.ToLower
                Case "x" : For Each sol In GlbModelE.EMod.Solids
                        For Each blk In sol.Components.Values
                            If blk.X2 >= pt AndAlso blk.X1 <= pt Then
                                lstBlk.Add(blk)
                            End If
                        Next
                    Next
                Case "y" : For Each sol In GlbModelE.EMod.Solids
                        For Each blk In sol.Components.Values
                            If blk.Y2 >= pt AndAlso blk.Y1 <= pt Then
                                lstBlk.Add(blk)
                            End If
                        Next
                    Next
                Case "z" : For Each sol In GlbModelE.EMod.Solids
                        For Each blk In sol.Components.Values
                            If blk.Z2 >= pt AndAlso blk.Z1 <= pt Then
                                lstBlk.Add(blk)
                            End If
                        Next
                    Next
            End Select
            Return lstBlk
        End Function

#End Region

#Region "MISC"
        ''' <summary>
        ''' Passes 0 as the last argument, where the readers pass 64.
        ''' </summary>
        Public Sub DisplaySpectrum(min As Single, max As Single)
            frmColorKey.DisplayResultSpectrum(min, max, 0)
        End Sub

        Public Function resMouseType() As ResultType
            Return resFringeType
        End Function
#End Region

#Region "Classes"
        ''' <summary>
        ''' Per-cell accessor holding only (i, j, k). Every property reads the arrays of the
        ''' module's currentResult at call time, so one element reports values from whichever
        ''' Results is current.
        ''' </summary>
        Public Class ElementResult
            Public i As Short, j As Short, k As Short

            Public Sub New(i_ As Short, j_ As Short, k_ As Short)
                i = i_
                j = j_
                k = k_
            End Sub

            ''' <summary>
            ''' Cell i lies between faces i - 1 and i, so these need i of at least 1, which every
            ''' element the readers create has.
            ''' </summary>
            Public ReadOnly Property X1 As Double
                Get
                    Return currentResult.xmsh(i - 1)
                End Get
            End Property
            Public ReadOnly Property X2 As Double
                Get
                    Return currentResult.xmsh(i)
                End Get
            End Property

            Public ReadOnly Property y1 As Double
                Get
                    Return currentResult.ymsh(j - 1)
                End Get
            End Property
            Public ReadOnly Property y2 As Double
                Get
                    Return currentResult.ymsh(j)
                End Get
            End Property

            Public ReadOnly Property z1 As Double
                Get
                    Return currentResult.zmsh(k - 1)
                End Get
            End Property
            Public ReadOnly Property z2 As Double
                Get
                    Return currentResult.zmsh(k)
                End Get
            End Property

            ''' <summary>
            ''' Centres come from currentResult's centre arrays, which in this module only the VTK
            ''' reader fills.
            ''' </summary>
            Public Function Xmid() As Double
                Return currentResult.x1pm(i)
            End Function
            Public Function Ymid() As Double
                Return currentResult.x2pm(j)
            End Function
            Public Function Zmid() As Double
                Return currentResult.x3pm(k)
            End Function

            Public ReadOnly Property Temp As Single
                Get
                    Return currentResult.T(i, j, k)
                End Get
            End Property
            Public ReadOnly Property Pressure As Single
                Get
                    Return currentResult.Press(i, j, k)
                End Get
            End Property
            Public ReadOnly Property Voltage As Single
                Get
                    Return currentResult.Volt(i, j, k)
                End Get
            End Property
            Public ReadOnly Property VelX As Single
                Get
                    Return currentResult.U1(i, j, k)
                End Get
            End Property
            Public ReadOnly Property VelY As Single
                Get
                    Return currentResult.u2(i, j, k)
                End Get
            End Property
            Public ReadOnly Property VelZ As Single
                Get
                    Return currentResult.u3(i, j, k)
                End Get
            End Property
            Public ReadOnly Property VelMag As Single
                Get
                    Return currentResult.UMag(i, j, k)
                End Get
            End Property
            Public ReadOnly Property CurrDensity As Single
                Get
                    Return currentResult.CurrDensity(i, j, k)
                End Get
            End Property
            Public ReadOnly Property TurbK As Single
                Get
                    Return CSng(currentResult.k(i, j, k))
                End Get
            End Property
            Public ReadOnly Property Eps As Single
                Get
                    Return CSng(currentResult.eps(i, j, k))
                End Get
            End Property
            Public ReadOnly Property Visc As Single
                Get
                    Return CSng(currentResult.visc(i, j, k))
                End Get
            End Property
            Public ReadOnly Property Power As Single
                Get
                    Return currentResult.Power(i, j, k)
                End Get
            End Property
            Public ReadOnly Property CndX As Single
                Get
                    Return CSng(currentResult.CndX(i, j, k))
                End Get
            End Property
            Public ReadOnly Property CndY As Single
                Get
                    Return CSng(currentResult.CndY(i, j, k))
                End Get
            End Property
            Public ReadOnly Property CndZ As Single
                Get
                    Return CSng(currentResult.CndZ(i, j, k))
                End Get
            End Property
            ''' <summary>
            ''' Uses the block-id array when one was read. Otherwise a CndX below 0.1 counts as
            ''' block 0 and anything else as block 1.
            ''' </summary>
            Public ReadOnly Property BlockID As Integer
                Get
                    If currentResult.blockID IsNot Nothing Then
                        Return currentResult.blockID(i, j, k)
                    ElseIf currentResult.CndX(i, j, k) < 0.1 Then
                        Return 0
                    Else
                        Return 1
                    End If
                End Get
            End Property

            ''' <summary>
            ''' BlockID n selects the n-th 3D block of Blk_Ordered, counting from 1 and skipping 2D
            ''' blocks; e.g. for [3D A, 2D B, 3D C], id 2 gives C. Id 0, or an id beyond the count,
            ''' gives Nothing.
            ''' </summary>
            Public Function GetBlock() As GlbBlk.Block
                Dim myBlkID As Integer = BlockID
                Dim blkIDIndex As Integer = 1
                For ii As Integer = 0 To GlbModelE.EMod.Blk_Ordered.Count - 1
                    Dim blk As GlbBlk.Block = GlbModelE.EMod.Blk_Ordered.Item(ii)
                    If blk.direction2D <> Direction2DEnum.ThreeD Then Continue For
                    If myBlkID = blkIDIndex Then
                        Return blk
                    End If
                    blkIDIndex += 1
                Next
                Return Nothing
            End Function

            ''' <summary>
            ''' These setters write straight into currentResult's arrays, so flags set here belong
            ''' to the current Results rather than to the element.
            ''' </summary>
            Public Property blnHidden As Boolean
                Get
                    Return currentResult.blnHidden(i, j, k)
                End Get
                Set(value As Boolean)
                    currentResult.blnHidden(i, j, k) = value
                End Set
            End Property
            Public Property TempParaview As Short
                Get
                    Return currentResult.TempParaview(i, j, k)
                End Get
                Set(value As Short)
                    currentResult.TempParaview(i, j, k) = value
                End Set
            End Property
            Public Property blnSolid As Boolean
                Get
                    Return currentResult.blnSolid(i, j, k)
                End Get
                Set(value As Boolean)
                    currentResult.blnSolid(i, j, k) = value
                End Set
            End Property
            Public Property blnOnSurf As Boolean
                Get
                    Return currentResult.blnOnSurf(i, j, k)
                End Get
                Set(value As Boolean)
                    currentResult.blnOnSurf(i, j, k) = value
                End Set
            End Property
            ''' <summary>
            ''' Solid means a non-zero BlockID.
            ''' </summary>
            Public Function IsSolid() As Boolean
                If BlockID = 0 Then
                    Return False
                Else
                    Return True
                End If
            End Function
        End Class

        ''' <summary>
        ''' One rectangular face of a result cell, with its colour and outward side. It refers
        ''' either to a 3D element or to a 2D-solid result, depending on is2D.
        ''' </summary>
        Public Class ResultEltFace
            Public X1 As Single, X2 As Single, Y1 As Single, Y2 As Single, Z1 As Single, Z2 As Single
            Public col As Color
            Public Normal As NormalDirection
            Public elt As ElementResult
            Public elt2D As S2DEltResult
            Public is2D As Boolean
            Public Sub New(x1 As Single, x2 As Single, y1 As Single, y2 As Single, z1 As Single, z2 As Single, col As Color, normal As NormalDirection, is2D_ As Boolean, Optional elt_ As ElementResult = Nothing, Optional elt2D_ As S2DEltResult = Nothing)
                Me.X1 = x1
                Me.X2 = x2
                Me.Y1 = y1
                Me.Y2 = y2
                Me.Z1 = z1
                Me.Z2 = z2
                Me.col = col
                Me.Normal = normal
                is2D = is2D_
                ' Only the reference matching is2D is stored; the other stays Nothing.
                If is2D Then
                    Me.elt2D = elt2D_
                Else
                    Me.elt = elt_
                End If
            End Sub

            ''' <summary>
            ''' The magnitude names the axis (1 x, 2 y, 3 z) and the sign the side: negative for the
            ''' low-coordinate face X1/Y1/Z1, positive for the high one.
            ''' </summary>
            Enum NormalDirection
                X1 = -1
                X2 = 1
                Y1 = -2
                Y2 = 2
                Z1 = -3
                Z2 = 3
            End Enum
        End Class

        ''' <summary>
        ''' Explicit values; getEltColor, getEltVal, getResultColor and DisplayElement all switch on
        ''' these members.
        ''' </summary>
        Public Enum ResultType
            Temperature = 0
            Velocity_X = 1
            Velocity_Y = 2
            Velocity_Z = 3
            Pressure = 4
            Velocity_Mag = 5
            Power_Total = 6
            Power_Vol = 7
            Voltage = 8
            CurDens = 9
            K = 10
            Eps = 11
            Viscosity = 12
        End Enum
#End Region

    End Class

#Region "Coupled Block, Node, S2D Results"

    ''' <summary>
    ''' Per-block summary, filled in one of three ways: by ReadBlockResults with values as in the
    ''' log, by ReadResults converted from SI, or by ReadNodeResults for 2D blocks, aggregated from
    ''' their elements.
    ''' </summary>
    <Serializable>
    Public Class BlockResult
        Public Temp_Min As Single
        Public Temp_Max As Single
        Public Temp_Avg As Single
        Public Power As Single
        Public Volume As Double
    End Class

    ''' <summary>
    ''' Node values from a .nod file. isElectrical is set when the node also appears in the voltage
    ''' section.
    ''' </summary>
    <Serializable>
    Public Class NodeResult
        Public Temperature As Single
        Public Heat As Single
        Public isElectrical As Boolean
        Public Voltage As Single
    End Class

    ''' <summary>
    ''' 2D-solid element values. After ReadNodeResults, Heat holds heat per unit volume.
    ''' </summary>
    <Serializable>
    Public Class S2DEltResult
        Public Temperature As Single
        Public Heat As Single
        Public isElectrical As Boolean
        Public Voltage As Single
    End Class

#End Region

End Module
