' Writes the in-memory model to the database through typed table adapters, all bound to
' Mdi3D.OleDbConnection2. It covers assemblies, parts, solids, blocks, key-point mesh settings,
' user keys, materials, fluids, correlations, groups and coordinate frames. Every method follows
' the same sequence: bind the adapters, call each adapter's parameterless Delete, build fresh rows
' from the model collections in a new DataTable, then Update and AcceptChanges. Parent and child
' tables (Solid/Solid_UserTable, Material/TempDepProp, Fluid/FluidProp, Group/GroupItem) are
' linked only by name columns, and the parent adapter's Update is always called before the
' child's. SaveCurrentFluidToDB and SaveFluidsToDB both write the Fluid and FluidProp tables, so
' whichever runs later decides what those tables hold.
Imports System.IO
Partial Module GlbDataBase

    Partial Public Class DataBase
#Region "Saving XML Data"
        ''' <summary>
        ''' Writes one Assembly row per entry of CMod.Assemblies. The assembly name stored here is
        ''' the same value that parts, solids and user keys write into their AsmName columns, which
        ''' is how those rows point back to their assembly.
        ''' </summary>
        Private Sub SaveAssembliesToDB()
            'Uses Adaptor. Adaptor updates table
            Dim asmTA As New dsEFloTableAdapters.AssemblyTableAdapter()
            asmTA.Connection = Mdi3D.OleDbConnection2

            'Does not use Adaptor. Table updates Adaptor
            Dim asmDT As New dsEFlo.AssemblyDataTable
            Dim asmRow As dsEFlo.AssemblyRow

            ' Delete goes to the database straight away, before any row is built; the rebuilt rows
            ' only reach the database later, at Update.
            asmTA.Delete()

            'Assemblies
            For Each asm As GlbAssembly.Assembly In CMod.Assemblies
                asmRow = asmDT.NewAssemblyRow
                ' Colors are stored as names from User.getColorName, not as color values, so
                ' loading depends on that name mapping.
                asmRow.ColorName = User.getColorName(asm.Color)
                asmRow.Name = asm.Name
                asmDT.Rows.Add(asmRow)
            Next

            'Updating Database
            asmTA.Update(asmDT)
            ' All rows are still in the Added state, so Update issues inserts for them;
            ' AcceptChanges then marks them unchanged in this local table.
            asmDT.AcceptChanges()

        End Sub

        ''' <summary>
        ''' Walks every assembly and then each of its parts, so each Part row carries its owning
        ''' assembly's name in AsmName. Together with Name, that identifies the part.
        ''' </summary>
        Private Sub SavePartsToDB()
            'Uses Adaptor. Adaptor updates table
            Dim prtTA As New dsEFloTableAdapters.PartTableAdapter()
            prtTA.Connection = Mdi3D.OleDbConnection2

            'Does not use Adaptor. Table updates Adaptor
            Dim prtDT As New dsEFlo.PartDataTable
            Dim prtRow As dsEFlo.PartRow

            prtTA.Delete()

            'Parts
            For Each asm As GlbAssembly.Assembly In CMod.Assemblies
                ' Parts are stored in the order of each assembly's PaRts collection, grouped by
                ' assembly in the order of CMod.Assemblies.
                For Each prt As GlbAssembly.PaRt In asm.PaRts
                    prtRow = prtDT.NewPartRow
                    prtRow.ColorName = User.getColorName(prt.Color)
                    prtRow.AsmName = asm.Name
                    prtRow.Name = prt.Name
                    ' Is compares references, so only the exact object held in CMod.CurrentPart is
                    ' flagged Current. Exit Try leaves the block as soon as that flag is set. Any
                    ' exception raised while reading CMod.CurrentPart is caught, and the part is
                    ' stored as not current.
                    Try
                        If CMod.CurrentPart Is prt Then
                            prtRow.Current = True : Exit Try
                        Else
                            prtRow.Current = False
                        End If
                    Catch ex As Exception
                        prtRow.Current = False
                    End Try
                    prtDT.Rows.Add(prtRow)
                Next

            Next

            'Updating Database
            prtTA.Update(prtDT)
            prtDT.AcceptChanges()

        End Sub

        ''' <summary>
        ''' Fills the columns shared by all solids first, then the columns for the solid's subtype;
        ''' columns of other subtypes stay unset in that row. Outline points of user-defined solids
        ''' go to Solid_UserTable, tied to their solid by SolidName. Both tables are cleared before
        ''' either is refilled.
        ''' </summary>
        Private Sub SaveSolidsToDB()
            'Uses Adaptor. Adaptor updates table
            Dim sldTA As New dsEFloTableAdapters.SolidTableAdapter()
            sldTA.Connection = Mdi3D.OleDbConnection2

            Dim sldUsrTA As New dsEFloTableAdapters.Solid_UserTableTableAdapter()
            sldUsrTA.Connection = Mdi3D.OleDbConnection2

            'Does not use Adaptor. Table updates Adaptor
            Dim sldDT As New dsEFlo.SolidDataTable
            Dim sldUsrDT As New dsEFlo.Solid_UserTableDataTable

            sldTA.Delete()
            sldUsrTA.Delete()

            Dim sldRow As dsEFlo.SolidRow
            Dim sldUsrRow As dsEFlo.Solid_UserTableRow

            'Solids
            For Each sld As GlbGeom.Solid In CMod.Solids
                'Basic Data
                sldRow = sldDT.NewSolidRow
                ' Every solid must have PartPtr and PartPtr.AssemblyPtr set. There is no Try here,
                ' so a missing pointer stops the method after both Deletes have already run.
                sldRow.AsmName = sld.PartPtr.AssemblyPtr.Name
                sldRow.ColorName = User.getColorName(sld.Color)
                sldRow.Coord = sld.Coord
                sldRow.Mat = sld.Mat.Name
                sldRow.Name = sld.Name
                sldRow.PartName = sld.PartPtr.Name
                ' TypeName holds the runtime class name without its namespace: a GlbGeom.Prism
                ' solid is stored as "Prism". The same naming is used for solids in
                ' GroupItem.ObjType.
                sldRow.TypeName = sld.GetType.Name
                sldRow.Hidden = sld.Hidden
                sldRow.Include = sld.Include
                sldRow.Overwrite = sld.Overwrite
                sldRow.X1 = sld.X1
                sldRow.Y1 = sld.Y1
                sldRow.Z1 = sld.Z1
                ' PriorityIndex is whatever position CMod.Solid_IndexOf reports for this solid, so
                ' the stored order follows that lookup rather than the loop order.
                sldRow.PriorityIndex = CMod.Solid_IndexOf((sld))

                sldRow.ImportedFilePath = sld.ImportFilePath

                'Solid_Basic Data
                If TypeOf sld Is GlbGeom.Solid_Basic Then
                    With CType(sld, GlbGeom.Solid_Basic)
                        sldRow.dimType = .dimType
                        sldRow.X2 = .X2
                        sldRow.Y2 = .Y2
                        sldRow.Z2 = .Z2
                        If TypeOf sld Is GlbGeom.Enclosure Then
                            ' EncThick is written only when the solid is also an Enclosure; for
                            ' any other Solid_Basic it is left unset.
                            sldRow.EncThick = CType(sld, GlbGeom.Enclosure).EncThick
                        End If
                    End With
                    'Solid_Complex Data
                ElseIf TypeOf sld Is GlbGeom.Solid_Complex Then
                    With CType(sld, GlbGeom.Solid_Complex)
                        sldRow.BestApprox = .BestApprox
                        sldRow.CrossType = .CrossType
                        sldRow.ExtDir = .ExtDir
                        sldRow.ExtDist = .ExtDist
                        sldRow.Tolerance = .Tolerance
                        If TypeOf sld Is GlbGeom.Prism Then
                            ' The four L values are read through repeated casts of the same
                            ' object, one cast per column.
                            sldRow.L1 = CType(sld, GlbGeom.Prism).L1
                            sldRow.L1Scale = CType(sld, GlbGeom.Prism).L1Scale
                            sldRow.L2 = CType(sld, GlbGeom.Prism).L2
                            sldRow.L2Scale = CType(sld, GlbGeom.Prism).L2Scale
                        ElseIf TypeOf sld Is GlbGeom.Solid_UserDefined Then
                            ' ptIdx restarts at 0 for each user-defined solid, so Index is
                            ' numbered per solid. Points belonging to different solids are told
                            ' apart only by SolidName, which means solid names must differ for the
                            ' outlines to stay separate.
                            Dim ptIdx As Integer = 0
                            For Each kp As GlbGeom.Point_XY In CType(sld, GlbGeom.Solid_UserDefined).UserXY
                                sldUsrRow = sldUsrDT.NewSolid_UserTableRow
                                sldUsrRow.SolidName = sld.Name
                                sldUsrRow.X = kp.X
                                sldUsrRow.Y = kp.Y
                                ' Index is the point's position in the list, so equal points keep
                                ' distinct indexes: a list A, B, A is stored as 0, 1, 2.
                                sldUsrRow.Index = ptIdx
                                sldUsrDT.Rows.Add(sldUsrRow)
                                ptIdx += 1
                            Next
                        End If
                    End With
                Else 'TypeOf solid is group
                End If

                ' The Solid row is added only after all subtype-specific columns have been set, so
                ' it is inserted complete.
                sldDT.Rows.Add(sldRow)
            Next

            'Updating Database
            sldTA.Update(sldDT)
            ' The solid rows are sent before the outline-point rows that name them.
            sldUsrTA.Update(sldUsrDT)
            sldDT.AcceptChanges()
            sldUsrDT.AcceptChanges()

        End Sub

        ''' <summary>
        ''' Writes every block found in each solid's Components dictionary. Only the values are
        ''' iterated; the dictionary keys are not stored apart from whatever blk.ID holds.
        ''' </summary>
        Private Sub SaveBlocksToDB()
            'Uses Adaptor. Adaptor updates table
            Dim blkTA As New dsEFloTableAdapters.BlockTableAdapter()
            blkTA.Connection = Mdi3D.OleDbConnection2

            'Does not use Adaptor. Table updates Adaptor
            Dim blkDT As New dsEFlo.BlockDataTable
            Dim blkRow As dsEFlo.BlockRow

            blkTA.Delete()

            'Blocks
            For Each sld As GlbGeom.Solid In CMod.Solids
                For Each blk As GlbBlk.Block In sld.Components.Values
                    blkRow = blkDT.NewBlockRow
                    blkRow.ID = blk.ID
                    ' SolidName comes from the block's own Solid reference, not from the loop
                    ' variable, so it records whichever solid the block points to.
                    blkRow.SolidName = blk.Solid.Name
                    blkRow.X1 = blk.X1
                    blkRow.Y1 = blk.Y1
                    blkRow.Z1 = blk.Z1
                    blkRow.X2 = blk.X2
                    blkRow.Y2 = blk.Y2
                    blkRow.Z2 = blk.Z2
                    blkRow.CutOut = blk.CutOut
                    ' The initial temperature is saved as the string field strInitTemp, exactly as
                    ' the block holds it.
                    blkRow.strInitTemp = blk.strInitTemp
                    blkDT.Rows.Add(blkRow)
                Next
            Next

            'Updating Database
            blkTA.Update(blkDT)
            blkDT.AcceptChanges()

        End Sub

        ''' <summary>
        ''' Save KeyPoint Mesh to the Database file
        ''' </summary>
        Private Sub SaveKeyPointMeshToDB()
            'Uses Adaptor. Adaptor updates table
            Dim msTA As New dsEFloTableAdapters.KeyPointMeshTableAdapter()
            msTA.Connection = Mdi3D.OleDbConnection2

            'Does not user adaptor. Table updates adaptor
            Dim msDT As New dsEFlo.KeyPointMeshDataTable
            Dim msRow As dsEFlo.KeyPointMeshRow

            ' The whole KeyPointMesh table is cleared, but only modified keys are written back.
            ' Unmodified keys therefore have no row after a save.
            msTA.Delete()

            ' Index is the key's position in the full KeyPntsX list, not a count of saved rows, so
            ' gaps are kept. With keys 0 to 3 where only keys 1 and 3 are modified, the rows get
            ' Index 1 and 3.
            For Each k As GlbKey.Key In CMod.MeshProperties.KeyPntsX
                If k.Modified Then
                    msRow = msDT.NewKeyPointMeshRow
                    ' The Direction letter is the only thing that tells X, Y and Z rows apart,
                    ' since their Index values can repeat across axes.
                    msRow.Direction = "X"
                    msRow.DxMax = k.Dxmx
                    msRow.GradeL = k.Grdl
                    msRow.GradeR = k.Grdr
                    msRow.Index = CMod.MeshProperties.KeyPntsX.IndexOf(k)
                    msRow.Method = k.MshTp
                    msRow.NumCVs = k.Ncv
                    msRow.Ratio = k.Rfl
                    msRow.ThickL = k.Dxl
                    msRow.ThickR = k.Dxr
                    msDT.Rows.Add(msRow)
                End If
            Next

            ' Same mapping as the X loop, with positions taken from KeyPntsY.
            For Each k As GlbKey.Key In CMod.MeshProperties.KeyPntsY
                If k.Modified Then
                    msRow = msDT.NewKeyPointMeshRow
                    msRow.Direction = "Y"
                    msRow.DxMax = k.Dxmx
                    msRow.GradeL = k.Grdl
                    msRow.GradeR = k.Grdr
                    msRow.Index = CMod.MeshProperties.KeyPntsY.IndexOf(k)
                    msRow.Method = k.MshTp
                    msRow.NumCVs = k.Ncv
                    msRow.Ratio = k.Rfl
                    msRow.ThickL = k.Dxl
                    msRow.ThickR = k.Dxr
                    msDT.Rows.Add(msRow)
                End If
            Next

            ' Same mapping as the X loop, with positions taken from KeyPntsZ.
            For Each k As GlbKey.Key In CMod.MeshProperties.KeyPntsZ
                If k.Modified Then
                    msRow = msDT.NewKeyPointMeshRow
                    msRow.Direction = "Z"
                    msRow.DxMax = k.Dxmx
                    msRow.GradeL = k.Grdl
                    msRow.GradeR = k.Grdr
                    msRow.Index = CMod.MeshProperties.KeyPntsZ.IndexOf(k)
                    msRow.Method = k.MshTp
                    msRow.NumCVs = k.Ncv
                    msRow.Ratio = k.Rfl
                    msRow.ThickL = k.Dxl
                    msRow.ThickR = k.Dxr
                    msDT.Rows.Add(msRow)
                End If
            Next

            ' One Update writes the rows for all three axes together.
            msTA.Update(msDT)
            msDT.AcceptChanges()

        End Sub

        ''' <summary>
        ''' Writes one UserKey row per entry of CMod.UserKeys. Each key gets its own Try, so a key
        ''' whose row cannot be built is reported and skipped while the rest are still saved.
        ''' </summary>
        Private Sub SaveUserKeysToDB()
            'Uses Adaptor. Adaptor updates table
            Dim ukTA As New dsEFloTableAdapters.UserKeyTableAdapter()
            ukTA.Connection = Mdi3D.OleDbConnection2

            'Does not use Adaptor. Table updates Adaptor
            Dim ukDT As New dsEFlo.UserKeyDataTable
            Dim ukRow As dsEFlo.UserKeyRow

            ukTA.Delete()

            'UserKeys
            For Each key As GlbKey.UserKey In CMod.UserKeys
                ' A key with PartPtr set to Nothing throws a NullReferenceException at the next
                ' lines. That exception is caught below, and the half-built row is never added to
                ' the table.
                Try
                    ukRow = ukDT.NewUserKeyRow
                    ukRow.AsmName = key.PartPtr.AssemblyPtr.Name
                    ' The Direction column is filled from key.Coord, and that same Coord value
                    ' appears in the warning text.
                    ukRow.Direction = key.Coord
                    ukRow.PartName = key.PartPtr.Name
                    ukRow.Val = key.ValNK
                    ukDT.Rows.Add(ukRow)
                Catch ex As Exception
                    ' The warning names the key by its Coord and ValNK, since those are the values
                    ' still available when the part lookup has failed.
                    User.PrintWarn(key.Coord & " " & key.ValNK & " not saved to database. " & ex.Message)
                End Try
            Next

            'Updating Database
            ukTA.Update(ukDT)
            ukDT.AcceptChanges()

        End Sub

        ''' <summary>
        ''' Public entry point that saves a caller-supplied material list rather than a CMod
        ''' collection. It skips the current fluid's material and any material named "fluid". Each
        ''' saved material's temperature-dependent properties go to TempDepProp, keyed by
        ''' MaterialName.
        ''' </summary>
        Public Sub SaveMaterialsToDB(ByVal matList As List(Of GlbMat.Material))
            'Uses Adaptor. Adaptor updates table
            Dim matTA As New dsEFloTableAdapters.MaterialTableAdapter()
            matTA.Connection = Mdi3D.OleDbConnection2

            Dim tempTA As New dsEFloTableAdapters.TempDepPropTableAdapter()
            tempTA.Connection = Mdi3D.OleDbConnection2

            'Does not use Adaptor. Table updates Adaptor
            Dim matDT As New dsEFlo.MaterialDataTable
            Dim tempDT As New dsEFlo.TempDepPropDataTable

            matTA.Delete()
            tempTA.Delete()

            Dim matRow As dsEFlo.MaterialRow
            Dim tempRow As dsEFlo.TempDepPropRow

            'Materials
            For Each mat As GlbMat.Material In matList
                ' The comparison ignores case: if the current fluid material is named "Air", then
                ' materials named "air" or "AIR" are skipped, and so are "Fluid" and "FLUID".
                ' CMod.Fluid_CurrentMaterial must not be Nothing here, or the name read throws.
                If mat.Name.ToLower <> CMod.Fluid_CurrentMaterial.Name.ToLower _
                AndAlso mat.Name.ToLower <> "fluid" Then
                    matRow = matDT.NewMaterialRow
                    matRow.Alpha = mat.Alpha
                    matRow.ColorName = User.getColorName(mat.Color)
                    matRow.Comment = mat.Comment
                    matRow.ElecRho = mat.ElecRho
                    matRow.Emissivity = mat.Emissivity
                    matRow.Name = mat.Name
                    matRow.Rho = mat.Rho
                    matRow.SWorth = mat.SWorth
                    matRow.SWTmp = mat.SWTmp
                    matRow.Tref = mat.Tref

                    ' Property rows carry the material's name, so saved materials need unique
                    ' names to keep their property sets apart.
                    For Each prop As GlbMat.TempDepProp In mat.TempDepProps
                        tempRow = tempDT.NewTempDepPropRow
                        tempRow.MaterialName = mat.Name
                        tempRow.Cp = prop.Cp
                        tempRow.Kx = prop.Kx
                        tempRow.Ky = prop.Ky
                        tempRow.Kz = prop.Kz
                        tempRow.Temp = prop.Temp
                        tempDT.Rows.Add(tempRow)
                    Next prop

                    matDT.Rows.Add(matRow)
                End If
            Next mat

            'Updating Database
            matTA.Update(matDT)
            ' The material rows are written before the property rows that name them.
            tempTA.Update(tempDT)
            matDT.AcceptChanges()
            tempDT.AcceptChanges()

        End Sub

        ''' <summary>
        ''' Saves only CMod.Fluid_Current: after both Deletes, the Fluid table holds exactly one row
        ''' and FluidProp holds only that fluid's properties.
        ''' </summary>
        Private Sub SaveCurrentFluidToDB()

            'Uses Adaptor. Adaptor updates table
            Dim fluidTA As New dsEFloTableAdapters.FluidTableAdapter
            fluidTA.Connection = Mdi3D.OleDbConnection2

            Dim propTA As New dsEFloTableAdapters.FluidPropTableAdapter
            propTA.Connection = Mdi3D.OleDbConnection2

            'Does not use Adaptor. Table updates Adaptor
            Dim fluidDT As New dsEFlo.FluidDataTable
            Dim propDT As New dsEFlo.FluidPropDataTable

            fluidTA.Delete()
            propTA.Delete()

            Dim fluidRow As dsEFlo.FluidRow
            Dim propRow As dsEFlo.FluidPropRow

            fluidRow = fluidDT.NewFluidRow
            fluidRow.Name = CMod.Fluid_Current.Name

            fluidRow.UserSW = CMod.Fluid_Current.UserSw

            ' Each property becomes one FluidProp row tied to the fluid by its name. A fluid with
            ' no properties still gets its Fluid row.
            For Each prop As GlbMat.FluidProp In CMod.Fluid_Current.FluidProps
                propRow = propDT.NewFluidPropRow
                propRow.Beta = prop.Beta
                propRow.Cp = prop.Cp
                propRow.FluidName = CMod.Fluid_Current.Name
                propRow.K = prop.K
                propRow.Mu = prop.Mu
                propRow.Rho = prop.Rho
                propRow.Temp = prop.Temp
                propDT.Rows.Add(propRow)
            Next prop

            fluidDT.Rows.Add(fluidRow)

            'Updating Database
            fluidTA.Update(fluidDT)
            ' The Fluid row is written before the property rows that reference it by FluidName.
            propTA.Update(propDT)
            fluidDT.AcceptChanges()
            propDT.AcceptChanges()

        End Sub
        ''' <summary>
        ''' Uses the same two tables as SaveCurrentFluidToDB, but writes every fluid in
        ''' GlbMat.Fluids, each with its own property rows.
        ''' </summary>
        Public Sub SaveFluidsToDB()

            'Uses Adaptor. Adaptor updates table
            Dim fluidTA As New dsEFloTableAdapters.FluidTableAdapter
            fluidTA.Connection = Mdi3D.OleDbConnection2

            Dim propTA As New dsEFloTableAdapters.FluidPropTableAdapter
            propTA.Connection = Mdi3D.OleDbConnection2

            'Does not use Adaptor. Table updates Adaptor
            Dim fluidDT As New dsEFlo.FluidDataTable
            Dim propDT As New dsEFlo.FluidPropDataTable

            fluidTA.Delete()
            propTA.Delete()

            Dim fluidRow As dsEFlo.FluidRow
            Dim propRow As dsEFlo.FluidPropRow

            ' Fluid names link the two tables, so two fluids with the same name would mix their
            ' property rows on load.
            For Each fluid As GlbMat.Fluid In GlbMat.Fluids
                fluidRow = fluidDT.NewFluidRow
                fluidRow.Name = fluid.Name

                fluidRow.UserSW = fluid.UserSw

                For Each prop As GlbMat.FluidProp In fluid.FluidProps
                    propRow = propDT.NewFluidPropRow
                    propRow.Beta = prop.Beta
                    propRow.Cp = prop.Cp
                    propRow.FluidName = fluid.Name
                    propRow.K = prop.K
                    propRow.Mu = prop.Mu
                    propRow.Rho = prop.Rho
                    propRow.Temp = prop.Temp
                    propDT.Rows.Add(propRow)
                Next prop

                fluidDT.Rows.Add(fluidRow)
            Next fluid

            'Updating Database
            fluidTA.Update(fluidDT)
            ' Parent rows are written before child rows, matching the order used in the other
            ' paired saves.
            propTA.Update(propDT)
            fluidDT.AcceptChanges()
            propDT.AcceptChanges()

        End Sub

        ''' <summary>
        ''' Saves the Values of the passed dictionary; the dictionary's keys themselves are not
        ''' stored, only corr.Name. Each row holds two sets of seven coefficients, forC0 to forC6
        ''' and natC0 to natC6, plus n and Type.
        ''' </summary>
        Public Sub SaveCorrelationsToDB(ByVal corrList As EFloDictionary(Of GlbBC.Correlation))
            'Uses Adaptor. Adaptor updates table
            Dim corrTA As New dsEFloTableAdapters.CorrelationTableAdapter
            corrTA.Connection = Mdi3D.OleDbConnection2

            'Does not use Adaptor. Table updates Adaptor
            Dim corrDT As New dsEFlo.CorrelationDataTable

            ' The table is cleared before rows are built, so an empty dictionary leaves the
            ' Correlation table empty.
            corrTA.Delete()
            Dim corrRow As dsEFlo.CorrelationRow

            'Correlations
            For Each corr As GlbBC.Correlation In corrList.Values
                corrRow = corrDT.NewCorrelationRow
                corrRow.forC0 = corr.forC0
                corrRow.forC1 = corr.forC1
                corrRow.forC2 = corr.forC2
                corrRow.forC3 = corr.forC3
                corrRow.forC4 = corr.forC4
                corrRow.forC5 = corr.forC5
                corrRow.forC6 = corr.forC6
                corrRow.n = corr.n
                corrRow.Name = corr.Name
                corrRow.natC0 = corr.natC0
                corrRow.natC1 = corr.natC1
                corrRow.natC2 = corr.natC2
                corrRow.natC3 = corr.natC3
                corrRow.natC4 = corr.natC4
                corrRow.natC5 = corr.natC5
                corrRow.natC6 = corr.natC6
                corrRow.Type = corr.Type
                corrDT.Rows.Add(corrRow)
            Next

            corrTA.Update(corrDT)
            corrDT.AcceptChanges()

        End Sub

        ''' <summary>
        ''' Writes one Group row per group, plus one GroupItem row per member, across five member
        ''' kinds. Each member is identified by its name and type, together with the group's name.
        ''' </summary>
        Private Sub SaveGroupsToDB()
            Dim grpTA As New dsEFloTableAdapters.GroupTableAdapter
            grpTA.Connection = Mdi3D.OleDbConnection2

            Dim grpItemTA As New dsEFloTableAdapters.GroupItemTableAdapter
            grpItemTA.Connection = Mdi3D.OleDbConnection2
            Dim grpDT As New dsEFlo.GroupDataTable
            Dim grpItemDT As New dsEFlo.GroupItemDataTable

            grpTA.Delete()
            grpItemTA.Delete()

            Dim grpRow As dsEFlo.GroupRow
            Dim grpItemRow As dsEFlo.GroupItemRow

            For Each grp As GlbGroup.Group In CMod.Groups
                grpRow = grpDT.NewGroupRow
                grpRow.Name = grp.Name

                'Solids
                For Each sld As GlbGeom.Solid In grp.Solids
                    grpItemRow = grpItemDT.NewGroupItemRow
                    grpItemRow.ObjName = sld.Name
                    ' Solids and BCs store their runtime class name as ObjType, such as "Prism"
                    ' for a prism solid. Links, nodes and vias store the fixed words "Link",
                    ' "Node" and "Via".
                    grpItemRow.ObjType = sld.GetType.Name
                    grpItemRow.GroupName = grp.Name
                    grpItemDT.Rows.Add(grpItemRow)
                Next sld

                'BCs
                For Each bc As GlbBC.BC In grp.BCList
                    grpItemRow = grpItemDT.NewGroupItemRow
                    grpItemRow.ObjName = bc.Name
                    grpItemRow.ObjType = bc.GetType.Name
                    grpItemRow.GroupName = grp.Name
                    grpItemDT.Rows.Add(grpItemRow)
                Next bc

                'Links
                For Each link As GlbLink.Link In grp.Links.Values
                    grpItemRow = grpItemDT.NewGroupItemRow
                    grpItemRow.ObjName = link.Name
                    grpItemRow.ObjType = "Link"
                    grpItemRow.GroupName = grp.Name
                    grpItemDT.Rows.Add(grpItemRow)
                Next link

                'Nodes
                For Each node As GlbLink.Node In grp.Nodes
                    grpItemRow = grpItemDT.NewGroupItemRow
                    grpItemRow.ObjName = node.Name
                    grpItemRow.ObjType = "Node"
                    grpItemRow.GroupName = grp.Name
                    grpItemDT.Rows.Add(grpItemRow)
                Next node

                'Vias
                For Each via As GlbVia.Via In grp.Vias.Values
                    grpItemRow = grpItemDT.NewGroupItemRow
                    grpItemRow.ObjName = via.Name
                    grpItemRow.ObjType = "Via"
                    grpItemRow.GroupName = grp.Name
                    grpItemDT.Rows.Add(grpItemRow)
                Next via

                ' The Group row is added after its items, but the two tables are separate, and
                ' Update still writes groups before items.
                grpDT.Rows.Add(grpRow)

            Next grp

            'Updating Database
            grpTA.Update(grpDT)
            ' The item rows are sent after their group rows.
            grpItemTA.Update(grpItemDT)
            grpDT.AcceptChanges()
            grpItemDT.AcceptChanges()

        End Sub

        ''' <summary>
        ''' Saves the coordinate frames in CMod.CoordFrames except the first.
        ''' </summary>
        Private Sub SaveCoordFramesToDB()
            'Uses Adaptor. Adaptor updates table
            Dim coordTA As New dsEFloTableAdapters.CoordFrameTableAdapter()
            coordTA.Connection = Mdi3D.OleDbConnection2

            'Does not use Adaptor. Table updates Adaptor
            Dim coordDT As New dsEFlo.CoordFrameDataTable
            Dim coordRow As dsEFlo.CoordFrameRow

            coordTA.Delete()

            'Coordinate Frames
            For i As Integer = 1 To CMod.CoordFrames.Count - 1
                Dim cf As GlbBlk.CoordFrame = CMod.CoordFrames(i)
                coordRow = coordDT.NewCoordFrameRow
                coordRow.Hidden = cf.Hidden
                coordRow.Name = cf.Name
                coordRow.X = cf.X
                ' Each frame stores a position (X, Y, Z) and the two direction values Xdir and
                ' Ydir.
                coordRow.XDir = cf.Xdir
                coordRow.Y = cf.Y
                coordRow.YDir = cf.Ydir
                coordRow.Z = cf.Z
                coordDT.Rows.Add(coordRow)
            Next i

            'Updating Database
            coordTA.Update(coordDT)
            ' AcceptChanges after Update leaves this local table with no pending changes; the
            ' table is not used after this method returns.
            coordDT.AcceptChanges()

        End Sub

#End Region

    End Class

End Module
