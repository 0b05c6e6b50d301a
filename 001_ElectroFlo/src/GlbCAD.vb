' Turns CAD geometry into the model's solids made of rectangular blocks by driving the external
' STL2BLK.exe converter and reading the block files it writes. The conversion entry points write a
' command script with CreateSTL2BLKBatch, run the converter from the temp documents folder,
' confirm the .blk output exists, then hand it to CADImport. CADImport either walks a list of
' block files or parses one file into a new or reconverted solid. All work goes through the single
' clsCAD instance exposed by the CAD property, whose fields accumulate the names of imported
' solids and statistics on skipped blocks. User.PlayingSessionFile and User.DontAddUndo are raised
' during conversion and cleared or restored afterwards.
Imports System.Diagnostics

Module GlbCAD
    Public Const CAD_SCALE As Double = 1.0 'added this compatibility 1/18/2017
    Private CAD_ As clsCAD
    ''' <summary>
    ''' Creates the clsCAD instance on first access and returns that same instance afterwards, so
    ''' fields such as Nameslist and ScaleFactor persist between calls.
    ''' </summary>
    Public ReadOnly Property CAD() As clsCAD
        Get
            If CAD_ Is Nothing Then CAD_ = New clsCAD
            Return CAD_
        End Get
    End Property
    ''' <summary>
    ''' Holds the conversion settings and the running results shared by the import steps below.
    ''' </summary>
    Public Class clsCAD
        Public CADScale As Double = 1.0
        ''' <summary>
        ''' Names of solids created or reconverted by CADImport; the Convert methods clear it first
        ''' and then pass it to ShowCADPart so the new parts are displayed.
        ''' </summary>
        Public Nameslist As New List(Of String)
        ''' <summary>
        ''' Counts blocks skipped during parsing whose volume exceeded the threshold; nothing in
        ''' this class resets it.
        ''' </summary>
        Public numBlocksIgnored As Integer
        ''' <summary>
        ''' Together with MaxMinDim, records the smallest and largest minimum edge length among
        ''' those skipped blocks; the parsers treat -1 as not yet set.
        ''' </summary>
        Public MinMinDim As Double
        Public MaxMinDim As Double
        ''' <summary>
        ''' Zero until the multi-solid retry path sets it to CADScale squared; single-solid parsing
        ''' falls back to CADScale squared while it is zero, so both cases give the same divisor.
        ''' </summary>
        Public ScaleFactor As Double
        Public blnChangedResolution As Boolean = False
        ''' <summary>
        ''' With blnMultiSolid the block file is a list of paths, one per line, each imported as its
        ''' own single solid; otherwise the file itself holds block coordinates. SolidName is ByRef
        ''' but only read here.
        ''' </summary>
        Public Sub CADImport(ByVal blkFileName As String, ByRef SolidName As String, ByVal blnMultiSolid As Boolean, ByVal matName As String, ByVal blnLength As Boolean, ByVal lngTol As Single, ByVal prctTol As Single, ByVal minPlnAdj As Single, ByVal maxPlnAdj As Single, ByVal blnDlgStay As Boolean, ByVal memLimit As Single, ByVal stlFileName As String, Optional ByVal blnReConvert As Boolean = False)
            Dim blkFile() As String = IO.File.ReadAllLines(blkFileName)
            If blnMultiSolid Then
                For i As Integer = 0 To blkFile.Length - 1
                    Dim newBNM As String = blkFile(i)
                    ' Existing files are parsed directly through the single-solid branch of this
                    ' same method.
                    If IO.File.Exists(newBNM) Then
                        CADImport(newBNM, SolidName, False, matName, blnLength, lngTol, prctTol, minPlnAdj, maxPlnAdj, blnDlgStay, memLimit, stlFileName, False)
                    Else
                        ' A missing file means the converter did not produce output at the current
                        ' tolerance; this loop regenerates it at growing tolerances.
                        Dim newLNG As Double = lngTol
                        Dim newPRCT As Double = prctTol
                        Dim cntr As Integer = 0
                        CAD.blnChangedResolution = True
                        ScaleFactor = CAD.CADScale * CAD.CADScale
                        Do
                            ' Both tolerances grow by half on each attempt, e.g. a length
                            ' tolerance of 0.1 becomes 0.15, then 0.225, then 0.3375, until the
                            ' file appears.
                            newLNG = newLNG * 1.5
                            newPRCT = newPRCT * 1.5
                            If blnLength Then
                                User.PrintWarn(SolidName & " - " & """" & newBNM & """" & " could not handle the tolerance. trying new tolerance = " & newLNG & ".")
                            Else
                                User.PrintWarn(SolidName & " - " & """" & newBNM & """" & " could not handle the tolerance. trying new tolerance = " & newPRCT & " %.")
                            End If
                            Dim convStr2BlktempFile As String = EMod.FilePath & "\" & "STL2BLK.bat"

                            ' The regeneration source is the path up to its last uppercase C plus
                            ' Orig_Bulk; with no C in the path LastIndexOf returns -1 and
                            ' Substring throws.
                            Dim idxLastC As Integer = newBNM.LastIndexOf("C")
                            Dim BNMstem As String = newBNM.Substring(0, idxLastC)
                            BNMstem = BNMstem & "Orig_Bulk"

                            ' blnSTLfile is False, so the script uses import_rock_bulk on that
                            ' source and writes back to the missing path; CreateSTL2BLKBatch
                            ' deletes any old output first.
                            CreateSTL2BLKBatch(convStr2BlktempFile, BNMstem, newBNM, blnLength, CSng(newLNG), CSng(newPRCT), False, minPlnAdj, maxPlnAdj, blnDlgStay, memLimit, False)
                            IO.Directory.SetCurrentDirectory(User.GetEFloDocsTEMPDir())
                            Dim exeName As String = """" & PthGUI & "STL2BLK.exe" & """"
                            ' Shell with Wait set to True blocks until the converter exits, so the
                            ' existence check in the loop condition sees its final output.
                            Shell(exeName & " -b " & """" & convStr2BlktempFile & """", AppWinStyle.NormalFocus, True)
                            cntr = cntr + 1
                            ' On every tenth failed attempt (10, 20, ...) the user is asked
                            ' whether to continue; answering No skips to the next listed file.
                            If cntr Mod 10 = 0 Then
                                If Not IO.File.Exists(newBNM) Then
                                    If User.PrintWarn("The routine has tried " & cntr & " times, but cannot import. Would you like to keep trying?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                                        User.PrintWarn("Solid not imported", MsgBoxStyle.Exclamation)
                                        Continue For
                                    End If
                                End If
                            End If
                        Loop Until IO.File.Exists(newBNM)

                        ' The enlarged tolerances are passed on, though the single-solid branch
                        ' only reads the file.
                        CADImport(newBNM, SolidName, False, matName, blnLength, CSng(newLNG), CSng(newPRCT), minPlnAdj, maxPlnAdj, blnDlgStay, memLimit, stlFileName, False)
                    End If
                Next
            Else
                Dim importFileName As String = stlFileName
                Dim separators() As String = {" ", ","}
                Dim pieces() As String
                Dim SolImp As New Solid_Imported
                Dim newSolName As String = SolidName
                User.PlayingSessionFile = True
                ' A fresh import creates a new solid; a reconvert reuses the named solid and
                ' empties its blocks.
                If Not blnReConvert Then
                    If EMod.Solid_Exists(SolidName) Then
                        ' Avoids a name clash by appending an index from getNextNameIndexDict, so
                        ' Part becomes Part_ followed by that index.
                        newSolName = SolidName & "_" & User.getNextNameIndexDict(SolidName & "_", EMod.Solids_Dict)
                    Else
                        newSolName = SolidName
                    End If

                    SolImp.Create_solid_helper(newSolName, "Global", matName, EMod.CurrentPart.Name, User.getColorName(NextAsmColor), EMod.CurrentPart.AssemblyPtr.Name, "True", "False", CStr(0), CStr(0), CStr(0), "False", "", importFileName, False)
                Else
                    SolImp = EMod.Solid_GetByName(SolidName)
                    ' Blocks are collected into a separate list first so deletion does not run
                    ' while Components is being enumerated.
                    Dim blksToDelete As New List(Of Block)
                    For Each blk As Block In SolImp.Components.Values
                        blksToDelete.Add(blk)
                    Next
                    For dx As Integer = blksToDelete.Count - 1 To 0 Step -1
                        Dim blk As Block = blksToDelete(dx)
                        blk.delete_block(SolidName, blk.ID)
                    Next
                End If

                Nameslist.Add(newSolName)

                ' The first three lines are a header and are skipped. Each data line needs exactly
                ' six numbers, separated by spaces or commas, in the order x1 x2 y1 y2 z1 z2;
                ' blank or malformed lines are ignored.
                For j As Integer = 3 To blkFile.Length - 1
                    If blkFile(j) = "" Then Continue For
                    pieces = blkFile(j).Split(separators, StringSplitOptions.RemoveEmptyEntries)
                    If pieces.Length <> 6 Then Continue For
                    Dim x1, x2, y1, y2, z1, z2 As Double
                    ' Coordinates in the file are divided by this factor. With UnitChange 1 and
                    ' CADScale 1 it is 1000, so an entry of 2500 becomes 2.5.
                    Dim convToMM As Double = 1000 * EMod.UnitChange * If(ScaleFactor = 0, CAD.CADScale * CAD.CADScale, ScaleFactor)
                    x1 = Utility.CDblInvariant(pieces(0)) / convToMM
                    x2 = Utility.CDblInvariant(pieces(1)) / convToMM
                    y1 = Utility.CDblInvariant(pieces(2)) / convToMM
                    y2 = Utility.CDblInvariant(pieces(3)) / convToMM
                    z1 = Utility.CDblInvariant(pieces(4)) / convToMM
                    z2 = Utility.CDblInvariant(pieces(5)) / convToMM

                    ' A block is created only when all three extents pass
                    ' isAtLeastAsBigAsTolerance. Its ID is the line index minus the header, so IDs
                    ' keep gaps where lines were skipped.
                    If User.isAtLeastAsBigAsTolerance(x1, x2, 0) AndAlso
                        User.isAtLeastAsBigAsTolerance(y1, y2, 0) AndAlso
                        User.isAtLeastAsBigAsTolerance(z1, z2, 0) Then
                        Dim blk As New Block
                        blk.create_block(newSolName, CStr(j - 3), CStr(x1), CStr(y1), CStr(z1), CStr(x2), CStr(y2), CStr(z2), "False", "Global", "", "0", "0", False)
                    Else
                        Dim dx As Double = x2 - x1
                        Dim dy As Double = y2 - y1
                        Dim dz As Double = z2 - z1

                        ' Rejected blocks count as ignored only if their volume exceeds 1000 times
                        ' Tolerance cubed. With Tolerance 0.01 the threshold is 0.001, so a 0.2 by
                        ' 0.1 by 0.06 block (0.0012) counts, while 0.2 by 0.1 by 0.05 (exactly
                        ' 0.001) does not.
                        If dx * dy * dz > 1000 * EMod.Tolerance * EMod.Tolerance * EMod.Tolerance Then
                            numBlocksIgnored += 1
                            Dim minNew As Double = Math.Min(dx, Math.Min(dy, dz))
                            If MinMinDim = -1 OrElse minNew < MinMinDim Then
                                MinMinDim = minNew
                            End If
                            If MaxMinDim = -1 OrElse minNew > MaxMinDim Then
                                MaxMinDim = minNew
                            End If
                        End If
                    End If
                Next
                User.PlayingSessionFile = False
            End If
        End Sub

        ''' <summary>
        ''' Parses one block file into a new or reconverted solid, the same way as the single-solid
        ''' branch of CADImport, except that the coordinate divisor uses precision instead of the
        ''' CAD scale.
        ''' </summary>
        Public Sub ReadFromBlockFileSingleSolid(ByVal blkFileName As String, ByRef SolidName As String, ByVal matName As String, ByVal stlFileName As String, Optional ByVal precision As Integer = 1, Optional ByVal blnReConvert As Boolean = False)
            Dim blkFile() As String = IO.File.ReadAllLines(blkFileName)
            Dim importFileName As String = stlFileName
            Dim separators() As String = {" ", ","}
            Dim pieces() As String
            Dim SolImp As New Solid_Imported
            Dim newSolName As String = SolidName
            User.PlayingSessionFile = True
            If Not blnReConvert Then
                If EMod.Solid_Exists(SolidName) Then
                    newSolName = SolidName & "_" & User.getNextNameIndexDict(SolidName & "_", EMod.Solids_Dict)
                Else
                    newSolName = SolidName
                End If

                SolImp.Create_solid_helper(newSolName, "Global", matName, EMod.CurrentPart.Name, User.getColorName(NextAsmColor), EMod.CurrentPart.AssemblyPtr.Name, "True", "False", CStr(0), CStr(0), CStr(0), "False", "", importFileName, False)
            Else
                SolImp = EMod.Solid_GetByName(SolidName)
                Dim blksToDelete As New List(Of Block)
                For Each blk As Block In SolImp.Components.Values
                    blksToDelete.Add(blk)
                Next
                For dx As Integer = blksToDelete.Count - 1 To 0 Step -1
                    Dim blk As Block = blksToDelete(dx)
                    blk.delete_block(SolidName, blk.ID)
                Next
            End If

            Nameslist.Add(newSolName)

            For j As Integer = 3 To blkFile.Length - 1
                If blkFile(j) = "" Then Continue For
                pieces = blkFile(j).Split(separators, StringSplitOptions.RemoveEmptyEntries)
                If pieces.Length <> 6 Then Continue For
                Dim x1, x2, y1, y2, z1, z2 As Double
                ' With UnitChange 1 and the default precision of 1 the divisor is 1000; a
                ' precision of 10 would turn an entry of 2500 into 0.25.
                Dim convToMM As Double = 1000 * EMod.UnitChange * precision
                x1 = Utility.CDblInvariant(pieces(0)) / convToMM
                x2 = Utility.CDblInvariant(pieces(1)) / convToMM
                y1 = Utility.CDblInvariant(pieces(2)) / convToMM
                y2 = Utility.CDblInvariant(pieces(3)) / convToMM
                z1 = Utility.CDblInvariant(pieces(4)) / convToMM
                z2 = Utility.CDblInvariant(pieces(5)) / convToMM

                If User.isAtLeastAsBigAsTolerance(x1, x2, 0) AndAlso
                    User.isAtLeastAsBigAsTolerance(y1, y2, 0) AndAlso
                    User.isAtLeastAsBigAsTolerance(z1, z2, 0) Then
                    Dim blk As New Block
                    blk.create_block(newSolName, CStr(j - 3), CStr(x1), CStr(y1), CStr(z1), CStr(x2), CStr(y2), CStr(z2), "False", "Global", "", "0", "0", False)
                Else
                    Dim dx As Double = x2 - x1
                    Dim dy As Double = y2 - y1
                    Dim dz As Double = z2 - z1

                    If dx * dy * dz > 1000 * EMod.Tolerance * EMod.Tolerance * EMod.Tolerance Then
                        numBlocksIgnored += 1
                        Dim minNew As Double = Math.Min(dx, Math.Min(dy, dz))
                        If MinMinDim = -1 OrElse minNew < MinMinDim Then
                            MinMinDim = minNew
                        End If
                        If MaxMinDim = -1 OrElse minNew > MaxMinDim Then
                            MaxMinDim = minNew
                        End If
                    End If
                End If
            Next
            User.PlayingSessionFile = False
        End Sub

        ''' <summary>
        ''' Derives the skin thickness and scale written into the converter script. lengthTol is
        ''' ByVal, so the conversion below does not change the caller's value.
        ''' </summary>
        Private Sub getScaleAndSkin(ByVal lengthTol As Single, ByRef outScale As Single, ByRef outSkin As Single)
            lengthTol = lengthTol * EMod.UnitChange * 1000
            'the line below works for .5m and 2m. for in genreal (nondinsional) it fails to find blocks. 12/14/2015  if the scale is 2 then you should use a skin (TOL) of 2.01. found by trial and error
            If lengthTol = 2 AndAlso CAD.CADScale = 2.0 Then outSkin = 2.01 : outScale = CSng(CAD.CADScale) : Exit Sub
            'the line below works for .5m and 2m. for in genreal (nondinsional) it fails to find blocks. 12/14/2015  if the scale is 4 then you should use a skin (TOL) of .51. found by trial and error
            If lengthTol = 0.5 AndAlso CAD.CADScale = 4.0 Then outSkin = 0.51 : outScale = CSng(CAD.CADScale) : Exit Sub
            ' In the general case the skin equals the converted tolerance and the scale is
            ' CADScale. The special cases above compare with exact floating-point equality.
            outSkin = lengthTol
            outScale = CSng(CAD.CADScale)
        End Sub

        ''' <summary>
        ''' Exports the selected geometry as STL through STLTOBLK, then converts and imports each
        ''' exported file in turn. The percentage arguments are forwarded as given, and
        ''' CreateSTL2BLKBatch does the division by 100.
        ''' </summary>
        Public Sub ConvertNonSTL(ByVal solName As String, ByVal matName As String, ByVal minPlnAdjPrct As Single, ByVal maxPlnAdjPrct As Single, ByVal blnLength As Boolean, ByVal lngTol As Single, ByVal prctTol As Single, ByVal maxMem As Single, ByVal blnMultiSol As Boolean, ByVal blnDlgStay As Boolean)
            Dim fullSTLName As String = ""
            Dim minPlnAdj As Single = minPlnAdjPrct / 100
            Dim maxPlnAdj As Single = maxPlnAdjPrct / 100

            ' A material name is required; the name is looked up or created before any file work
            ' starts.
            If matName = "" Then
                Throw New Exception("Please select material or type name for material")
            Else
                User.getMatFromNameOrCreateNew(matName)
            End If

            Dim baseName As String = solName
            Dim curSolName As String
            Dim lngTolReal As Single = lngTol
            ' Exported files go to a folder named after the model file with _CAD appended, which
            ' is created if absent.
            Dim importFolderName As String = EMod.FilePathAndName & "_CAD"
            If Not IO.Directory.Exists(importFolderName) Then
                IO.Directory.CreateDirectory(importFolderName)
            End If
            fullSTLName = importFolderName & "\" & baseName

            Dim idx As Integer = 0
            ' idx is one less than the next free index for baseName_, so numbering continues after
            ' existing solids of that name.
            idx = User.getNextNameIndexDict(baseName & "_", EMod.Solids_Dict) - 1
            ' Nothing is converted or reported if the export returns False.
            If frmDraw3D.OGLControl.STLTOBLK(fullSTLName, idx) Then
                Dim dateTime1 As Date = Now
                User.PlayingSessionFile = True
                User.DontAddUndo = True
                Try
                curSolName = baseName
                Dim numSTL As Integer = frmDraw3D.OGLControl.numSelected
                Nameslist.Clear()
                Dim skin As Single
                Dim scl As Single
                getScaleAndSkin(lngTolReal, scl, skin)
                Dim prctTolReal As Single = prctTol
                Dim maxMemEst As Single = 1.5
                Try
                    maxMemEst = maxMem
                Catch ex As Exception

                End Try
                Dim convStr2BlktempFile As String

                convStr2BlktempFile = EMod.FilePath & "\" & "STL2BLK.bat"


                Dim counter As Integer
                ' Example: with idx 2 and three selected parts, the loop reads base3.stl,
                ' base4.stl and base5.stl and creates solids base_3, base_4 and base_5, while
                ' block files are numbered from counter alone as base1.blk to base3.blk.
                For counter = 1 To numSTL
                    Dim q As String = """"
                    Dim importFileName As String
                    If numSTL > 1 Then
                        importFileName = fullSTLName & CStr(counter + idx) & ".stl"
                    Else
                        importFileName = fullSTLName & ".stl"
                    End If
                    Dim blkFileName As String = fullSTLName & CStr(counter) & ".blk"

                    CreateSTL2BLKBatch(convStr2BlktempFile, importFileName, blkFileName, blnLength, lngTolReal, prctTolReal, blnMultiSol, minPlnAdjPrct, maxPlnAdjPrct, blnDlgStay, maxMemEst, True)

                    IO.Directory.SetCurrentDirectory(User.GetEFloDocsTEMPDir())
                    Dim exeName As String = q & PthGUI & "STL2BLK.exe" & q

                    ' The converter is run with the script, and this thread waits for it to exit
                    ' before checking its result.
                    Dim proc As Process = Process.Start(PthGUI & "STL2BLK.exe", "-b " & q & convStr2BlktempFile & q)
                    proc.WaitForExit()
                    Dim result As Integer = proc.ExitCode
                    ' Exit code 3 is reported as a tolerance that is too small; any other code is
                    ' accepted if the block file exists.
                    If result = 3 Then Throw New Exception("The tolerance specified was too small. Please try a larger tolerance.")

                    If Not IO.File.Exists(blkFileName) Then Throw New Exception("The step file conversion was prematurely exited and the blocks were not created.")

                    If numSTL > 1 OrElse idx > 0 Then
                        curSolName = baseName & "_" & CStr(counter + idx)
                    Else
                        curSolName = baseName
                    End If
                    ' Each block file is imported with the original tolerances, and the STL path
                    ' is recorded as the solid's source file name.
                    CADImport(blkFileName, curSolName, blnMultiSol, matName, blnLength, lngTol, prctTol, minPlnAdjPrct, maxPlnAdjPrct, blnDlgStay, maxMemEst, importFileName, False)
                Next counter
                Finally
                ' These flags are cleared on completion and on the exceptions alike.
                User.DontAddUndo = False
                User.PlayingSessionFile = False
                End Try
                ' Parts are shown only when the loop completes; an exception skips both the
                ' display and the summary.
                frmDraw3D.OGLControl.ShowCADPart(Nameslist)

                User.PrintComment("Conversion created " & EMod.Solids.Count & " Solids, " & EMod.NumBlocks & " Blocks, and " & EMod.NumKeyElts & " Key Elements.", False)
            End If
        End Sub

        ''' <summary>
        ''' Converts one existing STL file to blocks and imports them; the block file is written
        ''' next to it as fileName plus .blk.
        ''' </summary>
        Public Sub ConvertSTLtoBLK(ByVal SName As String, ByVal fileName As String, ByVal blnLength As Boolean, ByVal lengthTol As Single, ByVal percent As Single, ByVal blnOneSolTime As Boolean, ByVal minPlnAdj As Single, ByVal maxPlnAdj As Single, ByVal blnDlgStay As Boolean, ByVal maxMem As Single, ByVal matName As String)
            User.PlayingSessionFile = True
            User.DontAddUndo = True
            Try
            Dim SolName As String = SName
            Nameslist.Clear()

            Dim skin As Single
            Dim scl As Single
            getScaleAndSkin(lengthTol, scl, skin)
            Dim maxMemEst As Single = 1.5
            Try
                maxMemEst = maxMem
            Catch ex As Exception

            End Try
            Dim convStr2BlktempFile As String

            convStr2BlktempFile = EMod.FilePath & "\" & "STL2BLK.bat"

            ' With blnOneSolTime set, the script requests single-CPU runs, and the same flag makes
            ' CADImport treat the result as a list of block files.
            CreateSTL2BLKBatch(convStr2BlktempFile, fileName, fileName & ".blk", blnLength, lengthTol, percent, blnOneSolTime, minPlnAdj, maxPlnAdj, blnDlgStay, maxMemEst, True)

            Dim q As String = """"
            IO.Directory.SetCurrentDirectory(User.GetEFloDocsTEMPDir())
            Dim exeName As String = q & PthGUI & "STL2BLK.exe" & q
            Dim proc As Process = Process.Start(PthGUI & "STL2BLK.exe", "-b " & q & convStr2BlktempFile & q)
            proc.WaitForExit()
            Dim result As Integer = proc.ExitCode
            If result = 3 Then Throw New Exception("The tolerance specified was too small. Please try a larger tolerance.")
            ' If the converter exits without writing the block file, the import is aborted with an
            ' exception.
            If Not IO.File.Exists(fileName & ".blk") Then Throw New Exception("The step file conversion was prematurely exited and the blocks were not created.")
            CADImport(fileName & ".blk", SolName, blnOneSolTime, matName, blnLength, lengthTol, percent, minPlnAdj, maxPlnAdj, blnDlgStay, maxMemEst, fileName, False)

            Finally
            User.DontAddUndo = False
            User.PlayingSessionFile = False
            End Try
            frmDraw3D.OGLControl.ShowCADPart(Nameslist)
            User.PrintComment("Conversion created " & EMod.Solids.Count & " Solids, " & EMod.NumBlocks & " Blocks, and " & EMod.NumKeyElts & " Key Elements.", False)
        End Sub

        ''' <summary>
        ''' Writes the current model to STLFileName through ImportExport in STL format and throws if
        ''' that call reports failure.
        ''' </summary>
        Public Sub ConvertToSTL(ByVal STLFileName As String)
            'export the STL
            If Not frmDraw3D.OGLControl.ImportExport(STLFileName, IE.ModelFormat.STL, False) Then Throw New Exception("Unable to convert file") 'export STL
        End Sub

        ''' <summary>
        ''' Writes the command script for STL2BLK.exe, one command per line. Plane adjustment values
        ''' arrive as percentages and become fractions, e.g. 5 becomes 0.05.
        ''' </summary>
        Public Sub CreateSTL2BLKBatch(ByVal BatchFileName As String, ByVal importFileName As String, ByVal blkFileName As String, ByVal blnLength As Boolean, ByVal lengthTol As Single, ByVal percentTol As Single, ByVal blnOneSolidAtTime As Boolean, ByVal minPlnAdj As Single, ByVal maxPlnAdj As Single, ByVal blnDlgStay As Boolean, ByVal memLimit As Single, Optional ByVal blnSTLfile As Boolean = True)

            Dim minPlnAdjP As Single = minPlnAdj / 100
            Dim maxPlnAdjP As Single = maxPlnAdj / 100
            ' On return both flags are restored to the values they had on entry.
            Dim prevPlaying As Boolean = User.PlayingSessionFile
            Dim prevNoUndo As Boolean = User.DontAddUndo
            User.PlayingSessionFile = True
            User.DontAddUndo = True
            Dim skin As Single
            Dim scl As Single
            getScaleAndSkin(lengthTol, scl, skin)

            Dim ln1 As String

            ln1 = ""
            ' The single-CPU header lines come first, and each section opens with a $ line.
            If blnOneSolidAtTime Then
                ln1 = ln1 & "$" & vbNewLine
                ln1 = ln1 & "def_parallel_run SingleCPU" & vbNewLine
                ln1 = ln1 & "def_parallel_split T_Connections one_Directory" & vbNewLine
            End If
            Dim q As String = """"
            ln1 = ln1 & "$" & vbNewLine
            ln1 = ln1 & "def_max_memory_GB " & Utility.CStrInvariant(memLimit) & vbNewLine
            ln1 = ln1 & "def_system_scale_factor " & Utility.CStrInvariant(scl) & vbNewLine
            ln1 = ln1 & "def_system_path " & q & PthGUI & "STL2BLK.exe" & q & vbNewLine
            ' STL input uses import_facet_data; the retry path in CADImport passes False to import
            ' a bulk file instead.
            If blnSTLfile Then
                ln1 = ln1 & "import_facet_data " & q & importFileName & q & vbNewLine
            Else
                ln1 = ln1 & "import_rock_bulk " & q & importFileName & q & vbNewLine
            End If

            ln1 = ln1 & "def_cart_elem_adapt on " & Utility.CStrInvariant(minPlnAdjP) & " " & Utility.CStrInvariant(maxPlnAdjP) & vbNewLine
            ' The skin is either an absolute length from getScaleAndSkin or a percentage turned
            ' into a fraction, e.g. 5 becomes 0.05 followed by the word percent.
            If blnLength Then
                ln1 = ln1 & "skin_to_solid " & Utility.CStrInvariant(skin) & vbNewLine
            Else
                Dim percentAsDec As Single = percentTol * 0.01
                ln1 = ln1 & "skin_to_solid " & Utility.CStrInvariant(percentAsDec) & " percent" & vbNewLine
            End If
            ln1 = ln1 & "export_c_blocks " & q & blkFileName & q & vbNewLine
            ' stop_process_exit is appended only when blnDlgStay is set.
            If blnDlgStay Then
                ln1 = ln1 & "stop_process_exit" & vbNewLine
            End If
            'this should remove the previous version of the file
            If IO.File.Exists(blkFileName) Then IO.File.Delete(blkFileName)
            ' Overwrites any earlier script of the same name. Deleting the old block file just
            ' before means later existence checks only see output from this run.
            My.Computer.FileSystem.WriteAllText(BatchFileName, ln1, False)
            User.PlayingSessionFile = prevPlaying
            User.DontAddUndo = prevNoUndo
        End Sub
    End Class
End Module
