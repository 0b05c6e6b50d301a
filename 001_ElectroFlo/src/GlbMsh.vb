' Builds a rectilinear 3D grid from the key coordinates on each axis and derives per-cell solid
' flags and conductivities from the model's blocks. Create_Mesh and Modify_Mesh work on
' GlbModelE.EMod.MeshProperties, not necessarily on the instance they are called on, so
' Create_AllMesh points EMod at each model in turn. Each sets per-key spacing, grading and mesh
' type through an init routine, then calls mesh, which turns every interval between neighbouring
' keys into cell widths via MeshKey, MeshKey2 or MeshKey3. The FirstMeshEltIndex that mesh writes
' on keys maps key intervals to cell ranges for CalcPID, CalcDcMT123 (which also reads pid, so it
' must follow CalcPID) and SuperElement.
Partial Friend Module GlbMsh
    ''' <summary>
    ''' MeshIni is 1 only while Create_Mesh runs mesh, which makes mesh reset every key's Rfl to 1;
    ''' Modified_Mesh is cleared to 0 after each Create_Mesh or Modify_Mesh.
    ''' </summary>
    Public MeshIni, Mesh_Pln_Pick, Modified_Mesh, Mesh_First As Short

    <Serializable()> _
    Public Class Mesh
        ''' <summary>
        ''' mesh treats consecutive entries as interval ends and first-to-last as the axis extent,
        ''' so each list is used in ascending XK order; a single key gives its axis zero cells, and
        ''' an empty list makes mesh return early.
        ''' </summary>
        Public KeyPntsX As New List(Of GlbKey.Key)
        Public KeyPntsY As New List(Of GlbKey.Key)
        Public KeyPntsZ As New List(Of GlbKey.Key)
        Public Xmin, Xmax, ymin, ymax, zmin, zmax As Double
        Public nmxmsh As Short
        Public MeshVersion As Byte                 ' Mesh Version 1 --> groups blocks by material
        ' Mesh Version 2 --> no grouping based on material
        Public Dxmx, Dxlo, Dxhi, Grade, DxFluid As Double
        ''' <summary>
        ''' mesh sets the min indices to 1, and the max indices hold the cell count per axis, so
        ''' cells are numbered 1 to imax and faces 0 to imax.
        ''' </summary>
        Public jmin, imin, kmin, jmax, imax, kmax As Short
        ''' <summary>
        ''' Running cell totals per axis while mesh runs; afterwards each equals the matching max
        ''' index.
        ''' </summary>
        Public np2, np1, np3 As Integer
        ''' <summary>
        ''' Cell widths, stored from index 1 to the cell count; mesh does not write index 0.
        ''' </summary>
        Public DXM1(), DXM2(), DXM3() As Double
        ''' <summary>
        ''' Face coordinates (x1fm(0) is the first key and x1fm(n) the upper face of cell n) and
        ''' cell centres, all sized together with DXM1-3 by array_size_mesh.
        ''' </summary>
        Public x1fm(), x2fm(), x3fm(), x1pm(), x2pm(), x3pm() As Double
        Public X2FMIN, X1FMIN, X3FMIN As Double
        Public Vol(,,) As Double
        ''' <summary>
        ''' CalcPID sizes pid to (imax, jmax, kmax): 0 marks a solid cell and 1 a fluid or uncovered
        ''' cell, indexed from 1 like DXM1-3.
        ''' </summary>
        Public pid(,,), MID_CV(,,), CVShow(,,) As Short
        Public SR_CV(,,) As Integer
        Public dct1(,,), dct2(,,), dct3(,,) As Double
        ''' <summary>
        ''' Per-cell conductivities along x, y and z, filled by CalcDcMT123 and indexed like pid.
        ''' </summary>
        Public DcMT1(,,), DcMT2(,,), DcMT3(,,) As Double
        ''' <summary>
        ''' mesh does nothing until mesh_init or mesh_init_non_local_modified has set this to True.
        ''' </summary>
        Private MeshCreated_ As Boolean
        Public Property MeshCreated() As Boolean
            Set(ByVal value As Boolean)
                MeshCreated_ = value
            End Set
            Get
                Return MeshCreated_
            End Get
        End Property
        ''' <summary>
        ''' EMod must point at the model being meshed because Create_Mesh works on
        ''' EMod.MeshProperties, and the previous EMod is restored after the loop. Each Create_Mesh
        ''' call logs its own command line before this method logs the summary command.
        ''' </summary>
        Public Sub Create_AllMesh(ByVal Dxlo_ As Double, ByVal Dxhi_ As Double, ByVal Dxmx_ As Double, ByVal Grade_ As Double)
            ' Create Mesh for All Models
            Dim EModtemp As GlbModelE.EModel
            EModtemp = GlbModelE.EMod
            Dim i As Integer
            For i = 0 To GlbModelE.GlbModels.Count - 1
                ' Block Priority is Important in Mesh Creation (== Highest to Lowest)
                GlbModelE.GlbModels(i).Block_Priority()
                GlbModelE.EMod = GlbModelE.GlbModels(i)
                ' Create the Mesh
                GlbModelE.GlbModels(i).MeshProperties.Create_Mesh(Dxlo_, Dxhi_, Dxmx_, Grade_)
            Next
            GlbModelE.EMod = EModtemp
            ' ----------------------------------
            ' USER COMMAND LINE
            GlbDefinition.User.PrintCmd("subm.Create_AllMesh(" & Dxlo_ & ", " & Dxhi_ & ", " & Dxmx_ & ", " & Grade_ & ")", True)
            ' Comments
            GlbDefinition.User.PrintComment("Mesh Created Successfully", False)
            ' ----------------------------------
        End Sub
        ''' <summary>
        ''' Sets the spacing parameters on the active model's mesh, reinitialises every key with
        ''' mesh_init, meshes, enables the mesh check box and redraws the model.
        ''' </summary>
        Public Sub Create_Mesh(ByVal Dxlo_ As Double, ByVal Dxhi_ As Double, ByVal Dxmx_ As Double, ByVal Grade_ As Double, Optional ByVal Resolution As Byte = 0)
            With GlbModelE.EMod.MeshProperties
                .Dxlo = Dxlo_
                .Dxhi = Dxhi_
                .Dxmx = Dxmx_
                .Grade = Grade_
                ' A Dxlo or Dxhi of 0 discards all four passed values and switches to MeshVersion
                ' 1 with defaults taken from the largest key extent. Resolution 1 divides that
                ' extent by 100, resolution 2 by 25 and any other value by 50, with Dxhi equal to
                ' Dxlo, Dxmx three times that and Grade 1.25. Example: extents 10, 20 and 5 at
                ' resolution 0 give Dxlo 0.4 and Dxmx 1.2. When neither value is 0, MeshVersion
                ' keeps its previous value.
                If .Dxlo = 0.0# OrElse .Dxhi = 0.0# Then
                    .MeshVersion = 1
                    Dim dimmax As Single = .KeyPntsX.Item(.KeyPntsX.Count - 1).XK - .KeyPntsX.Item(0).XK
                    If (dimmax < Math.Max( _
                             .KeyPntsY.Item(.KeyPntsY.Count - 1).XK - .KeyPntsY.Item(0).XK, _
                             .KeyPntsZ.Item(.KeyPntsZ.Count - 1).XK - .KeyPntsZ.Item(0).XK)) Then
                        dimmax = Math.Max( _
                             .KeyPntsY.Item(.KeyPntsY.Count - 1).XK - .KeyPntsY.Item(0).XK, _
                             .KeyPntsZ.Item(.KeyPntsZ.Count - 1).XK - .KeyPntsZ.Item(0).XK)
                    End If
                    If Resolution = 1 Then
                        .Dxlo = dimmax / 100
                        .Dxhi = .Dxlo
                        .Dxmx = 3 * .Dxlo
                        .Grade = 1.25
                    ElseIf Resolution = 2 Then
                        .Dxlo = dimmax / 25
                        .Dxhi = .Dxlo
                        .Dxmx = 3 * .Dxlo
                        .Grade = 1.25
                    Else
                        ' Only this default branch sets DxFluid.
                        .Dxlo = dimmax / 50
                        .Dxhi = .Dxlo
                        .DxFluid = .Dxlo
                        .Dxmx = 3 * .Dxlo
                        .Grade = 1.25
                    End If
                End If
                ' While MeshIni is 1, mesh resets Rfl to 1 on every key; it is cleared right
                ' afterwards so that later meshing, such as from Modify_Mesh, keeps each key's own
                ' Rfl.
                GlbMsh.MeshIni = 1

                ' Initialize the Mesh
                .mesh_init()
                ' Mesh it!
                .mesh()

                GlbMsh.MeshIni = 0
                ' Turn ON the check box

                MDI3D.MeshCheckBox.Enabled = True
                ' Draw Stuff
                GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.Non_Geom_Obj_Change, True, GlbDrawE.Draw2DWindow.All, False)
                ' ----------------------------------
                Modified_Mesh = 0
            End With
            ' USER COMMAND LINE
            GlbDefinition.User.PrintCmd("subm.Create_Mesh(" & Dxlo_ & ", " & Dxhi_ & ", " & Dxmx_ & ", " & Grade_ & ", " & Resolution & ")", True)
            ' The element count printed here comes from GlbDefinition.User.numMeshElts, not from
            ' np1 to np3.
            GlbDefinition.User.PrintComment("Mesh Created Successfully - " & GlbDefinition.User.numMeshElts.ToString("n0") & " elements", False)
            ' ----------------------------------
        End Sub
        ''' <summary>
        ''' Unlike Create_Mesh, defaults derive from the X extent only, MeshVersion and DxFluid are
        ''' left unchanged, MeshIni is not raised, and keys flagged Modified keep their own spacing,
        ''' grading and type. Example: X keys spanning 0 to 10 with Dxlo 0 and resolution 0 give
        ''' Dxlo 0.2, Dxmx 0.6 and Grade 1.25.
        ''' </summary>
        Public Sub Modify_Mesh(ByVal Dxlo_ As Double, ByVal Dxhi_ As Double, ByVal Dxmx_ As Double, ByVal Grade_ As Double, Optional ByVal Resolution As Byte = 0)
            With GlbModelE.EMod.MeshProperties
                .Dxlo = Dxlo_
                .Dxhi = Dxhi_
                .Dxmx = Dxmx_
                .Grade = Grade_
                If .Dxlo = 0.0# OrElse .Dxhi = 0.0# Then
                    If Resolution = 1 Then
                        .Dxlo = (.KeyPntsX.Item(.KeyPntsX.Count - 1).XK - .KeyPntsX.Item(0).XK) / 100.0#
                        .Dxhi = .Dxlo
                        .Dxmx = 3 * .Dxlo
                        .Grade = 1.25
                    ElseIf Resolution = 2 Then
                        .Dxlo = (.KeyPntsX.Item(.KeyPntsX.Count - 1).XK - .KeyPntsX.Item(0).XK) / 25.0#
                        .Dxhi = .Dxlo
                        .Dxmx = 3 * .Dxlo
                        .Grade = 1.25
                    Else
                        .Dxlo = (.KeyPntsX.Item(.KeyPntsX.Count - 1).XK - .KeyPntsX.Item(0).XK) / 50.0#
                        .Dxhi = .Dxlo
                        .Dxmx = 3 * .Dxlo
                        .Grade = 1.25
                    End If
                End If

                ' Initialize the Mesh
                .mesh_init_non_local_modified()
                ' Mesh it!
                .mesh()
                ' Turn ON the check box

                MDI3D.MeshCheckBox.Enabled = True
                ' Draw Stuff
                GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.Non_Geom_Obj_Change, True, GlbDrawE.Draw2DWindow.All, False)
                ' ----------------------------------
                Modified_Mesh = 0
            End With
            ' USER COMMAND LINE
            GlbDefinition.User.PrintCmd("subm.Modify_Mesh(" & Dxlo_ & ", " & Dxhi_ & ", " & Dxmx_ & ", " & Grade_ & ", " & Resolution & ")", True)
            GlbDefinition.User.PrintComment("Mesh Created Successfully - " & GlbDefinition.User.numMeshElts.ToString("n0") & " elements", False)
            ' ----------------------------------
        End Sub
        ''' <summary>
        ''' For each axis, walks consecutive key pairs and fills the scratch buffer dxmsh with the
        ''' interval's widths: type 1 through MeshKey, type 2 through MeshKey2 and type 3 through
        ''' MeshKey3. It copies those widths into DXM1-3 after the cells already placed and records
        ''' on the left key where its cells start. Finally it sets the max indices and builds face
        ''' and centre coordinates.
        ''' </summary>
        Public Sub mesh()
            Dim iStart As Short
            Dim iEnd, iCount, iElt As Object
            Dim jStart, jEnd, jCount, jElt As Object
            Dim kStart, kEnd, kCount, kElt As Object
            Dim nelt As Integer
            Dim ierr As Short
            Dim x2, x1 As GlbKey.Key

            ' array_size_mesh must run before any cell is written so DXM1-3 and the coordinate
            ' arrays exist at the size held in nmxmsh.
            If MeshCreated = False Then Exit Sub
            If KeyPntsX.Count = 0 Then Exit Sub
            If KeyPntsY.Count = 0 Then Exit Sub
            If KeyPntsZ.Count = 0 Then Exit Sub
            array_size_mesh(ierr)
            If ierr = 1 Then Exit Sub
            imin = 1
            jmin = 1
            kmin = 1
            iStart = imin
            np1 = 0
            ' CREATE THE MESH FOR THE X1 DIRECTION (i)
            For n As Integer = 0 To KeyPntsX.Count - 2
                x1 = KeyPntsX(n)
                x2 = KeyPntsX(n + 1)
                ' FirstMeshEltIndex is the number of X cells before this interval, so the
                ' interval's cells are DXM1 entries FirstMeshEltIndex+1 to FirstMeshEltIndex+nelt.
                x1.FirstMeshEltIndex = np1
                ' The last two MeshKey arguments limit the end cells: for an inner interval they
                ' are the lengths of the neighbouring intervals on each side, and at the first or
                ' last interval the key's own Dxr or Dxl is passed instead.
                If x1.MshTp = 1 Then
                    ' MESH IS USING DXL
                    If n = 0 Then
                        If KeyPntsX.Count = 2 Then
                            ' With only two keys neither neighbour exists, so both limits are the
                            ' keys' own spacings.
                            MeshKey(x1.XK, x2.XK, x1.Dxr, x2.Dxl, x1.Grdr, x2.Grdl, x1.Dxmx, dxmsh, nelt, x1.Dxr, x2.Dxl)
                        Else
                            MeshKey(x1.XK, x2.XK, x1.Dxr, x2.Dxl, x1.Grdr, x2.Grdl, x1.Dxmx, dxmsh, nelt, x1.Dxr, KeyPntsX.Item(n + 2).XK - x2.XK)
                        End If
                    ElseIf n = KeyPntsX.Count - 2 Then
                        MeshKey(x1.XK, x2.XK, x1.Dxr, x2.Dxl, x1.Grdr, x2.Grdl, x1.Dxmx, dxmsh, nelt, x1.XK - KeyPntsX.Item(n - 1).XK, x2.Dxl)
                    Else
                        MeshKey(x1.XK, x2.XK, x1.Dxr, x2.Dxl, x1.Grdr, x2.Grdl, x1.Dxmx, dxmsh, nelt, x1.XK - KeyPntsX.Item(n - 1).XK, KeyPntsX.Item(n + 2).XK - x2.XK)
                    End If
                    ' MeshKey's cell count is written back to the key, so Ncv follows the latest
                    ' mesh for type-1 keys.
                    x1.Ncv = nelt
                ElseIf x1.MshTp = 2 Then
                    ' CREATE EVEN MESH (Map According to 1-1-1-1-1-1)
                    If nmsn < x1.Ncv Then
                        ' When the tracked capacity nmsn is below the requested count, dxmsh grows
                        ' to 1.25 times that count and keeps its existing widths.
                        nmsn = CShort(1.25 * x1.Ncv)
                        ReDim Preserve dxmsh(CInt(nmsn))
                    End If
                    ' Forces at least one cell and a positive Rfl, because MeshKey2 and MeshKey3
                    ' take a root of Rfl.
                    If x1.Ncv < 1 Then x1.Ncv = 1
                    If x1.Rfl <= 0.0# Then x1.Rfl = 1.0#         ' rfl must be greater than 0 in this case
                    MeshKey2(x1.XK, x2.XK, x1.Ncv, x1.Rfl, dxmsh)
                    nelt = x1.Ncv
                ElseIf x1.MshTp = 3 Then
                    ' CREATE SINUSOIDAL MESH (Map According to 1-2-4-2-1)
                    If nmsn < x1.Ncv Then
                        nmsn = CShort(1.25 * x1.Ncv)
                        ReDim Preserve dxmsh(CInt(nmsn))
                    End If
                    If x1.Ncv < 1 Then x1.Ncv = 1
                    If x1.Rfl <= 0.0# Then x1.Rfl = 1.0#         ' rfl must be greater than 0 in this case
                    MeshKey3(x1.XK, x2.XK, x1.Ncv, x1.Rfl, dxmsh)
                    nelt = x1.Ncv
                Else
                    ' First Default Setting
                    x1.setMeshDefaults()
                    ' On the X axis, keys of any type other than 1 to 3 take their defaults and
                    ' use the resulting Ncv. On Y and Z, any type other than 1 or 2 goes to
                    ' MeshKey3.
                    nelt = x1.Ncv
                End If
                If MeshIni = 1 Then
                    ' Save Initial Mesh Settings
                    x1.Ncv = nelt
                    x1.Rfl = 1.0#
                End If
                iEnd = iStart + nelt
                iCount = 0
                ' The copy loop below reads nelt+1 entries of dxmsh, one more than the interval's
                ' cells, so capacity is checked against that count.
                If iEnd - iStart + 1 > nmsn Then
                    nmsn = CShort(1.5 * iEnd)
                    ReDim Preserve dxmsh(CInt(nmsn))
                End If
                ' When the end index runs past DXM1, nmxmsh becomes 1.5 times the end index and
                ' array_size_mesh grows all nine coordinate arrays together, keeping their values.
                If iEnd > UBound(DXM1) Then
                    nmxmsh = CShort(1.5 * iEnd)
                    array_size_mesh(ierr)
                    If ierr <> 0 Then
                        MsgBox("Error Occurred While Redimensioning Arrays. Action Aborted!")
                        Exit Sub
                    Else
                        nxdmsh = 1
                    End If
                End If
                ' Example: with iStart 1 and nelt 5, entries 1 to 6 are written. The next interval
                ' starts at 6 and overwrites that extra sixth entry with its own first width, so
                ' each interval's cells end up at positions np1+1 to np1+nelt.
                For iElt = iStart To iEnd
                    iCount = iCount + 1
                    DXM1(iElt) = dxmsh(iCount)
                Next
                iStart = CShort(iEnd)
                np1 = np1 + nelt
            Next
            ' Store Last Key X point for... (To Determine Last Element)
            ' Ex: SR_CV(F3.imax - 1, F3.jmin, F3.kmin)   (Refers to last CV in X1 dir.)
            With KeyPntsX.Item(KeyPntsX.Count - 1)
                .FirstMeshEltIndex = np1
                .Ncv = 0
            End With
            ' CShort throws an OverflowException once an axis exceeds 32767 cells.
            imax = CShort(np1)
            ' ----------------------------------------------------------------------------------------------------
            ' CREATE THE MESH FOR THE X2 DIRECTION (j)
            jStart = jmin
            np2 = 0
            ' The Y and Z passes repeat the X pass with their own keys, counters and arrays.
            For n As Integer = 0 To KeyPntsY.Count - 2
                x1 = KeyPntsY(n)
                x2 = KeyPntsY(n + 1)
                x1.FirstMeshEltIndex = np2
                If x1.MshTp = 1 Then
                    ' MESH IS USING DXL
                    If n = 0 Then
                        If KeyPntsY.Count = 2 Then
                            MeshKey(x1.XK, x2.XK, x1.Dxr, x2.Dxl, x1.Grdr, x2.Grdl, x1.Dxmx, dxmsh, nelt, x1.Dxr, x2.Dxl)
                        Else
                            MeshKey(x1.XK, x2.XK, x1.Dxr, x2.Dxl, x1.Grdr, x2.Grdl, x1.Dxmx, dxmsh, nelt, x1.Dxr, KeyPntsY.Item(n + 2).XK - x2.XK)
                        End If
                    ElseIf n = KeyPntsY.Count - 2 Then
                        MeshKey(x1.XK, x2.XK, x1.Dxr, x2.Dxl, x1.Grdr, x2.Grdl, x1.Dxmx, dxmsh, nelt, x1.XK - KeyPntsY.Item(n - 1).XK, x2.Dxl)
                    Else
                        MeshKey(x1.XK, x2.XK, x1.Dxr, x2.Dxl, x1.Grdr, x2.Grdl, x1.Dxmx, dxmsh, nelt, x1.XK - KeyPntsY.Item(n - 1).XK, KeyPntsY.Item(n + 2).XK - x2.XK)
                    End If
                    x1.Ncv = nelt
                ElseIf x1.MshTp = 2 Then
                    ' CREATE EVEN MESH (Map According to 1-1-1-1-1-1)
                    If nmsn < x1.Ncv Then
                        nmsn = CShort(1.25 * x1.Ncv)
                        ReDim Preserve dxmsh(CInt(nmsn))
                    End If
                    If x1.Ncv < 1 Then x1.Ncv = 1
                    If x1.Rfl <= 0.0# Then x1.Rfl = 1.0#         ' rfl must be greater than 0 in this case
                    MeshKey2(x1.XK, x2.XK, x1.Ncv, x1.Rfl, dxmsh)
                    nelt = x1.Ncv
                Else
                    ' CREATE SINUSOIDAL MESH (Map According to 1-2-4-2-1)
                    If nmsn < x1.Ncv Then
                        nmsn = CShort(1.25 * x1.Ncv)
                        ReDim Preserve dxmsh(CInt(nmsn))
                    End If
                    If x1.Ncv < 1 Then x1.Ncv = 1
                    If x1.Rfl <= 0.0# Then x1.Rfl = 1.0#         ' rfl must be greater than 0 in this case
                    MeshKey3(x1.XK, x2.XK, x1.Ncv, x1.Rfl, dxmsh)
                    nelt = x1.Ncv
                End If
                If MeshIni = 1 Then
                    ' Save Initial Mesh Settings
                    x1.Ncv = nelt
                    x1.Rfl = 1.0#
                End If
                jEnd = jStart + nelt
                jCount = 0
                If jEnd - jStart + 1 > nmsn Then
                    nmsn = CShort(1.5 * jEnd)
                    ReDim Preserve dxmsh(CInt(nmsn))
                End If
                If jEnd > UBound(DXM2) Then
                    nmxmsh = CShort(1.5 * jEnd)
                    array_size_mesh(ierr)
                    If ierr <> 0 Then
                        MsgBox("Error Occurred While Redimensioning Arrays. Action Aborted!")
                        Exit Sub
                    Else
                        nxdmsh = 1
                    End If
                End If
                For jElt = jStart To jEnd
                    jCount = jCount + 1
                    DXM2(jElt) = dxmsh(jCount)
                Next
                jStart = jEnd
                np2 = np2 + nelt
            Next
            With KeyPntsY.Item(KeyPntsY.Count - 1)
                .FirstMeshEltIndex = np2
                .Ncv = 0
            End With
            jmax = CShort(np2)
            ' ----------------------------------------------------------------------------------------------
            ' CREATE THE MESH FOR THE X3 DIRECTION (K)
            kStart = kmin
            np3 = 0
            For n As Integer = 0 To KeyPntsZ.Count - 2
                x1 = KeyPntsZ(n)
                x2 = KeyPntsZ(n + 1)
                x1.FirstMeshEltIndex = np3
                If x1.MshTp = 1 Then
                    ' MESH IS USING DXL
                    If n = 0 Then
                        If KeyPntsZ.Count = 2 Then
                            MeshKey(x1.XK, x2.XK, x1.Dxr, x2.Dxl, x1.Grdr, x2.Grdl, x1.Dxmx, dxmsh, nelt, x1.Dxr, x2.Dxl)
                        Else
                            MeshKey(x1.XK, x2.XK, x1.Dxr, x2.Dxl, x1.Grdr, x2.Grdl, x1.Dxmx, dxmsh, nelt, x1.Dxr, KeyPntsZ.Item(n + 2).XK - x2.XK)
                        End If
                    ElseIf n = KeyPntsZ.Count - 2 Then
                        MeshKey(x1.XK, x2.XK, x1.Dxr, x2.Dxl, x1.Grdr, x2.Grdl, x1.Dxmx, dxmsh, nelt, x1.XK - KeyPntsZ.Item(n - 1).XK, x2.Dxl)
                    Else
                        MeshKey(x1.XK, x2.XK, x1.Dxr, x2.Dxl, x1.Grdr, x2.Grdl, x1.Dxmx, dxmsh, nelt, x1.XK - KeyPntsZ.Item(n - 1).XK, KeyPntsZ.Item(n + 2).XK - x2.XK)
                    End If
                    x1.Ncv = nelt
                ElseIf x1.MshTp = 2 Then
                    ' CREATE EVEN MESH (Map According to 1-1-1-1-1-1)
                    If nmsn < x1.Ncv Then
                        nmsn = CShort(1.25 * x1.Ncv)
                        ReDim Preserve dxmsh(CInt(nmsn))
                    End If
                    If x1.Ncv < 1 Then x1.Ncv = 1
                    If x1.Rfl <= 0.0# Then x1.Rfl = 1.0#         ' rfl must be greater than 0 in this case
                    MeshKey2(x1.XK, x2.XK, x1.Ncv, x1.Rfl, dxmsh)
                    nelt = x1.Ncv
                Else
                    ' CREATE SINUSOIDAL MESH (Map According to 1-2-4-2-1)
                    If nmsn < x1.Ncv Then
                        nmsn = CShort(1.25 * x1.Ncv)
                        ReDim Preserve dxmsh(CInt(nmsn))
                    End If
                    If x1.Ncv < 1 Then x1.Ncv = 1
                    If x1.Rfl <= 0.0# Then x1.Rfl = 1.0#         ' rfl must be greater than 0 in this case
                    MeshKey3(x1.XK, x2.XK, x1.Ncv, x1.Rfl, dxmsh)
                    nelt = x1.Ncv
                End If
                If MeshIni = 1 Then
                    ' Save Initial Mesh Settings
                    x1.Ncv = nelt
                    x1.Rfl = 1.0#
                End If
                kEnd = kStart + nelt
                kCount = 0
                If kEnd - kStart + 1 > nmsn Then
                    nmsn = CShort(1.5 * kEnd)
                    ReDim Preserve dxmsh(CInt(nmsn))
                End If
                If kEnd > UBound(DXM3) Then
                    nmxmsh = CShort(1.5 * kEnd)
                    array_size_mesh(ierr)
                    If ierr <> 0 Then
                        MsgBox("Error Occurred While Redimensioning Arrays. Action Aborted!")
                        Exit Sub
                    Else
                        nxdmsh = 1
                    End If
                End If
                For kElt = kStart To kEnd
                    kCount = kCount + 1
                    DXM3(kElt) = dxmsh(kCount)
                Next
                kStart = kEnd
                np3 = np3 + nelt
            Next
            With KeyPntsZ.Item(KeyPntsZ.Count - 1)
                .FirstMeshEltIndex = np3
                .Ncv = 0
            End With
            kmax = CShort(np3)
            ' ------------------------------------------------------------------------------------------------
            ' SET COORDINATE SYSTEM FOR FINITE ELEMENT MODEL
            X1FMIN = KeyPntsX.Item(0).XK
            X2FMIN = KeyPntsY.Item(0).XK
            X3FMIN = KeyPntsZ.Item(0).XK
            ' Index 0 of each face array holds the axis origin, the first key.
            x1fm(imin - 1) = X1FMIN
            x2fm(jmin - 1) = X2FMIN
            x3fm(kmin - 1) = X3FMIN
            ' - X1 direction -
            x1fm(imin) = X1FMIN + DXM1(imin)
            x1pm(imin) = (X1FMIN + x1fm(imin)) / 2.0#
            ' Each face is the previous face plus the cell width, and each centre is the midpoint
            ' of its two faces. Example: widths 0.5, 0.5 and 1 from origin 0 give faces 0, 0.5, 1
            ' and 2 and centres 0.25, 0.75 and 1.5.
            For iElt = imin + 1 To imax
                x1fm(iElt) = x1fm(iElt - 1) + DXM1(iElt)
                x1pm(iElt) = (x1fm(iElt - 1) + x1fm(iElt)) / 2.0#
            Next
            ' - X2 direction -
            x2fm(jmin) = X2FMIN + DXM2(jmin)
            x2pm(jmin) = (X2FMIN + x2fm(jmin)) / 2.0#
            For jElt = jmin + 1 To jmax
                x2fm(jElt) = x2fm(jElt - 1) + DXM2(jElt)
                x2pm(jElt) = (x2fm(jElt - 1) + x2fm(jElt)) / 2.0#
            Next
            ' - X3 direction -
            x3fm(kmin) = X3FMIN + DXM3(kmin)
            x3pm(kmin) = (X3FMIN + x3fm(kmin)) / 2.0#
            For kElt = kmin + 1 To kmax
                x3fm(kElt) = x3fm(kElt - 1) + DXM3(kElt)
                x3pm(kElt) = (x3fm(kElt - 1) + x3fm(kElt)) / 2.0#
            Next
        End Sub
        ''' <summary>
        ''' Scratch widths for one interval, reused across intervals and axes, with nmsn as its
        ''' tracked capacity; MeshKey can also allocate or grow it through its ByRef array
        ''' parameter.
        ''' </summary>
        Private dxmsh() As Double
        Private nmsn, nxdmsh As Short
        ''' <summary>
        ''' Resets every key to unmodified, Dxlo spacing on both sides and type 1. It then gives
        ''' block-boundary keys Dxhi on the side facing into the block, and finally copies Grade and
        ''' Dxmx to every key. Because Modified is cleared on every key, a later Modify_Mesh treats
        ''' all keys as unmodified until something flags them again.
        ''' </summary>
        Public Sub mesh_init()
            ' ALLOWS FOR PARTICULAR OR EVEN MESHING OF CV'S
            MeshCreated = True
            Dim Imsh As Integer
            Dim Grdl_, Grdr_ As Double
            For Each key In KeyPntsX
                With key
                    .Modified = False
                    .Dxl = Dxlo
                    .Dxr = Dxlo
                    .MshTp = 1
                End With
            Next
            For Each key In KeyPntsY
                With key
                    .Modified = False
                    .Dxl = Dxlo
                    .Dxr = Dxlo
                    .MshTp = 1
                End With
            Next
            For Each key In KeyPntsZ
                With key
                    .Modified = False
                    .Dxl = Dxlo
                    .Dxr = Dxlo
                    .MshTp = 1
                End With
            Next
            ' mesh test: make element right of xL = dxhi and element left of xR = dxhi
            For Imsh = 0 To GlbModelE.EMod.Blk_Ordered.Count - 1
                For Iky = 0 To KeyPntsX.Count - 1
                    If KeyPntsX(Iky).XK = GlbModelE.EMod.Blk_Ordered(Imsh).X1 Then
                        KeyPntsX(Iky).Dxr = Dxhi
                    ElseIf KeyPntsX(Iky).XK = GlbModelE.EMod.Blk_Ordered(Imsh).X2 Then
                        KeyPntsX(Iky).Dxl = Dxhi
                    End If
                    KeyPntsX(Iky).MshTp = 1
                Next
                ' --- KEY Y ---!
                For Iky = 0 To KeyPntsY.Count - 1
                    If KeyPntsY(Iky).XK = GlbModelE.EMod.Blk_Ordered(Imsh).Y1 Then
                        KeyPntsY(Iky).Dxr = Dxhi
                    ElseIf KeyPntsY(Iky).XK = GlbModelE.EMod.Blk_Ordered(Imsh).Y2 Then
                        KeyPntsY(Iky).Dxl = Dxhi
                    End If
                    KeyPntsY(Iky).MshTp = 1
                Next
                ' --- KEY Z ---!
                For Ikz = 0 To KeyPntsZ.Count - 1
                    If KeyPntsZ(Ikz).XK = GlbModelE.EMod.Blk_Ordered(Imsh).Z1 Then
                        KeyPntsZ(Ikz).Dxr = Dxhi
                    ElseIf KeyPntsZ(Ikz).XK = GlbModelE.EMod.Blk_Ordered(Imsh).Z2 Then
                        KeyPntsZ(Ikz).Dxl = Dxhi
                    End If
                    KeyPntsZ(Ikz).MshTp = 1
                Next
            Next
            Grdl_ = Grade
            Grdr_ = Grade
            ' Even Default Settings
            For Iky = 0 To KeyPntsX.Count - 1
                KeyPntsX(Iky).Grdl = Grdl_
                KeyPntsX(Iky).Grdr = Grdr_
                KeyPntsX(Iky).Dxmx = Dxmx
            Next
            For Iky = 0 To KeyPntsY.Count - 1
                KeyPntsY(Iky).Grdl = Grdl_
                KeyPntsY(Iky).Grdr = Grdr_
                KeyPntsY(Iky).Dxmx = Dxmx
            Next
            For Ikz = 0 To KeyPntsZ.Count - 1
                KeyPntsZ(Ikz).Grdl = Grdl_
                KeyPntsZ(Ikz).Grdr = Grdr_
                KeyPntsZ(Ikz).Dxmx = Dxmx
            Next
        End Sub
        ''' <summary>
        ''' Runs the same steps as mesh_init, but every step skips keys whose Modified flag is set,
        ''' so their spacing, type, grading and Dxmx survive; the Modified flags themselves are left
        ''' unchanged.
        ''' </summary>
        Public Sub mesh_init_non_local_modified()
            ' ALLOWS FOR PARTICULAR OR EVEN MESHING OF CV'S
            MeshCreated = True
            Dim Imsh As Integer
            Dim Grdl_, Grdr_ As Double
            ' -------------------------------------------------------------------------------------------------------------------
            For Each keys In {KeyPntsX, KeyPntsY, KeyPntsZ}
                For Each key In keys
                    If Not key.Modified Then
                        key.Dxl = Dxlo
                        key.Dxr = Dxlo
                        key.MshTp = 1
                    End If
                Next
            Next
            ' CHANGE MESH RESOLUTION FOR AREAS OF INTEREST
            ' mesh test: make element right of xL = dxhi and element left of xR = dxhi
            For Imsh = 0 To GlbModelE.EMod.Blk_Ordered.Count - 1
                For Iky = 0 To KeyPntsX.Count - 1
                    If Not KeyPntsX(Iky).Modified Then
                        If KeyPntsX(Iky).XK = GlbModelE.EMod.Blk_Ordered(Imsh).X1 Then
                            KeyPntsX(Iky).Dxr = Dxhi
                        ElseIf KeyPntsX(Iky).XK = GlbModelE.EMod.Blk_Ordered(Imsh).X2 Then
                            KeyPntsX(Iky).Dxl = Dxhi
                        End If
                        KeyPntsX(Iky).MshTp = 1
                    End If
                Next
                ' --- KEY Y ---!
                For Iky = 0 To KeyPntsY.Count - 1
                    If Not KeyPntsY(Iky).Modified Then
                        If KeyPntsY(Iky).XK = GlbModelE.EMod.Blk_Ordered(Imsh).Y1 Then
                            KeyPntsY(Iky).Dxr = Dxhi
                        ElseIf KeyPntsY(Iky).XK = GlbModelE.EMod.Blk_Ordered(Imsh).Y2 Then
                            KeyPntsY(Iky).Dxl = Dxhi
                        End If
                        KeyPntsY(Iky).MshTp = 1
                    End If
                Next
                ' --- KEY Z ---!
                For Ikz = 0 To KeyPntsZ.Count - 1
                    If Not KeyPntsZ(Ikz).Modified Then
                        If KeyPntsZ(Ikz).XK = GlbModelE.EMod.Blk_Ordered(Imsh).Z1 Then
                            KeyPntsZ(Ikz).Dxr = Dxhi
                        ElseIf KeyPntsZ(Ikz).XK = GlbModelE.EMod.Blk_Ordered(Imsh).Z2 Then
                            KeyPntsZ(Ikz).Dxl = Dxhi
                        End If
                        KeyPntsZ(Ikz).MshTp = 1
                    End If
                Next
            Next
            ' -------------------------------------------------------------
            Grdl_ = Grade
            Grdr_ = Grade
            ' Even Default Settings
            For Iky = 0 To KeyPntsX.Count - 1
                If Not KeyPntsX(Iky).Modified Then
                    KeyPntsX(Iky).Grdl = Grdl_
                    KeyPntsX(Iky).Grdr = Grdr_
                    KeyPntsX(Iky).Dxmx = Dxmx
                End If
            Next
            For Iky = 0 To KeyPntsY.Count - 1
                If Not KeyPntsY(Iky).Modified Then
                    KeyPntsY(Iky).Grdl = Grdl_
                    KeyPntsY(Iky).Grdr = Grdr_
                    KeyPntsY(Iky).Dxmx = Dxmx
                End If
            Next
            For Ikz = 0 To KeyPntsZ.Count - 1
                If Not KeyPntsZ(Ikz).Modified Then
                    KeyPntsZ(Ikz).Grdl = Grdl_
                    KeyPntsZ(Ikz).Grdr = Grdr_
                    KeyPntsZ(Ikz).Dxmx = Dxmx
                End If
            Next
        End Sub
        ''' <summary>
        ''' Scratch arrays for MeshKey: dxLeft holds widths growing inward from the left key and
        ''' dxRight widths growing inward from the right key. nDxSide and nDxm are capacities kept
        ''' across calls, so the arrays are allocated once at 100 and then grown by half as needed.
        ''' </summary>
        Private dxLeft(), dxRight() As Double
        Private nDxSide, nDxm As Integer
        Private dxLeftOld, dxRemain, dxSum, dxRightOld As Double
        ''' <summary>
        ''' Fills DXM(1..nP) with cell widths covering XKR minus XKL, growing geometrically inward
        ''' from both keys until the two sides meet in one gap cell, and returns the count in nP.
        ''' FRCL and FRCR are growth ratios, DXWL and DXWR the spacings wanted at the keys, and Min1
        ''' and Min2 the neighbouring lengths. The active model's MeshVersion 1 selects the first
        ''' pattern below; any other version uses the lockstep pattern after Else.
        ''' </summary>
        Public Sub MeshKey(ByRef XKL As Double, ByRef XKR As Double, ByVal DXWL As Double, ByVal DXWR As Double, ByRef FRCL As Double, ByRef FRCR As Double, ByRef Dxmx As Double, ByRef DXM() As Double, ByRef nP As Integer, ByRef Min1 As Double, ByRef Min2 As Double)
            Dim n, i, j As Integer

            If nDxSide = 0 Then
                nDxSide = 100
                ReDim Preserve dxLeft(nDxSide)
                ReDim Preserve dxRight(nDxSide)
            End If
            If nDxm = 0 Then
                nDxm = 100
                ReDim Preserve DXM(nDxm)
            End If
            ' Version 1 first caps the spacing at each key at the neighbouring length times the
            ' ratio. Index 0 on each side is only a seed (spacing divided by ratio, capped at
            ' Dxmx) that is never emitted or subtracted. Each step grows whichever side's last
            ' cell is smaller, or the left side whenever FRCL is below 1. The new cell is the
            ' previous one times the ratio, capped at Dxmx, or floored at Dxhi for ratios below 1.
            ' Steps stop once the gap is no larger than the smaller next cell.
            If GlbModelE.EMod.MeshProperties.MeshVersion = 1 Then
                DXWL = Math.Min(DXWL, Min1 * FRCL)
                DXWR = Math.Min(DXWR, Min2 * FRCR)
                i = 0
                j = 0
                dxRemain = XKR - XKL
                dxLeft(i) = Math.Min(DXWL / FRCL, Dxmx)
                dxRight(j) = Math.Min(DXWR / FRCR, Dxmx)

                ' Example: span 0 to 10, both spacings 1, both ratios 2, Dxmx 4. Starting from
                ' seeds of 0.5, the steps add left 1 (gap 9), right 1 (gap 8), left 2 (gap 6) and
                ' right 2 (gap 4). A gap of 4 is not above min(4, 4), so the loop stops, the gap
                ' stays whole and DXM becomes 1, 2, 4, 2, 1 with nP 5.
                Do
                    If dxLeft(i) <= dxRight(j) OrElse FRCL < 1 Then
                        i = i + 1
                        If i > nDxSide Then
                            nDxSide = CInt(1.5 * i)
                            ReDim Preserve dxLeft(nDxSide)
                        End If
                        If FRCL > 1 Then
                            dxLeft(i) = Math.Min(dxLeft(i - 1) * FRCL, Dxmx)
                        ElseIf FRCL < 1 Then
                            dxLeft(i) = Math.Max(dxLeft(i - 1) * FRCL, GlbModelE.EMod.MeshProperties.Dxhi)
                        Else
                            dxLeft(i) = dxLeft(i - 1)
                        End If
                        dxRemain = dxRemain - dxLeft(i)
                    Else
                        j = j + 1
                        If j > nDxSide Then
                            nDxSide = CInt(1.5 * j)
                            ReDim Preserve dxRight(nDxSide)
                        End If
                        If FRCR > 1 Then
                            dxRight(j) = Math.Min(dxRight(j - 1) * FRCR, Dxmx)
                        ElseIf FRCR < 1 Then
                            dxRight(j) = Math.Max(dxRight(j - 1) * FRCR, GlbModelE.EMod.MeshProperties.Dxhi)
                        Else
                            dxRight(j) = dxRight(j - 1)
                        End If
                        dxRemain = dxRemain - dxRight(j)
                    End If
                Loop Until dxRemain <= Math.Min(FRCL * dxLeft(i), FRCR * dxRight(j))

                ' When the gap is smaller than both last cells, the smaller last cell is zeroed
                ' and folded into the gap, so one cell fewer is emitted. If one side never grew,
                ' the other side's last cell is folded instead.
                If dxRemain < Math.Min(dxLeft(i), dxRight(j)) Then
                    If i = 0 Then
                        dxRemain = dxRemain + dxRight(j)
                        dxRight(j) = 0.0#
                        j = j - 1
                    ElseIf j = 0 Then
                        dxRemain = dxRemain + dxLeft(i)
                        dxLeft(i) = 0.0#
                        i = i - 1
                    Else
                        If dxLeft(i) < dxRight(j) Then
                            dxRemain = dxRemain + dxLeft(i)
                            dxLeft(i) = 0.0#
                            i = i - 1
                        Else
                            dxRemain = dxRemain + dxRight(j)
                            dxRight(j) = 0.0#
                            j = j - 1
                        End If
                    End If
                End If
                ' Widths are written left to right: left cells from the left key inward, then the
                ' gap if positive, then right cells from the middle out to the right key.
                nP = 0
                ' If DXM cannot hold every cell it grows to 1.5 times the needed count; because
                ' DXM is ByRef, the caller's buffer is replaced.
                If nP + j + i + 1 > UBound(DXM) Then
                    nDxm = CInt(1.5 * (nP + j + i + 1))
                    ReDim Preserve DXM(nDxm)
                End If
                For n = 1 To i
                    nP = nP + 1
                    If dxLeft(n) = 0.0# And dxLeft(n) = 0.0# Then
                        nP = nP - 1
                        DXM(nP) = dxRemain
                    Else
                        DXM(nP) = dxLeft(n)
                    End If
                Next
                If dxRemain > 0 Then
                    nP = nP + 1
                    DXM(nP) = dxRemain
                End If
                For n = j To 1 Step -1
                    nP = nP + 1
                    DXM(nP) = dxRight(n)
                Next
                Exit Sub
            Else
                ' Setup Defaults
                i = 1
                ' In other versions, the first cell on each side is the requested spacing capped
                ' at Dxmx and is subtracted immediately. Both sides then grow together by their
                ' ratios, capped at Dxmx, while the gap exceeds the larger of the two newest cells
                ' times its ratio, so each side gets the same number of cells.
                dxRemain = XKR - XKL
                dxLeft(i) = Math.Min(DXWL, Dxmx)
                dxRight(i) = Math.Min(DXWR, Dxmx)
                dxRemain = dxRemain - (dxLeft(i) + dxRight(i))

                Do While dxRemain > Math.Max(FRCL * dxLeft(i), FRCR * dxRight(i))
                    i = i + 1
                    If i > nDxSide Then
                        ' Redimension the arrays to add additional storage space
                        nDxSide = CInt(1.5 * i)
                        ReDim Preserve dxLeft(nDxSide)
                        ReDim Preserve dxRight(nDxSide)
                    End If
                    dxLeft(i) = Math.Min(dxLeft(i - 1) * FRCL, Dxmx)
                    dxRight(i) = Math.Min(dxRight(i - 1) * FRCR, Dxmx)
                    dxRemain = dxRemain - (dxLeft(i) + dxRight(i))
                Loop
            End If
            ' Remaining length must be proportioned between the two ends
            If dxRemain < Math.Min(dxLeft(i), dxRight(i)) Then
                ' Very small remaining length
                dxSum = dxRemain + dxLeft(i) + dxRight(i)
                ' Only the non-version-1 path reaches this, since version 1 exits above. If the
                ' gap is negative and the last pair plus the gap is under Dxmx, that pair is
                ' replaced by one gap cell. Otherwise half the gap is added to each cell of the
                ' pair, which shrinks them when the gap is negative. Example: span 5, spacings 1,
                ' ratios 2, Dxmx 4: pair 1, 1 leaves a gap of 3, pair 2, 2 leaves -1, and 2 + 2 -
                ' 1 = 3 is under 4, giving 1, 3, 1.
                If dxRemain < 0.0# And Dxmx > dxSum Then
                    dxRemain = dxSum
                    dxLeft(i) = 0.0#
                    dxRight(i) = 0.0#
                    i = i - 1
                Else
                    dxLeftOld = dxLeft(i)
                    dxRightOld = dxRight(i)
                    dxLeft(i) = dxLeft(i) + dxRemain / 2.0#
                    dxRight(i) = dxRight(i) + dxRemain / 2.0#
                    dxRemain = 0.0#
                End If
            End If
            nP = 0
            ' Makes room for up to 2i+1 widths before writing.
            If nP + (i * 2 + 1) > UBound(DXM) Then
                ' Redimension the DXM array
                nDxm = CInt(1.5 * (nP + (i * 2 + 1)))
                ReDim Preserve DXM(nDxm)
            End If

            ' Main Mesh Loop
            For n = 1 To i
                nP = nP + 1
                If dxLeft(n) = 0.0# And dxLeft(n) = 0.0# Then
                    nP = nP - 1
                    DXM(nP) = dxRemain
                Else
                    DXM(nP) = dxLeft(n)
                End If
            Next
            If dxRemain > 0 Then
                nP = nP + 1
                DXM(nP) = dxRemain
            End If
            For n = i To 1 Step -1
                nP = nP + 1
                DXM(nP) = dxRight(n)
            Next
        End Sub

        ''' <summary>
        ''' Fills DXM(1..Ncv) with a geometric sequence summing to XR minus XL, dividing each width
        ''' by the (Ncv-1)th root of Rfl, so first over last equals Rfl. Example: span 7, Ncv 3 and
        ''' Rfl 4 give ratio 2, weight sum 1 + 0.5 + 0.25 = 1.75 and widths 4, 2, 1. An Rfl above 1
        ''' shrinks cells from left to right and one below 1 grows them. Ncv 1 gives a single cell
        ''' spanning the interval.
        ''' </summary>
        Public Sub MeshKey2(ByRef XL As Double, ByRef XR As Double, ByRef Ncv As Short, ByRef Rfl As Double, ByRef DXM() As Double)
            ' CREATES AN EVEN MESH WITH ANY DESIRED REFINEMENT
            Dim dxlln, sum, tmp As Double
            Dim i As Short

            If Ncv = 1 Then
                sum = 1.0#
            Else
                dxlln = System.Math.Pow(Rfl, 1.0# / (Ncv - 1))
                sum = 1.0#
                For i = 1 To Ncv - 1
                    sum = sum + 1 / System.Math.Pow(dxlln, i)
                Next
            End If
            tmp = (XR - XL) / sum
            DXM(1) = tmp
            For i = 2 To Ncv
                DXM(i) = DXM(i - 1) / dxlln
            Next
        End Sub

        ''' <summary>
        ''' Fills DXM(1..Ncv) symmetrically: widths shrink geometrically from both ends toward the
        ''' middle so that an end cell over a middle cell equals Rfl. Odd example: span 10, Ncv 5
        ''' and Rfl 4 give ratio 2, weights 2 + 1 + 0.25 = 3.25 and widths of about 3.08, 1.54,
        ''' 0.77, 1.54, 3.08. Even example: span 6, Ncv 4 and Rfl 2 give 2, 1, 1, 2, with two equal
        ''' middle cells. Ncv 1 or 2 splits the span evenly.
        ''' </summary>
        Public Sub MeshKey3(ByRef XL As Double, ByRef XR As Double, ByRef Ncv As Short, ByRef Rfl As Double, ByRef DXM() As Double)
            ' WILL CREATE A SINUSOIDAL MESH WITH ANY NUMBER OF CV's WITH ANY REFINNEMENT
            Dim Ncvh, Neven As Short
            Dim dxlln, sum, tmp As Double
            Dim i As Short

            ' For odd Ncv, Ncv/2 differs from its rounded Short value by 0.5: for example, 5/2 =
            ' 2.5 against 2.
            Ncvh = CShort(Ncv / 2)
            If Math.Abs(Ncv / 2 - Ncvh) < 0.00001 Then
                Neven = 1
            Else
                Neven = 2
            End If
            If Neven = 2 Then
                ' -------------------
                ' ODD NUMBER OF CELLS
                ' -------------------
                If Ncv = 1 Then
                    DXM(1) = XR - XL
                Else
                    dxlln = System.Math.Pow(Rfl, 2.0# / (Ncv - 1))
                    sum = 2.0#
                    ' From here Neven holds the number of cells on each side of the single middle
                    ' cell.
                    Neven = CShort((Ncv - 1) / 2)
                    For i = 1 To Neven - 1
                        sum = sum + 2 / System.Math.Pow(dxlln, i)
                    Next
                    sum = sum + 1 / System.Math.Pow(dxlln, Neven)
                    tmp = (XR - XL) / sum
                    DXM(1) = tmp
                    For i = 2 To Neven + 1
                        DXM(i) = DXM(i - 1) / dxlln
                    Next
                    For i = Neven + 2 To Ncv
                        DXM(i) = DXM(i - 1) * dxlln
                    Next
                End If
            Else
                ' -----------------
                ' EVEN NUMBER OF CV
                ' -----------------
                If Ncv = 2 Then
                    DXM(1) = (XR - XL) / 2.0#
                    DXM(2) = DXM(1)
                Else
                    dxlln = System.Math.Pow(Rfl, 1.0# / ((Ncv / 2) - 1))
                    sum = 2.0#
                    Neven = CShort((Ncv / 2) - 1)
                    For i = 1 To Neven
                        sum = sum + 2 / System.Math.Pow(dxlln, i)
                    Next
                    tmp = (XR - XL) / sum
                    DXM(1) = tmp
                    For i = 2 To Neven + 1
                        DXM(i) = DXM(i - 1) / dxlln
                    Next
                    ' the two middle elements are equal
                    DXM(Neven + 2) = DXM(Neven + 1)
                    For i = Neven + 3 To Ncv
                        DXM(i) = DXM(i - 1) * dxlln
                    Next
                End If
            End If
        End Sub
        ''' <summary>
        ''' Resizes all nine one-dimensional arrays to nmxmsh with ReDim Preserve, keeping values up
        ''' to the new bound; nmxmsh becomes 50 if it is still zero.
        ''' </summary>
        Public Sub array_size_mesh(ByVal ierr As Byte)
            ierr = 0
            If nmxmsh = 0 Then nmxmsh = 50
            ReDim Preserve DXM1(nmxmsh)
            ReDim Preserve DXM2(nmxmsh)
            ReDim Preserve DXM3(nmxmsh)
            ReDim Preserve x1fm(nmxmsh)
            ReDim Preserve x2fm(nmxmsh)
            ReDim Preserve x3fm(nmxmsh)
            ReDim Preserve x1pm(nmxmsh)
            ReDim Preserve x2pm(nmxmsh)
            ReDim Preserve x3pm(nmxmsh)
            ierr = 0
        End Sub
        ''' <summary>
        ''' Starts every cell at 1 and walks Blk_Ordered, skipping blocks whose solid is excluded.
        ''' For each key interval a block covers, its cells become 0 when the block's material is
        ''' not fluid and 1 when it is. Through cutVisited, the first block to reach a cell wins. A
        ''' cut-out block writes nothing but clears cutVisited on its cells, so a block later in the
        ''' order can still set them.
        ''' </summary>
        Public Sub CalcPID()
            ' calculates porosity array. if a cel is cut-out, then its porosity = 1
            Dim isFluid As Boolean
            Try
                pid = New Short(imax, jmax, kmax) {}
            Catch ex As Exception
            End Try
            ' cutVisited uses the 0-based cell indices from FirstMeshEltIndex, while pid uses the
            ' 1-based numbering of DXM1-3, hence the +1 when writing pid.
            Dim cutVisited(imax, jmax, kmax) As Boolean

            Dim CutOutColor As Boolean = False
            Dim CutOutSolid As GlbGeom.Solid = Nothing
            Dim isSolid As Boolean = False

            Dim i, j, k As Integer
            For i = 0 To imax
                For j = 0 To jmax
                    For k = 0 To kmax
                        pid(i, j, k) = 1
                    Next
                Next
            Next

            For Each block As GlbBlk.Block In GlbModelE.EMod.Blk_Ordered
                If block.CutOut Then
                    CutOutColor = True
                    CutOutSolid = block.Solid
                End If

                If (CutOutColor AndAlso CutOutSolid.Name <> block.Solid.Name) Then
                    CutOutColor = False
                End If

                If Not block.Solid.Include Then Continue For

                ' A block covers key intervals from its first key index up to, but not including,
                ' its second. Each interval expands to its cell range through FirstMeshEltIndex.
                For i = block.getX1KeyIndex To block.getX2KeyIndex - 1
                    For j = block.getY1KeyIndex To block.getY2KeyIndex - 1
                        For k = block.getZ1KeyIndex To block.getZ2KeyIndex - 1
                            If Not block.CutOut Then
                                'Find Porosity Array
                                Dim mat = block.Solid.mat
                                isFluid = GlbMat.MaterialE.isMaterialFluid(mat)
                                If isFluid Then
                                    isSolid = False
                                Else
                                    isSolid = True
                                End If
                            Else
                                isSolid = False
                            End If

                            For elt1 = KeyPntsX(i).FirstMeshEltIndex To KeyPntsX(i + 1).FirstMeshEltIndex - 1
                                For elt2 = KeyPntsY(j).FirstMeshEltIndex To KeyPntsY(j + 1).FirstMeshEltIndex - 1
                                    For elt3 = KeyPntsZ(k).FirstMeshEltIndex To KeyPntsZ(k + 1).FirstMeshEltIndex - 1
                                        If block.CutOut Then
                                            cutVisited(elt1, elt2, elt3) = False
                                            Continue For
                                        End If


                                        If cutVisited(elt1, elt2, elt3) Then Continue For  'we have already been through the cel

                                        cutVisited(elt1, elt2, elt3) = True
                                        If isSolid Then
                                            pid(elt1 + 1, elt2 + 1, elt3 + 1) = 0
                                        Else
                                            pid(elt1 + 1, elt2 + 1, elt3 + 1) = 1
                                        End If
                                    Next
                                Next
                            Next
                        Next
                    Next
                Next


            Next block

        End Sub
        ''' <summary>
        ''' Returns K at temp by piecewise-linear interpolation over FluidProps ordered by
        ''' temperature, clamped to the first or last entry outside their range. A single entry
        ''' returns its own K. Example: entries (0, 10) and (100, 20) at temp 25 give F = 0.25 and K
        ''' = 12.5. Neighbouring entries with equal temperatures return the lower entry's K, and 0
        ''' is returned if no pair brackets temp.
        ''' </summary>
        Private Function getKvalueOfFluid(ByVal temp As Single, ByVal flu As GlbMat.FluidE) As Single
            Dim k As Single = 0.0!
            If flu.FluidProps.Count = 1 Then
                Return flu.FluidProps(0).K
            End If

            Dim prop0, prop1 As GlbMat.FluidEProp
            prop0 = flu.FluidProps(0)
            prop1 = flu.FluidProps(flu.FluidProps.Count - 1)

            If temp <= prop0.Temp Then
                Return prop0.K
            ElseIf temp >= prop1.Temp Then
                Return prop1.K
            End If

            Dim ind As Integer

            For ind = 0 To flu.FluidProps.Count - 2
                prop0 = flu.FluidProps(ind)
                prop1 = flu.FluidProps(ind + 1)
                If temp >= prop0.Temp And temp <= prop1.Temp Then
                    Dim k0, k1, x0, x1 As Single
                    k0 = prop0.K
                    k1 = prop1.K
                    x0 = prop0.Temp
                    x1 = prop1.Temp
                    If x1 = x0 Then Return prop0.K
                    Dim F As Single = (temp - x0) / (x1 - x0)
                    Return k0 + F * (k1 - k0)
                End If
            Next

            Return k
        End Function

        ''' <summary>
        ''' Applies the same interpolation as getKvalueOfFluid to Kx, Ky and Kz from TempDepProps.
        ''' The loop does not stop at a match, so at a shared breakpoint the later pair sets the
        ''' values. If no pair brackets temp, the ByRef outputs keep what the caller passed.
        ''' </summary>
        Private Sub getKxyzValueOfMaterial(ByVal temp As Single, ByVal mat As GlbMat.MaterialE, ByRef kx As Single, ByRef ky As Single, ByRef kz As Single)
            If mat.TempDepProps.Count = 1 Then
                kx = mat.TempDepProps(0).Kx
                ky = mat.TempDepProps(0).Ky
                kz = mat.TempDepProps(0).Kz
                Exit Sub
            End If

            Dim prop0, prop1 As GlbMat.TempDepProp
            prop0 = mat.TempDepProps(0)
            prop1 = mat.TempDepProps(mat.TempDepProps.Count - 1)

            If temp <= prop0.Temp Then
                kx = prop0.Kx
                ky = prop0.Ky
                kz = prop0.Kz
                Exit Sub
            ElseIf temp >= prop1.Temp Then
                kx = prop1.Kx
                ky = prop1.Ky
                kz = prop1.Kz
                Exit Sub
            End If

            Dim ind As Integer

            For ind = 0 To mat.TempDepProps.Count - 2
                prop0 = mat.TempDepProps(ind)
                prop1 = mat.TempDepProps(ind + 1)
                If temp >= prop0.Temp And temp <= prop1.Temp Then
                    Dim x0, x1 As Single
                    x0 = prop0.Temp
                    x1 = prop1.Temp
                    If x1 = x0 Then
                        kx = prop0.Kx
                        ky = prop0.Ky
                        kz = prop0.Kz
                    Else
                        Dim F As Single = (temp - x0) / (x1 - x0)
                        kx = prop0.Kx + F * (prop1.Kx - prop0.Kx)
                        ky = prop0.Ky + F * (prop1.Ky - prop0.Ky)
                        kz = prop0.Kz + F * (prop1.Kz - prop0.Kz)
                    End If
                End If
            Next
        End Sub

        ''' <summary>
        ''' Needs pid from CalcPID and the cell ranges from mesh. Every cell starts at the current
        ''' fluid's K at the model temperature. Then each included, non-cut-out block of non-fluid
        ''' material evaluates its conductivities at its own constant temperature and writes them to
        ''' the solid cells it reaches first.
        ''' </summary>
        Public Sub CalcDcMT123()
            Try
                DcMT1 = New Double(imax, jmax, kmax) {}
                DcMT2 = New Double(imax, jmax, kmax) {}
                DcMT3 = New Double(imax, jmax, kmax) {}
            Catch ex As Exception

            End Try
            Dim i, j, k As Integer

            Dim cutVisited(imax, jmax, kmax) As Boolean
            'initialize by setting everything to be fluid
            Dim kFluid As Single = getKvalueOfFluid(GlbModelE.EMod.ModelVars.Temp, GlbModelE.EMod.Fluid_Current)
            For i = 0 To imax
                For j = 0 To jmax
                    For k = 0 To kmax
                        DcMT1(i, j, k) = kFluid
                        DcMT2(i, j, k) = kFluid
                        DcMT3(i, j, k) = kFluid
                    Next
                Next
            Next

            Dim kx, ky, kz As Single
            kx = 0.0!
            ky = kx
            kz = ky

            Dim temp As Single = GlbModelE.EMod.ModelVars.Temp
            For Each block As GlbBlk.Block In GlbModelE.EMod.Blk_Ordered
                ' Blocks whose solid is excluded contribute nothing, leaving the fluid value in
                ' cells that only they cover.
                If Not block.Solid.Include Then Continue For

                For i = block.getX1KeyIndex To block.getX2KeyIndex - 1
                    For j = block.getY1KeyIndex To block.getY2KeyIndex - 1
                        For k = block.getZ1KeyIndex To block.getZ2KeyIndex - 1
                            If Not block.CutOut Then
                                Dim mat = block.Solid.mat
                                If Not GlbMat.MaterialE.isMaterialFluid(mat) Then
                                    temp = block.Temperature_Constant
                                    getKxyzValueOfMaterial(temp, block.Solid.mat, kx, ky, kz)
                                End If
                            End If

                            For elt1 = KeyPntsX(i).FirstMeshEltIndex To KeyPntsX(i + 1).FirstMeshEltIndex - 1
                                For elt2 = KeyPntsY(j).FirstMeshEltIndex To KeyPntsY(j + 1).FirstMeshEltIndex - 1
                                    For elt3 = KeyPntsZ(k).FirstMeshEltIndex To KeyPntsZ(k + 1).FirstMeshEltIndex - 1
                                        ' The first non-cut-out block in Blk_Ordered to reach a
                                        ' solid cell sets its values.
                                        If pid(elt1 + 1, elt2 + 1, elt3 + 1) = 0 AndAlso Not block.CutOut AndAlso Not cutVisited(elt1, elt2, elt3) Then
                                            cutVisited(elt1, elt2, elt3) = True
                                            DcMT1(elt1 + 1, elt2 + 1, elt3 + 1) = kx
                                            DcMT2(elt1 + 1, elt2 + 1, elt3 + 1) = ky
                                            DcMT3(elt1 + 1, elt2 + 1, elt3 + 1) = kz
                                        End If
                                    Next
                                Next
                            Next
                        Next
                    Next
                Next
            Next


        End Sub
    End Class

    ''' <summary>
    ''' A box of mesh cells given by inclusive 0-based cell index ranges on each axis, drawn in its
    ''' own colour.
    ''' </summary>
    Public Class SuperElement


        Public Xelt1 As Integer
        Public Xelt2 As Integer
        Public Yelt1 As Integer
        Public Yelt2 As Integer
        Public Zelt1 As Integer
        Public Zelt2 As Integer

        Public Color As System.Drawing.Color

        ''' <summary>
        ''' Coordinates are read from the active model's face arrays on each access, so they follow
        ''' the latest mesh. Since x1fm(0) is the first key, x1fm(Xelt1) is the low face of 0-based
        ''' cell Xelt1 and x1fm(Xelt2 + 1) is the high face of cell Xelt2.
        ''' </summary>
        Public ReadOnly Property X1() As Double
            Get
                Return GlbModelE.EMod.MeshProperties.x1fm(Xelt1)
            End Get
        End Property
        Public ReadOnly Property X2() As Double
            Get
                Return GlbModelE.EMod.MeshProperties.x1fm(Xelt2 + 1)
            End Get
        End Property
        Public ReadOnly Property Y1() As Double
            Get
                Return GlbModelE.EMod.MeshProperties.x2fm(Yelt1)
            End Get
        End Property
        Public ReadOnly Property Y2() As Double
            Get
                Return GlbModelE.EMod.MeshProperties.x2fm(Yelt2 + 1)
            End Get
        End Property
        Public ReadOnly Property Z1() As Double
            Get
                Return GlbModelE.EMod.MeshProperties.x3fm(Zelt1)
            End Get
        End Property
        Public ReadOnly Property Z2() As Double
            Get
                Return GlbModelE.EMod.MeshProperties.x3fm(Zelt2 + 1)
            End Get
        End Property

        Public Sub New(ByVal Xelt1_ As Integer, ByVal Xelt2_ As Integer, ByVal Yelt1_ As Integer, ByVal Yelt2_ As Integer, ByVal Zelt1_ As Integer, ByVal Zelt2_ As Integer)
            Xelt1 = Xelt1_
            Xelt2 = Xelt2_
            Yelt1 = Yelt1_
            Yelt2 = Yelt2_
            Zelt1 = Zelt1_
            Zelt2 = Zelt2_

            ' Each new super element takes the next colour from GlbAssembly.NextAsmColor.
            Color = GlbAssembly.NextAsmColor
        End Sub
    End Class
End Module
