Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Collections.Generic
Imports System.Windows.Forms
Imports System.Globalization
Imports ElectroFlo.GlbDefinition


Partial Module GlbUtilityE

    Partial Public Class Utility

        Public Sub numsolblocks(ByVal Name_ As String)

            If EMod Is Nothing = False Then
                Dim Sol As GlbGeom.Solid = EMod.Solid_GetByName(Name_)
                User.PrintComment("Number of blocks in solid < " & Name_ & " >: " & Sol.Components.Count, False)
            End If

        End Sub

        Public Sub undock3d(ByVal undock As Boolean)
            If frmDraw3D Is Nothing = False Then
                ' The 3D window's constructor and size_forms read Dock3D.
                prefs.Dock3D = Not undock
                If undock Then
                    ' Mono leaves an MDI child's handlers on the form when its MdiParent is cleared;
                    ' they throw on the form's next move and the program exits. A new top-level 3D
                    ' window takes the place of the docked one instead.
                    Dim shown As Boolean = frmDraw3D.Visible
                    frmDraw3D.Dispose()
                    frmDraw3D = New IE.formDraw3D
                    If shown Then frmDraw3D.Show()
                Else
                    frmDraw3D.MdiParent = MDI3D
                End If

                ' The GL control is re-added and its view reinitialised only when the form is
                ' visible. A hidden form is just docked or replaced.
                If frmDraw3D.Visible Then
                    frmDraw3D.Panel1.Controls.Add(frmDraw3D.OGLControl)
                    frmDraw3D.OGLControl.Show()
                    frmDraw3D.OGLControl.InitView()
                    frmDraw3D.OGLControl.InitV3D()
                    frmDraw3D.Draw()
                End If
                ' The view is refitted only when docking back into MDI3D.
                If undock = False Then
                    FitView()
                End If
            End If
        End Sub

        Public Sub docklistview(ByVal dock As Boolean)
            If frmListview Is Nothing = False Then
                If dock Then
                    frmListview.MdiParent = MDI3D
                    ' The tool strip is shown on docking. Undocking leaves it as it was.
                    frmListview.ToolStrip1.Show()
                Else
                    frmListview.MdiParent = Nothing
                End If
            End If


        End Sub

        ''' <summary>
        ''' MUSES performs a checks that alert the user of mesh problems and then exports the mesh to the C++ solver
        ''' </summary>
        ''' <param name="aspectRatio"> the maximum aspect ratio that design engineer will allow in any of the simulated elements. Default value is zero indicating that the user does not want to check the aspect ratio</param>
        ''' <param name="Xmax">Maximum X distance in which grid resides. Any element beyond this distance will be considered excessive.  If this value is exceeded a warning will be printed. Note: all nodes and elements are still exported regardless.  Unit is the user defined length unit for this project</param>
        ''' <param name="Ymax">Same as Xmax but in the Y direction</param>
        ''' <param name="Zmax">Same as Xmax but in the Z direction</param>
        Public Sub muses(Optional ByVal aspectRatio As Double = Nothing, Optional ByVal Xmax As Double = 1000000, Optional ByVal Ymax As Double = 1000000, Optional ByVal Zmax As Double = 1000000)

            'Export the model
            GlbMultiSys.ExportModelToMuses(aspectRatio, Xmax, Ymax, Zmax)

            ' The views are refreshed only after the export has finished.
            hideall()
            draw()

            Dim strCommand As String
            ' CStr follows the current culture, so the decimal separator in the echoed command
            ' depends on the machine.
            strCommand = "muses(" & CStr(aspectRatio) & ", " & CStr(Xmax) & ", " & CStr(Ymax) & ", " & CStr(Zmax) & ")"
            User.PrintCmd(strCommand, True)

            'Ouput the number of nodes and elements
            User.PrintComment(CStr(GlbProjectE.projE.MSData.lstEltNodes.Count) & " Nodes. " & CStr(GlbProjectE.projE.MSData.lstElts.Count) & " Elements.", False)


        End Sub


        Public Sub getvol(ByVal solName As String)
            ' Unknown solid names print nothing.
            If EMod.Solid_Exists(solName) Then
                Dim vol_ As Double = EMod.Solid_GetByName(solName).getVolume
                User.PrintComment("Volume of solid " & solName & " = " & vol_, False)
            End If
        End Sub
        Public Sub numkeyelts()
            Dim numElt As Long = 0
            If EMod Is Nothing = False Then
                numElt = EMod.NumKeyElts
                ' Each axis reports its key-point count minus one, so 5 key points in X give 4
                ' elements.
                User.PrintComment("Number of Keyplane Elements (X = " & EMod.MeshProperties.KeyPntsX.Count - 1 & ", Y = " + CStr(EMod.MeshProperties.KeyPntsY.Count - 1) & ", Z = " + CStr(EMod.MeshProperties.KeyPntsZ.Count - 1) + ") Total = " + CStr(numElt), False)
            End If

        End Sub

        ''' <summary>
        ''' A bare leading point gets a zero and every "+" is removed. For example "-.5" becomes
        ''' "-0.5", ".5" becomes "0.5", and "1e+05" becomes "1e05".
        ''' </summary>
        Private Shared Function ConditionNumberForForeignMachines(ByVal num As String) As String

            If num.StartsWith("-.") Then
                num = num.Insert(1, "0")
            ElseIf num.StartsWith(".") Then
                num = "0" & num
            End If

            num = num.Replace("+", "")

            Return num

        End Function

        Public Shared Function IsNumber(ByVal num As String) As Boolean

            num = ConditionNumberForForeignMachines(num)

            Return IsNumeric(num)

        End Function

        Public Shared Function ConvertStringToSingle(ByVal str As String) As Single

            str = ConditionNumberForForeignMachines(str)

            Dim sngValue As Single
            ' Under Option Strict Off this implicit conversion follows the current culture's
            ' decimal separator and throws InvalidCastException on non-numeric text.
            sngValue = str
            Return sngValue

        End Function

        Public Shared Function ConvertStringToDouble(ByVal str As String) As Double

            str = ConditionNumberForForeignMachines(str)

            Dim dblValue As Double
            ' This follows the current culture, like the Single version. Use CDblInvariant for
            ' text written with ".".
            dblValue = str
            Return dblValue

        End Function

        Public Shared Function CDblInvariant(ByVal str As String) As Double
            ' This always reads "." as the decimal point whatever the machine culture, and throws
            ' FormatException on text that is not a number.
            Return Double.Parse(str, System.Globalization.CultureInfo.InvariantCulture.NumberFormat)
        End Function

        Public Shared Function CSngInvariant(ByVal str As String) As Single
            Return Single.Parse(str, System.Globalization.CultureInfo.InvariantCulture.NumberFormat)
        End Function

        Public Shared Function CStrInvariant(ByVal dbl As Double) As String
            ' The output always uses ".", so it parses back through CDblInvariant on any machine.
            Return dbl.ToString(System.Globalization.CultureInfo.InvariantCulture.NumberFormat)
        End Function

        Public Shared Function CSciStrInvariant(ByVal dbl As Double, Optional ByVal formatString As String = "#.00000000e+00") As String
            ' The single "#" gives one mantissa digit. For example 12345 becomes "1.23450000e+04".
            Return dbl.ToString(formatString, System.Globalization.CultureInfo.InvariantCulture.NumberFormat)
        End Function

        Public Shared Function CStrInvariant(ByVal sng As Single) As String

            Return sng.ToString(System.Globalization.CultureInfo.InvariantCulture.NumberFormat)

        End Function

        Public Shared Function CSciStrInvariant(ByVal sng As Single, Optional ByVal formatString As String = "#.00000000e+00") As String

            Return sng.ToString(formatString, System.Globalization.CultureInfo.InvariantCulture.NumberFormat)

        End Function

        Public Shared Function CleanDisplay(ByVal val As String) As String

            Dim strVal As String
            If IsNumeric(val) Then
                Dim sngVal As Single = ConvertStringToSingle(val)

                Dim sngValAbs As Single = Math.Abs(sngVal)
                ' Magnitudes below 0.0001 or at least 100000 switch to scientific form, so 123456
                ' shows as "1.23456e+05". Values in range, zero and non-numeric text are returned
                ' exactly as passed.
                If sngVal = 0 Then
                    'Don't add decimal points to zero, looks funny
                    strVal = val
                ElseIf sngValAbs < 0.0001F Then
                    ' Format follows the current culture's decimal separator.
                    strVal = Format(sngVal, "#.00000e+00")
                ElseIf sngValAbs >= 100000 Then
                    strVal = Format(sngVal, "#.00000e+00")
                Else
                    strVal = val
                End If
            Else
                strVal = val
            End If

            Return strVal

        End Function

        Public Sub convert(ByVal conversion As Double)

            ' Zero means use the project length unit's multiplier. Any other value is applied as
            ' given, and calling this twice compounds it. With 25.4, a key point at 2 becomes
            ' 50.8.
            If conversion = 0 Then
                conversion = EMod.LengthUnit.ConversionMult
            End If

            'Cycle through the key points
            For Each KeyPnt As GlbKey.Key In EMod.MeshProperties.KeyPntsX
                KeyPnt.XK *= conversion
            Next
            'Cycle through the key points
            For Each KeyPnt As GlbKey.Key In EMod.MeshProperties.KeyPntsY
                ' The Y and Z key lists also keep their coordinate in XK.
                KeyPnt.XK *= conversion
            Next
            'Cycle through the key points
            For Each KeyPnt As GlbKey.Key In EMod.MeshProperties.KeyPntsZ
                KeyPnt.XK *= conversion
            Next

            ' The mesh is rebuilt from the scaled key points before the solids themselves are
            ' scaled.
            EMod.MeshProperties.mesh()

            'Cycle through the solids
            For Each Sol As GlbGeom.Solid In EMod.Solids

                'Set all the top level solid settings
                Sol.X1 *= conversion
                Sol.Y1 *= conversion
                Sol.Z1 *= conversion

                If TypeOf (Sol) Is GlbGeom.Cuboid Then

                    Dim c_Cub As GlbGeom.Cuboid = CType(Sol, GlbGeom.Cuboid)
                    c_Cub.X2 *= conversion
                    c_Cub.Y2 *= conversion
                    c_Cub.Z2 *= conversion


                ElseIf TypeOf (Sol) Is GlbGeom.Enclosure Then

                    Dim c_Encl As GlbGeom.Enclosure = CType(Sol, GlbGeom.Enclosure)
                    c_Encl.X2 *= conversion
                    c_Encl.Y2 *= conversion
                    c_Encl.Z2 *= conversion
                    c_Encl.EncThick *= conversion


                ElseIf TypeOf (Sol) Is GlbGeom.Solid_UserDefined Then

                    Dim c_UserDef As GlbGeom.Solid_UserDefined = CType(Sol, GlbGeom.Solid_UserDefined)
                    c_UserDef.ExtDist *= conversion
                    For Each Pt_ As GlbGeom.Point_XY In c_UserDef.UserXY
                        Pt_.X *= conversion
                        Pt_.Y *= conversion
                    Next



                ElseIf TypeOf (Sol) Is GlbGeom.Prism Then

                    Dim c_Prism As GlbGeom.Prism = CType(Sol, GlbGeom.Prism)

                    c_Prism.ExtDist *= conversion

                    c_Prism.L1 *= conversion
                    c_Prism.L1Scale *= conversion

                    c_Prism.L2 *= conversion
                    c_Prism.L2Scale *= conversion


                End If


                'Cycle through the blocks
                For Each blk As GlbBlk.Block In Sol.Components.Values

                    ' Each block scales its own user values after the solid-level dimensions are
                    ' scaled.
                    blk.convertBlockUserValues(conversion)

                Next


            Next

            'Set the new tolerance
            Dim newVal As Double
            ' The tolerance is scaled too, so it keeps the same size relative to the geometry:
            ' 0.001 × 25.4 = 0.0254.
            newVal = CDbl(EMod.Tolerance)
            newVal = newVal * conversion
            EMod.Tolerance = newVal


        End Sub

        Sub changeudtocuboid()

            Dim lstUD As New List(Of GlbGeom.Solid_UserDefined)

            User.incMultiFuncLevel()

            For Each Sol As GlbGeom.Solid In EMod.Solids
                If TypeOf (Sol) Is GlbGeom.Solid_UserDefined AndAlso _
                    Sol.Components.Count = 1 Then

                    lstUD.Add(CType(Sol, GlbGeom.Solid_UserDefined))

                End If
            Next

            ' Solids are collected first so that the deletes and creations below do not happen
            ' while EMod.Solids is being enumerated.
            For intSol As Integer = lstUD.Count - 1 To 0 Step -1


                Dim c_UD As GlbGeom.Solid_UserDefined = lstUD(intSol)


                Dim cmpComp As GlbBlk.Block = Nothing
                ' Only solids with exactly one component were collected, so the first block found
                ' is the only block.
                For Each Blk As GlbBlk.Block In c_UD.Components.Values

                    'Grab the first component
                    cmpComp = Blk

                    Exit For

                Next

                ' Priority, assembly and part are read before the delete so the replacement cuboid
                ' can be created with the same settings.
                Dim intPrior As Integer = c_UD.getPriority
                Dim strAssembly As String = c_UD.PartPtr.AssemblyPtr.Name
                Dim strPart As String = c_UD.PartPtr.Name

                ' The cuboid reuses c_UD.Name, so the user-defined solid is deleted first.
                ' Boundary conditions on it are not carried over, as the closing message states.
                c_UD.delete_userdef(c_UD.Name)

                Dim cubNew As New GlbGeom.Cuboid


                'The spatial componets of the old, each block component is relative to the origin of its part (not the parent solid_complex)
                Dim dblX As Double = 0
                Dim dblY As Double = 0
                Dim dblZ As Double = 0

                Dim dblX2 As Double = 0
                Dim dblY2 As Double = 0
                Dim dblZ2 As Double = 0

                Dim c_CoordFrame As GlbBlk.CoordFrame = CType(User.getObjectFromList(c_UD.Coord, EMod.CoordFrames), GlbBlk.CoordFrame)
                Dim dir_ As GlbGeom.Direction2DEnum = GlbGeom.Direction2DEnum.ThreeD

                'Uses the relative coordinate frame to translate all of its Cartesian values
                GlbBlk.Block.getSolidValuesFromBlockValuesAndCoordFrame(cmpComp.X1, cmpComp.Y1, cmpComp.Z1, c_CoordFrame, dblX, dblY, dblZ)
                GlbBlk.Block.getSolidValuesFromBlockValuesAndCoordFrame(cmpComp.X2, cmpComp.Y2, cmpComp.Z2, c_CoordFrame, dblX2, dblY2, dblZ2)

                'Checks to see if we need to set the direction
                If c_UD.is2D Then
                    ' Only the three axis values map to a 2D direction. Any other ExtDir leaves
                    ' ThreeD even when is2D is set.
                    Select Case c_UD.ExtDir
                        Case GlbGeom.Solid_Complex.ExtDirEnum.X_Axis
                            dir_ = GlbGeom.Direction2DEnum.TwoDX
                        Case GlbGeom.Solid_Complex.ExtDirEnum.Y_Axis
                            dir_ = GlbGeom.Direction2DEnum.TwoDY
                        Case GlbGeom.Solid_Complex.ExtDirEnum.Z_Axis
                            dir_ = GlbGeom.Direction2DEnum.TwoDZ
                    End Select
                End If


                cubNew.create_cuboid(c_UD.Name, c_UD.Coord, c_UD.mat.Name, "0", dblX, dblX2, dblY, dblY2, dblZ, dblZ2, _
                                         c_UD.Hidden, c_UD.Overwrite, intPrior, _
                                         strAssembly, strPart, User.getColorName(c_UD.Color), c_UD.Include, _
                                         c_UD.is2D, c_UD.ExtDist, dir_)


            Next

            User.decMultiFuncLevel()


            User.PrintCmd("changeudtocuboid()", True)


            User.PrintComment("All UserDefined Solids that only had one block were changed to Cuboids. All BCs lost", False)


        End Sub

        ''' <summary>
        ''' Creates convection regions on the outside of the model touching either external air or internal air.
        ''' </summary>
        ''' <param name="blnX">Direction to create convections in X.</param>
        ''' <param name="blnY">Direction to create convections in Y.</param>
        ''' <param name="blnZ">Direction to create convections in Z.</param>
        ''' <param name="hVal">Value of heat transfer coefficient. Emissivity and ambient temperature will be taken from the material air.</param>
        ''' <remarks>Should be used BEFORE creating groups and BEFORE NODES. Any previously created convection regions will not be overwritten.</remarks>
        Public Sub createexternalconvections(ByVal blnX As Boolean, ByVal blnY As Boolean, ByVal blnZ As Boolean, ByVal hVal As Single)

            ' This must stay balanced with the decMultiFuncLevel before the command echo.
            ' Everything created in between runs at the raised level.
            User.incMultiFuncLevel()

            Dim strSolName As String = ""
            Dim lstRegions As List(Of GlbGeom.Region) = New List(Of GlbGeom.Region)
            lstRegions = GlbMultiSys.getShadowBlocksFromModel(True, False)

            Dim c_TempSol As GlbGeom.Solid_Imported = New GlbGeom.Solid_Imported()
            Dim c_Mat As GlbMat.MaterialE = Nothing

            ' Index 0 is never chosen. The loop stops at the first non-fluid material. The
            ' exception below is raised when no later entry is a non-fluid material.
            If EMod.Materials_Model.Count > 1 Then
                For i As Integer = 1 To EMod.Materials_Model.Count - 1
                    If GlbMat.MaterialE.isMaterialFluid(EMod.Materials_Model(i)) = False Then
                        c_Mat = EMod.Materials_Model(i)
                        Exit For
                    End If
                Next
            End If

            If c_Mat Is Nothing Then
                Throw New Exception("No solid materials exist in the model. Please create geometry with solid materials")
            End If

            ' The numeric suffix keeps the temporary name from colliding with an existing solid.
            strSolName = "Delete_Me_" & GlbDefinition.User.getNextNameIndexDict("Delete_Me_", EMod.Solids_Dict)

            c_TempSol.Create_solid_helper(strSolName, "Global", c_Mat.Name, EMod.CurrentPart.Name, "", _
                                          EMod.CurrentPart.AssemblyPtr.Name, "True", "False", 0, 0, 0, "True", "0", _
                                          "", False)

            Dim intIndex As Integer = 0
            ' Each shadow region becomes one block of the temporary solid, with blocks named 0, 1,
            ' 2 and so on.
            For Each rgn As GlbGeom.Region In lstRegions
                Dim c_Blk As GlbBlk.Block = New GlbBlk.Block()
                c_Blk.create_block(strSolName, CStr(intIndex), CStr(rgn.X1), CStr(rgn.Y1), CStr(rgn.Z1), CStr(rgn.X2), CStr(rgn.Y2), CStr(rgn.Z2), "False", "Global", "", "0", "0", True)
                intIndex += 1
            Next

            ' Priorities are recomputed with the temporary blocks present, before the convections
            ' are created.
            EMod.Block_Priority()

            Dim c_CnvR As BCConvectionRegion.ConvectionRegion = New BCConvectionRegion.ConvectionRegion()
            ' The convection search covers the full key-point extent, from the first to the last
            ' key value on every axis, while the temporary solid still exists.
            c_CnvR.create_convections("Cnv_Ext", CStr(EMod.FirstXkeyVal), CStr(EMod.FirstYkeyVal), CStr(EMod.FirstZkeyVal), _
                                               CStr(EMod.LastXkeyVal), CStr(EMod.LastYkeyVal), CStr(EMod.LastZkeyVal), CStr(blnX), _
                                               CStr(blnY), CStr(blnZ), "0", "", "True", CStr(hVal), "1", "", "0", _
                                               CStr(EMod.ModelVars.Temp), "", "0", "0", EMod.Tolerance, "")

            If strSolName <> "" Then
                Dim delSolid As GlbGeom.Solid = New GlbGeom.Solid()

                User.incMultiFuncLevel()
                ' The temporary solid exists only while the convections are created. Priorities
                ' are recomputed again below so they no longer include its blocks.
                delSolid.delete_solid(strSolName)
                User.decMultiFuncLevel()

                EMod.Block_Priority()
            End If

            User.decMultiFuncLevel()

            ' The command is echoed only after the level has been restored.
            User.PrintCmd("createexternalconvections(" & blnX & ", " & blnY & ", " & blnZ & ", " & hVal & ")", True)
            User.PrintComment("Convection Surfaces have been created for the surfaces touching external air. No previously " & _
                              "created convections were deleted. These surfaces will only be valid while the geometry has not been altered.", False)

        End Sub

        ''' <summary>
        ''' Creates radiations on the outside of the model touching either external air or internal air.
        ''' </summary>
        ''' <param name="blnX">Direction to create radiations in X.</param>
        ''' <param name="blnY">Direction to create radiations in Y.</param>
        ''' <param name="blnZ">Direction to create radiations in Z.</param>
        ''' <param name="emiss_">Value of emissivity.</param>
        ''' <param name="tamb_">Value of ambient temperature.</param>
        ''' <param name="viewf_">Value of view factor.</param>
        ''' <remarks>Should be used BEFORE creating groups and BEFORE NODES. Any previously created radiations will not be overwritten.</remarks>
        Public Sub createexternalradiations(ByVal blnX As Boolean, ByVal blnY As Boolean, ByVal blnZ As Boolean, ByVal emiss_ As Single, ByVal tamb_ As Single, ByVal viewf_ As Single)

            ' This follows the same steps as createexternalconvections, with a radiation boundary
            ' in place of the convection.
            User.incMultiFuncLevel()

            Dim strSolName As String = ""
            Dim lstRegions As List(Of GlbGeom.Region) = New List(Of GlbGeom.Region)
            lstRegions = GlbMultiSys.getShadowBlocksFromModel(True, False)

            Dim c_TempSol As GlbGeom.Solid_Imported = New GlbGeom.Solid_Imported()
            Dim c_Mat As GlbMat.MaterialE = Nothing

            ' The material choice works as in createexternalconvections. Index 0 is skipped, and
            ' if every later entry is a fluid, the exception below is raised.
            If EMod.Materials_Model.Count > 1 Then
                For i As Integer = 1 To EMod.Materials_Model.Count - 1
                    If GlbMat.MaterialE.isMaterialFluid(EMod.Materials_Model(i)) = False Then
                        c_Mat = EMod.Materials_Model(i)
                        Exit For
                    End If
                Next
            End If

            If c_Mat Is Nothing Then
                Throw New Exception("No solid materials exist in the model. Please create geometry with solid materials")
            End If

            strSolName = "Delete_Me_" & GlbDefinition.User.getNextNameIndexDict("Delete_Me_", EMod.Solids_Dict)

            c_TempSol.Create_solid_helper(strSolName, "Global", c_Mat.Name, EMod.CurrentPart.Name, "", _
                                          EMod.CurrentPart.AssemblyPtr.Name, "True", "False", 0, 0, 0, "True", "0", _
                                          "", False)

            Dim intIndex As Integer = 0
            For Each rgn As GlbGeom.Region In lstRegions
                Dim c_Blk As GlbBlk.Block = New GlbBlk.Block()
                c_Blk.create_block(strSolName, CStr(intIndex), CStr(rgn.X1), CStr(rgn.Y1), CStr(rgn.Z1), CStr(rgn.X2), CStr(rgn.Y2), CStr(rgn.Z2), "False", "Global", "", "0", "0", True)
                intIndex += 1
            Next

            EMod.Block_Priority()

            Dim c_Rad As BCRadiation.Radiation = New BCRadiation.Radiation()
            ' The radiations span the full key-point extent while the temporary solid is present.
            c_Rad.create_radiations("Rad_Ext", CStr(EMod.FirstXkeyVal), CStr(EMod.FirstYkeyVal), CStr(EMod.FirstZkeyVal), _
                                               CStr(EMod.LastXkeyVal), CStr(EMod.LastYkeyVal), CStr(EMod.LastZkeyVal), CStr(blnX), _
                                               CStr(blnY), CStr(blnZ), CStr(emiss_), CStr(tamb_), CStr(viewf_), EMod.Tolerance)

            If strSolName <> "" Then
                Dim delSolid As GlbGeom.Solid = New GlbGeom.Solid()

                User.incMultiFuncLevel()
                ' Deleting the temporary solid and recomputing priorities removes its blocks
                ' again.
                delSolid.delete_solid(strSolName)
                User.decMultiFuncLevel()

                EMod.Block_Priority()
            End If

            User.decMultiFuncLevel()

            User.PrintCmd("createexternalradiations(" & blnX & ", " & blnY & ", " & blnZ & ", " & emiss_ & ", " & tamb_ & ", " & viewf_ & ")", True)
            User.PrintComment("Radiation Surfaces have been created for the surfaces touching external air. No previously " & _
                              "created radiations were deleted. These surfaces will only be valid while the geometry has not been altered.", False)

        End Sub

        Public Sub regionfill()

            User.incMultiFuncLevel()

            Dim lstRegions As List(Of GlbGeom.Region) = GlbMultiSys.getOuterShadowBlocksFromModel(True)

            Dim strSolName As String = ""

            ' When there are no regions, no material and no solid are created.
            If lstRegions.Count > 0 Then
                Dim c_Mat As GlbMat.MaterialE

                c_Mat = New GlbMat.MaterialE()
                Dim strMat As String = "Fill_Region_Mat_" & GlbDefinition.User.getNextNameIndex("Fill_Region_Mat_", EMod.Materials_Model)
                ' A new fill material is created on every call that finds regions. The suffix
                ' keeps its name unique.
                c_Mat.create_material(strMat, "0", "0", "1.14", "1000000000", "0", EMod.ModelVars.Temp, "", "0", "[0 1000 1e-9 1e-9 1e-9]", "White", "0.7", False)

                Dim c_TempSol As GlbGeom.Solid_Imported = New GlbGeom.Solid_Imported()
                ' Unlike the temporary solids in the create-external commands, this solid is kept
                ' in the model.
                strSolName = "Fill_Region_" & GlbDefinition.User.getNextNameIndexDict("Fill_Region_", EMod.Solids_Dict)
                c_TempSol.Create_solid_helper(strSolName, "Global", c_Mat.Name, EMod.CurrentPart.Name, "White", _
                                              EMod.CurrentPart.AssemblyPtr.Name, "True", "False", 0, 0, 0, "True", "0", _
                                              "", False)

                Dim intIndex As Integer = 0
                For Each rgn As GlbGeom.Region In lstRegions
                    Dim c_Blk As GlbBlk.Block = New GlbBlk.Block()

                    'Do not create the wonky "0 volume" regions
                    If User.isAtLeastAsBigAsTolerance(rgn.X1, rgn.X2, 0) AndAlso _
                       User.isAtLeastAsBigAsTolerance(rgn.Y1, rgn.Y2, 0) AndAlso _
                       User.isAtLeastAsBigAsTolerance(rgn.Z1, rgn.Z2, 0) Then

                        c_Blk.create_block(strSolName, CStr(intIndex), CStr(rgn.X1), CStr(rgn.Y1), CStr(rgn.Z1), CStr(rgn.X2), CStr(rgn.Y2), CStr(rgn.Z2), "False", "Global", "", "0", "0", True)
                        ' The index advances only for kept regions, so block names stay contiguous
                        ' even when zero-volume regions are skipped.
                        intIndex += 1

                    End If


                Next

            End If

            User.decMultiFuncLevel()

            User.PrintCmd("regionfill()", True)
            If lstRegions.Count = 0 Then
                User.PrintComment("No regions to fill", False)
            Else
                User.PrintComment("Filled " & lstRegions.Count & " regions where there is air touching the outside of the model", False)
            End If

            ' The model is redrawn even when nothing was filled.
            Draw_Model(GlbDrawE.DrawEnum.Geometry_Change, True, GlbDrawE.Draw2DWindow.All, False)

        End Sub

    End Class

End Module
