' Provides model-editing and printing helpers: converting single-block user-defined solids into
' cuboids, creating convection or radiation surfaces on faces exposed to outside air, filling
' outer air regions with a new solid, pasting clipboard text into a grid, and saving view images
' to numbered JPEG files. The model-editing methods read and change the shared model in CMod. They
' wrap their work in User.incMultiFuncLevel and User.decMultiFuncLevel, then log the command with
' User.PrintCmd and a note with User.PrintComment. The external-surface methods work on a
' throwaway solid: they build it from the shadow blocks, create the boundary items over the whole
' model extent, then delete it.
#Region "Imports"

Imports System.IO
Imports Microsoft.VisualBasic

#End Region 'Imports

Partial Module GlbUtility

    Partial Public Class Utility


        ''' <summary>
        ''' Replaces each user-defined solid that has exactly one block with a cuboid of the same
        ''' name, coordinate frame, material, flags, priority, part, colour and 2D settings; the
        ''' logged note warns that all boundary conditions on those solids are lost.
        ''' </summary>
        Public Sub changeudtocuboid()

            ' Candidates are gathered before any deletion, so no solid is deleted while
            ' CMod.Solids is being enumerated.
            Dim list_ud As New List(Of Solid_UserDefined)

            User.incMultiFuncLevel()
            For Each mysolid As Solid In CMod.Solids
                If TypeOf (mysolid) Is Solid_UserDefined Then
                    If mysolid.Components.Count = 1 Then
                        list_ud.Add(DirectCast(mysolid, Solid_UserDefined))
                    End If
                End If
            Next

            ' The gathered solids are processed from last to first.
            For ksolid = list_ud.Count - 1 To 0 Step -1
                Dim myud As Solid_UserDefined = list_ud.Item(ksolid)
                ' The block, priority, assembly name and part name are read before delete_userdef,
                ' so all of them are in hand when the cuboid is created.
                Dim myblock As Block = myud.Components.Item(0)
                Dim mypriority As Integer = myud.getPriority
                Dim assemblyName As String = myud.PartPtr.AssemblyPtr.Name
                Dim partName As String = myud.PartPtr.Name
                ' Deletion comes before create_cuboid, which is given the same name, myud.Name.
                myud.delete_userdef(myud.Name)

                Dim cub As New Cuboid

                Dim x1 As Double = 0
                Dim x2 As Double = 0
                Dim y1 As Double = 0
                Dim y2 As Double = 0
                Dim z1 As Double = 0
                Dim z2 As Double = 0

                ' The frame is looked up by the solid's Coord name; the two calls below pass the
                ' block corners through it and write the cuboid bounds into x1..z2 by reference.
                Dim mycoordframe As CoordFrame = DirectCast(User.getObjectFromList(myud.Coord, CMod.CoordFrames), CoordFrame)
                Dim my2DDir As Direction2DEnum = Direction2DEnum.ThreeD

                myblock.getSolidValuesFromBlockValuesAndCoordFrame(myblock.X1, myblock.Y1, myblock.Z1, mycoordframe, x1, y1, z1)
                myblock.getSolidValuesFromBlockValuesAndCoordFrame(myblock.X2, myblock.Y2, myblock.Z2, mycoordframe, x2, y2, z2)

                ' A 3D solid, or a 2D solid whose ExtDir matches none of the three axes, keeps
                ' Direction2DEnum.ThreeD.
                If myud.is2D Then
                    Select Case myud.ExtDir
                        Case Solid_Complex.ExtDirEnum.X_Axis
                            my2DDir = Direction2DEnum.TwoDX
                        Case Solid_Complex.ExtDirEnum.Y_Axis
                            my2DDir = Direction2DEnum.TwoDY
                        Case Solid_Complex.ExtDirEnum.Z_Axis
                            my2DDir = Direction2DEnum.TwoDZ
                    End Select
                End If
                ' Every value is passed as a string, so numbers and Booleans go through CStr; the
                ' ExtDist is carried over unchanged.
                cub.create_cuboid(myud.Name, myud.Coord, myud.mat.Name, "0", CStr(x1), CStr(x2), CStr(y1), CStr(y2), CStr(z1), CStr(z2), CStr(myud.Hidden), CStr(myud.Overwrite), CStr(mypriority), assemblyName, partName, User.getColorName(myud.Color), CStr(myud.Include), CStr(myud.is2D), CStr(myud.ExtDist), CStr(my2DDir))

            Next ksolid

            User.decMultiFuncLevel()
            User.PrintCmd("changeudtocuboid()", True)
            User.PrintComment("All UserDefined Solids that only had one block were changed to Cuboids. All BCs lost", False)

        End Sub


        ''' <summary>
        ''' Creates one convection region, Cnv_Ext, on the selected axes over the whole model
        ''' extent. It first builds a temporary solid from the shadow blocks so that Block_Priority
        ''' lays out the geometry with them in place. It then deletes that solid and recomputes
        ''' priority.
        ''' </summary>
        Public Sub createexternalconvections(ByVal blnX As Boolean, ByVal blnY As Boolean, ByVal blnZ As Boolean, ByVal hVal As Single)

            User.incMultiFuncLevel()

            Dim currName As String = ""
            Dim myblocklist As New List(Of Region)
            myblocklist = getShadowBlocksFromModel(True)
            Dim s As New Solid_Imported
            Dim mymat As Material = Nothing
            ' The material search starts at index 1, so index 0 is never chosen. For example, with
            ' [M0, fluid F1, solid S2], q=1 finds F1 to be a fluid and q=2 stops at S2. If every
            ' material from index 1 on is a fluid, the last one checked is discarded and mymat
            ' becomes Nothing. With one material or none, the loop never runs.
            If (CMod.Materials_Model.Count > 1) Then
                Dim q As Integer
                mymat = CMod.Materials_Model.Item(1)
                For q = 1 To CMod.Materials_Model.Count - 1
                    mymat = CMod.Materials_Model.Item(q)
                    If Not Material.isMaterialFluid(mymat) Then
                        Exit For
                    End If
                Next
                If Material.isMaterialFluid(mymat) Then
                    mymat = Nothing
                End If
            End If

            ' The multi-function level is decremented before throwing, so this early exit leaves
            ' the level as it was on entry.
            If (mymat Is Nothing) Then
                User.decMultiFuncLevel()
                Throw New Exception("No solid materials exist in the model. Please create geometry with solid materials")
            End If

            ' The numeric suffix comes from User.getNextNameIndexDict over Solids_Dict for the
            ' Delete_Me_ prefix.
            currName = "Delete_Me_" + CStr(User.getNextNameIndexDict("Delete_Me_", CMod.Solids_Dict))

            s.Create_solid_helper(currName, "Global", mymat.Name, CMod.CurrentPart.Name, "", CMod.CurrentPart.AssemblyPtr.Name, "True", "False", CStr(0), CStr(0), CStr(0), "True", "0", "", False)

            Dim k As Integer = 0
            ' Each region becomes one block of the temporary solid, named by its position k: 0, 1,
            ' 2 and so on.
            For Each el As Region In myblocklist
                Dim b1 As New Block
                b1.create_block(currName, CStr(k), CStr(el.X1), CStr(el.Y1), CStr(el.Z1), CStr(el.X2), CStr(el.Y2), CStr(el.Z2), "False", "Global", "", "0", "0")
                k = k + 1
            Next

            ' Priority is recomputed with the temporary blocks present, before the convections are
            ' created against the geometry.
            CMod.Block_Priority()

            Dim cnv As New ConvectionRegion

            ' The bounds run from the first to the last key value on each axis, so the region
            ' spans the whole model; blnX, blnY and blnZ choose the axes, and hVal is the
            ' coefficient.
            cnv.create_convections("Cnv_Ext", CStr(CMod.FirstXkeyVal), CStr(CMod.FirstYkeyVal), CStr(CMod.FirstZkeyVal), CStr(CMod.LastXkeyVal), CStr(CMod.LastYkeyVal), CStr(CMod.LastZkeyVal), CStr(blnX), CStr(blnY), CStr(blnZ), "0", "", "True", CStr(hVal), "1", "", "0", CStr(CMod.ModelVars.Temp), "", "0", "0", CMod.Tolerance, "")

            ' currName was set earlier, so this branch runs. It removes the temporary solid and
            ' recomputes priority without it; the new convections stay.
            If currName <> "" Then
                Dim s1 As New Solid
                User.incMultiFuncLevel()
                s1.delete_solid(currName)
                User.decMultiFuncLevel()
                CMod.Block_Priority()
            End If

            User.decMultiFuncLevel()

            User.PrintCmd("createexternalconvections(" + CStr(blnX) + ", " + CStr(blnY) + ", " + CStr(blnZ) + ", " + CStr(hVal) + ")", True)
            User.PrintComment("Convection Surfaces have been created for the surfaces touching external air. No previously created convections were deleted. These surfaces will only be valid while the geometry has not been altered.", False)

            Return

        End Sub

        ''' <summary>
        ''' Follows createexternalconvections step for step, but creates a Radiation named Rad_Ext
        ''' with the given emissivity, ambient temperature and view factor instead of a convection.
        ''' </summary>
        Public Sub createexternalradiations(ByVal blnX As Boolean, ByVal blnY As Boolean, ByVal blnZ As Boolean, ByVal emiss_ As Single, ByVal tamb_ As Single, ByVal viewf_ As Single)

            User.incMultiFuncLevel()

            Dim currName As String = ""
            Dim myblocklist As New List(Of Region)
            myblocklist = getShadowBlocksFromModel(True)
            Dim s As New Solid_Imported
            Dim mymat As Material = Nothing
            If (CMod.Materials_Model.Count > 1) Then
                Dim q As Integer
                mymat = CMod.Materials_Model.Item(1)
                For q = 1 To CMod.Materials_Model.Count - 1
                    mymat = CMod.Materials_Model.Item(q)
                    If Not Material.isMaterialFluid(mymat) Then
                        Exit For
                    End If
                Next
                If Material.isMaterialFluid(mymat) Then
                    mymat = Nothing
                End If
            End If

            If (mymat Is Nothing) Then
                User.decMultiFuncLevel()
                Throw New Exception("No solid materials exist in the model. Please create geometry with solid materials")
            End If

            currName = "Delete_Me_" + CStr(User.getNextNameIndexDict("Delete_Me_", CMod.Solids_Dict))

            s.Create_solid_helper(currName, "Global", mymat.Name, CMod.CurrentPart.Name, "", CMod.CurrentPart.AssemblyPtr.Name, "True", "False", CStr(0), CStr(0), CStr(0), "True", "0", "", False)

            Dim k As Integer = 0
            For Each el As Region In myblocklist
                Dim b1 As New Block
                b1.create_block(currName, CStr(k), CStr(el.X1), CStr(el.Y1), CStr(el.Z1), CStr(el.X2), CStr(el.Y2), CStr(el.Z2), "False", "Global", "", "0", "0")
                k = k + 1
            Next

            CMod.Block_Priority()

            Dim rad As New Radiation

            rad.create_radiations("Rad_Ext", CStr(CMod.FirstXkeyVal), CStr(CMod.FirstYkeyVal), CStr(CMod.FirstZkeyVal), CStr(CMod.LastXkeyVal), CStr(CMod.LastYkeyVal), CStr(CMod.LastZkeyVal), CStr(blnX), CStr(blnY), CStr(blnZ), CStr(emiss_), CStr(tamb_), CStr(viewf_), CMod.Tolerance)

            If currName <> "" Then
                Dim s1 As New Solid
                User.incMultiFuncLevel()
                s1.delete_solid(currName)
                User.decMultiFuncLevel()
                CMod.Block_Priority()
            End If

            User.decMultiFuncLevel()

            User.PrintCmd("createexternalradiations(" + CStr(blnX) + ", " + CStr(blnY) + ", " + CStr(blnZ) + ", " + CStr(emiss_) + ", " + CStr(tamb_) + ", " + CStr(viewf_) + ")", True)
            User.PrintComment("Radiation Surfaces have been created for the surfaces touching external air. No previously created radiations were deleted. These surfaces will only be valid while the geometry has not been altered.", False)

            Return

        End Sub

        ''' <summary>
        ''' Fills the outer air regions with a new solid, Fill_Region_N, made of a newly created
        ''' material, Fill_Region_Mat_N. Unlike the external-surface methods, this solid is kept,
        ''' and the views are redrawn.
        ''' </summary>
        Public Sub regionfill()

            User.incMultiFuncLevel()

            Dim blocklist As List(Of Region) = getOuterShadowBlocksFromModel(True)
            Dim currName As String = ""
            ' With no outer shadow blocks, no material or solid is created; only the log entries
            ' and the redraw happen.
            If blocklist.Count > 0 Then
                Dim m As New Material
                ' The material name index comes from User.getNextNameIndex over Materials_Model,
                ' while the solid name below uses the dictionary variant over Solids_Dict.
                Dim materialName As String = "Fill_Region_Mat_" + CStr(User.getNextNameIndex("Fill_Region_Mat_", CMod.Materials_Model))
                m.create_material(materialName, "0", "0", "1.14", "1000000000", "0", CStr(CMod.ModelVars.Temp), "", "0", "[0 1000 1e-9 1e-9 1e-9]", "White", "0.7", False)

                Dim s As New Solid_Imported
                currName = "Fill_Region_" + CStr(User.getNextNameIndexDict("Fill_Region_", CMod.Solids_Dict))
                s.Create_solid_helper(currName, "Global", m.Name, CMod.CurrentPart.Name, "White", CMod.CurrentPart.AssemblyPtr.Name, "True", "False", CStr(0), CStr(0), CStr(0), "True", "0", "", False)

                Dim k As Integer = 0
                For Each el As Region In blocklist
                    Dim b As New Block
                    ' A region is skipped unless its extent on all three axes passes
                    ' User.isAtLeastAsBigAsTolerance.
                    If Not User.isAtLeastAsBigAsTolerance(el.X1, el.X2, 0) Then
                        Continue For
                    End If
                    If Not User.isAtLeastAsBigAsTolerance(el.Y1, el.Y2, 0) Then
                        Continue For
                    End If
                    If Not User.isAtLeastAsBigAsTolerance(el.Z1, el.Z2, 0) Then
                        Continue For
                    End If
                    b.create_block(currName, CStr(k), CStr(el.X1), CStr(el.Y1), CStr(el.Z1), CStr(el.X2), CStr(el.Y2), CStr(el.Z2), "False", "Global", "", "0", "0")
                    ' k grows only when a block is created, so block names stay consecutive even
                    ' when regions are skipped.
                    k = k + 1
                Next
            End If


            User.decMultiFuncLevel()

            User.PrintCmd("regionfill()", True)
            If blocklist.Count = 0 Then
                User.PrintComment("No regions to fill", False)
            Else
                User.PrintComment("Filled " + CStr(blocklist.Count) + " regions where there is air touching the outside of the model", False)
            End If

            ' Draw_Model is called after the log entries with Geometry_Change, for all 2D windows.
            Draw_Model(GlbDraw.DrawEnum.Geometry_Change, True, GlbDraw.Draw2DWindow.All, False)

        End Sub

        ''' <summary>
        ''' Pastes tab-separated clipboard text into dgv. Each line goes into a row and each tab
        ''' field into a column, starting at the first selected cell, or at (0,0) if no cell is
        ''' selected.
        ''' </summary>
        Public Sub pastefromclipboardtodatagridview(dgv As DataGridView)

            Dim newline() As Char = New Char() {ControlChars.Cr, ControlChars.Lf}
            Dim tab() As Char = New Char() {ControlChars.Tab}
            Dim row As Integer
            Dim col As Integer
            row = 0
            col = 0

            'Sets variables from the Clipboard
            Dim x As IDataObject = Clipboard.GetDataObject()
            Dim currentClipText As String = CStr(x.GetData(DataFormats.Text))

            ' CStr of a missing text format gives Nothing, so a clipboard without text is reported
            ' as empty.
            If currentClipText Is Nothing Then
                Throw New Exception("Clipboard is empty. Please copy something first.")
            End If

            ' Splitting on both CR and LF with RemoveEmptyEntries stops CRLF pairs from making
            ' blank records, but it also drops blank lines in the copied text.
            Dim linesplit() As String = currentClipText.Split(newline, StringSplitOptions.RemoveEmptyEntries) 'splits the text into "lines" (records)
            Dim rw As Integer

            'gets the "starting cell" at the upper left
            If dgv.SelectedCells.Count > 0 Then
                row = dgv.SelectedCells(0).RowIndex
                col = dgv.SelectedCells(0).ColumnIndex
            End If

            'add rows if necessary
            If (dgv.Rows.Count < row + linesplit.Length) Then
                ' Adds just enough rows to hold every line. For example, starting at row 3 with 4
                ' lines and 5 existing rows, 3+4-5 = 2 rows are added.
                dgv.Rows.Add(row + linesplit.Length - dgv.Rows.Count)
            End If

            For rw = 0 To linesplit.Length - 1 'now split the records into columns (matching the # of columns as would a real datgridview

                Dim colsplit() As String = linesplit(rw).Split(tab)
                Dim j As Integer = 0
                Dim i As Integer = 0

                ' j walks grid columns and i walks clipboard fields; a hidden column advances j
                ' without using a field. For example, with col=1 and column 2 hidden, "a<TAB>b"
                ' puts a in column 1 and b in column 3. Fields past the last column are dropped.
                Do While i < colsplit.Length AndAlso j + col < dgv.Columns.Count
                    If dgv.ColumnCount - 1 >= col + j AndAlso dgv.Columns(col + j).Visible Then
                        dgv.Rows(row + rw).Cells(col + j).Value = colsplit(i)
                        i = i + 1
                    End If
                    j = j + 1
                Loop
            Next
        End Sub

        ''' <summary>
        ''' Saves the xy view's background image as a JPEG named after the model file with an _xy_
        ''' suffix and the first unused number.
        ''' </summary>
        Public Sub printxy(ByVal fileName As String)

            Dim i As Integer
            Dim fileName2 As String = CMod.FilePathAndName + "_xy_"
            i = 1 ' starts with number 1

            ' Counting up from 1 finds the first free name. For example, if _xy_1.jpg and
            ' _xy_2.jpg exist, the image goes to _xy_3.jpg.
            Do While (File.Exists(fileName2 + CStr(i) + ".jpg"))
                i = i + 1
            Loop
            'set the file name
            GlbFormDeclaration.frmDraw3d_xy.PicBox.BackgroundImage.Save(fileName2 + CStr(i) + ".jpg", System.Drawing.Imaging.ImageFormat.Jpeg)

        End Sub


        ''' <summary>
        ''' Same numbering and save as printxy, for the xz view with an _xz_ suffix.
        ''' </summary>
        Public Sub printxz()

            Dim i As Integer
            Dim fileName2 As String = CMod.FilePathAndName + "_xz_"
            i = 1 ' starts with number 1

            Do While (File.Exists(fileName2 + CStr(i) + ".jpg"))
                i = i + 1
            Loop
            'set the file name
            GlbFormDeclaration.frmDraw3d_xz.PicBox.BackgroundImage.Save(fileName2 + CStr(i) + ".jpg", System.Drawing.Imaging.ImageFormat.Jpeg)

        End Sub

        ''' <summary>
        ''' Same numbering and save as printxy, for the yz view with a _yz_ suffix.
        ''' </summary>
        Public Sub printyz()

            Dim i As Integer
            Dim fileName2 As String = CMod.FilePathAndName + "_yz_"
            i = 1 ' starts with number 1

            Do While (File.Exists(fileName2 + CStr(i) + ".jpg"))
                i = i + 1
            Loop
            'set the file name
            GlbFormDeclaration.frmDraw3d_yz.PicBox.BackgroundImage.Save(fileName2 + CStr(i) + ".jpg", System.Drawing.Imaging.ImageFormat.Jpeg)

        End Sub

        Public Sub print3d()

            Dim i As Integer
            Dim fileName2 As String = CMod.FilePathAndName + "_3d_"
            i = 1 ' starts with number 1

            ' Finds the first free number for a _3d_ file name, using the same scheme as the other
            ' print methods.
            Do While (File.Exists(fileName2 + CStr(i) + ".jpg"))
                i = i + 1
            Loop


        End Sub

    End Class 'Utility

End Module 'GlbUtility
