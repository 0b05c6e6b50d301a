''' <summary>
''' Describes a board solid as a stack of thin layers and turns that stack into model objects. A
''' layer string of bracketed entries is parsed by SetLayersAndReturnLayerThickness into Layer
''' objects, which also places the layers along the board's smallest dimension unless their offsets
''' are given. create_board_layers or modify_board_layers then either builds one cuboid per layer
''' inside a cuboid board, or replaces the board by a single thickness-weighted material from
''' CreateAdjMaterialFromBoardAndLayers. Each BoardLayers is registered in EMod.lstBoardsLayers
''' under its solid name, and a second create call for that name goes to modify_board_layers on the
''' registered instance.
''' </summary>
Module GlbLayer
    ''' <summary>
    ''' One layer of the stack; Create keeps Thickness and OzCopper consistent, and Amin is the
    ''' offset of the layer's lower face from the board's lower face along the board's smallest
    ''' dimension.
    ''' </summary>
    <Serializable()> Public Class Layer
        Public Thickness As Double         'Layer thickness
        Public OzCopper As Double
        Public InOzCu As Boolean
        Public Amin As Double
        Public mat As GlbMat.MaterialE   'Layer Material
        ''' <summary>
        ''' Set only when the layer is built as its own cuboid, and used by modify_board_layers to
        ''' delete that cuboid when the layers are replaced.
        ''' </summary>
        Public realSolid As GlbGeom.Solid   'The Cuboid Solid
        ''' <summary>
        ''' Only one of thickness_ and ozCopper_ is used, picked by InOzCu_, and the other field is
        ''' derived from it at 0.000035 per ounce scaled by EMod.LengthUnit.ConversionMult, so both
        ''' describe the same layer; e.g. 2 oz with a multiplier of 1 gives a thickness of 0.00007.
        ''' realSolid is not touched here.
        ''' </summary>
        Public Sub Create(ByVal thickness_ As Double, ByVal ozCopper_ As Double, ByVal InOzCu_ As Boolean, ByVal Amin_ As Double, ByVal mat_ As GlbMat.MaterialE) 'created a layer and a cuboid to fit layer
            InOzCu = InOzCu_
            If InOzCu Then
                OzCopper = ozCopper_
                Thickness = OzCopper * 0.000035 / EMod.LengthUnit.ConversionMult  'Convert Oz of Cu to thickness in IPC std.
            Else
                Thickness = thickness_
                OzCopper = Thickness * EMod.LengthUnit.ConversionMult / 0.000035
            End If
            Amin = Amin_
            mat = mat_
        End Sub
    End Class

    ''' <summary>
    ''' Layer stack of one board solid, with the flags that choose how the stack is placed and how
    ''' it is modelled.
    ''' </summary>
    <Serializable()> Public Class BoardLayers
        Public Board As GlbGeom.Solid
        Public GeneratedBoardMat As GlbMat.MaterialE 'This contains the adj material combined from board material and layers
        Public SpecifyDimension As Boolean 'True - Specify lengths in the layers, False - fill in space with rest of thickness
        Public IncludeAllLayers As Boolean 'True - Include each individual layer Cuboid, False - Put full thickness into Stack Up Material
        Public TopOfBoardIsLayer As Boolean 'True - First Layer in List is at top of board, False - add space at top of board
        Public RecreateMatAtRun As Boolean 'True - Recreate the material at each run, False - Only recreate if the material has yet to be created
        ''' <summary>
        ''' Order matters: with TopOfBoardIsLayer the first entry sits at the top of the board and
        ''' the rest are placed upward from the bottom.
        ''' </summary>
        Public lstLayers As New List(Of Layer)
        ''' <summary>
        ''' Writes each layer as [Thickness OzCopper InOzCu Amin MaterialName], e.g. [0.035 1 True
        ''' 0.5 Cu], the format SetLayersAndReturnLayerThickness reads; because the reader splits on
        ''' spaces and ']', material names must contain neither to read back.
        ''' </summary>
        Public Function getLayerStr() As String
            getLayerStr = ""
            For Each L As Layer In lstLayers
                getLayerStr += "[" & L.Thickness & " " & L.OzCopper & " " & L.InOzCu & " " & L.Amin & " " & L.mat.Name & "]"
            Next
        End Function

        ''' <summary>
        ''' Replaces lstLayers with the layers parsed from LayerStr_, checks that they fit in the
        ''' board's smallest dimension and, unless SpecifyDimension is set, recomputes every Amin.
        ''' Returns the summed layer thickness, which callers subtract from the board thickness to
        ''' get the space left for board material. Board must already be set.
        ''' </summary>
        Public Function SetLayersAndReturnLayerThickness(ByVal LayerStr_ As String) As Double
            ' Trimming the final ']' first keeps Split from giving an empty last entry: '[a][b]'
            ' becomes '[a][b' and then '[a' and '[b'.
            Dim strLayers() As String = LayerStr_.TrimEnd("]"c).Split("]"c)
            ' The list is cleared before the empty check, so an empty string leaves the board with
            ' no layers and returns 0 without placing anything.
            lstLayers.Clear()
            Dim Layer_Thick As Double, Oz_Cu As Double, InOzCu As Boolean, Amin As Double, mat As String
            If LayerStr_ = "" Then
                Return 0
            End If
            For i As Integer = 0 To strLayers.Length - 1
                strLayers(i) = strLayers(i).TrimStart("["c) 'remove [
                Dim SubStr() As String = strLayers(i).Split(" "c)
                ' Each entry needs at least five space-separated fields; for an ounce-based layer
                ' the thickness read here is ignored because Create recomputes it from Oz_Cu.
                Layer_Thick = CDbl(SubStr(0))
                Oz_Cu = CDbl(SubStr(1))
                InOzCu = CBool(SubStr(2))
                Amin = CDbl(SubStr(3))
                mat = SubStr(4)

                Dim L As New Layer
                L.Create(Layer_Thick, Oz_Cu, InOzCu, Amin, GlbDefinition.User.getMatFromNameOrCreateNew(mat))
                lstLayers.Add(L)
            Next
            If lstLayers.Count = 0 Then Throw New Exception("No layers added")
            'Determine Thickness of a Generic Board and Space Needed to be filled in.
            Dim sBrd As Double = Board.SmallestDimVal
            Dim sDir As GlbGeom.PlnDirEnum = Board.SmallestDir
            Dim TotLayer_Thick As Double = 0
            For Each L In lstLayers
                TotLayer_Thick += L.Thickness
            Next
            Dim InsulatSpace As Double = sBrd - TotLayer_Thick
            ' Raised after lstLayers already holds the new layers, so the list stays replaced even
            ' when this throws.
            If InsulatSpace < 0.0 Then Throw New Exception("Layers are too thick. Please remove layers or make the board thicker.")

            ' With SpecifyDimension set, the Amin values read from the string are kept unchanged.
            If SpecifyDimension = False Then 'Have to determine Amins
                If TopOfBoardIsLayer Then 'place first Layer at first index and space at bottom
                    Dim fstLayer As Layer = lstLayers(0)
                    ' Example: board 1.6 with three 0.035 layers puts the first layer at Amin
                    ' 1.565, gives spacing 1.495/3 ≈ 0.4983, and places the later layers
                    ' at 0.4983 and 1.0317.
                    Dim fstLayerAmin_IR = InsulatSpace
                    fstLayer.Amin = sBrd - fstLayer.Thickness
                    ' The free space is split into as many gaps as there are layers: one gap below
                    ' each lower layer, and the last gap between the highest of them and the first
                    ' layer at the top; a single layer gets all the space below it.
                    Dim Spacing = fstLayerAmin_IR / lstLayers.Count
                    Dim iterAmin As Double = 0
                    If lstLayers.Count > 1 Then
                        For i As Integer = 1 To lstLayers.Count - 1
                            Dim L As Layer = lstLayers(i)
                            iterAmin += Spacing
                            L.Amin = iterAmin
                            iterAmin += L.Thickness
                        Next
                    End If
                Else 'place space at first index and first Layer First
                    ' Here there is one gap more than there are layers, so the space is shared
                    ' evenly below, between and above them; e.g. a 1.6 board with two 0.035 layers
                    ' gives gaps of 0.51, Amin 0.51 and 1.055, and 0.51 left above the top layer.
                    Dim Spacing = InsulatSpace / (lstLayers.Count + 1)
                    Dim iterAmin As Double = 0
                    For Each L In lstLayers
                        iterAmin += Spacing
                        L.Amin = iterAmin
                        iterAmin += L.Thickness
                    Next
                End If
            End If

            Return TotLayer_Thick
        End Function

        ''' <summary>
        ''' Parses the string arguments, sets Board and the layers, then either cuts layer cuboids
        ''' or builds the substitute material, and registers this instance; if the solid already has
        ''' layers, the registered instance is modified instead and this one is not changed.
        ''' </summary>
        Public Sub create_board_layers(ByVal SolidName_ As String, ByVal SpecifyDim_ As String, ByVal IncludeLayers_ As String, ByVal TopBoardIsLayer_ As String, ByVal LayerStr_ As String, ByVal RecreateMatAtRun_ As String)
            If EMod.lstBoardsLayers.ContainsKey(SolidName_) Then
                modify_board_layers(SolidName_, SpecifyDim_, IncludeLayers_, TopBoardIsLayer_, LayerStr_, RecreateMatAtRun_)
            Else
                GlbDefinition.User.incMultiFuncLevel()
                ' The Finally restores the nesting level even when parsing or creation throws,
                ' while the command is logged only after the Try completes.
                Try
                'first set the board object
                Board = EMod.Solid_GetByName(SolidName_)

                'The Parameters for the Board:
                SpecifyDimension = CBool(SpecifyDim_)
                IncludeAllLayers = CBool(IncludeLayers_)
                TopOfBoardIsLayer = CBool(TopBoardIsLayer_)
                RecreateMatAtRun = CBool(RecreateMatAtRun_)

                Dim TotLayerThickness As Double = SetLayersAndReturnLayerThickness(LayerStr_)

                If IncludeAllLayers Then 'Otherwise, board is represented entirely by 1 material stack
                    If TypeOf Board Is GlbGeom.Cuboid Then
                        Dim bCub As GlbGeom.Cuboid = Board
                        ' All six bounds start as the board's; only the pair on the stacking axis
                        ' is replaced per layer, so each layer cuboid spans the board's full
                        ' extent on the other two axes. E.g. a board from Z 0 to 1.6 stacked on Z,
                        ' with Amin 0.5 and thickness 0.035, gives Z 0.5 to 0.535.
                        Dim X1 As Double = bCub.X1, X2 As Double = bCub.X2, Y1 As Double = bCub.Y1, Y2 As Double = bCub.Y2,
                            Z1 As Double = bCub.Z1, Z2 As Double = bCub.Z2, sDir As GlbGeom.PlnDirEnum = Board.SmallestDir
                        For Each L As Layer In lstLayers
                            Dim CreatedLayer As New GlbGeom.Cuboid
                            Select Case sDir
                                Case GlbGeom.PlnDirEnum.Xneg, GlbGeom.PlnDirEnum.Xpos
                                    ' Amin is measured from the board's lower face in this
                                    ' direction.
                                    X1 = bCub.X1 + L.Amin
                                    X2 = bCub.X1 + L.Amin + L.Thickness
                                Case GlbGeom.PlnDirEnum.Yneg, GlbGeom.PlnDirEnum.Ypos
                                    Y1 = bCub.Y1 + L.Amin
                                    Y2 = bCub.Y1 + L.Amin + L.Thickness
                                Case GlbGeom.PlnDirEnum.Zneg, GlbGeom.PlnDirEnum.Zpos
                                    Z1 = bCub.Z1 + L.Amin
                                    Z2 = bCub.Z1 + L.Amin + L.Thickness
                            End Select
                            ' The index comes from EMod.Solids_Dict so each cuboid gets a fresh
                            ' Board.Name_Lyr_n name; it takes the layer's material and the board's
                            ' coordinates, overwrite setting, priority, part, assembly and colour.
                            CreatedLayer.create_cuboid(Board.Name & "_Lyr_" & GlbDefinition.User.getNextNameIndexDict(Board.Name & "_Lyr_", EMod.Solids_Dict), Board.Coord, L.mat.Name, "0", X1, X2, Y1, Y2, Z1, Z2, "False", Board.Overwrite, Board.getPriority, Board.PartPtr.AssemblyPtr.Name, Board.PartPtr.Name, GlbDefinition.User.getColorName(Board.Color), "True", "False", "0", "0")
                            ' Kept so a later modify_board_layers can find and delete this cuboid.
                            L.realSolid = CreatedLayer
                        Next
                    Else
                        Dim bImported As New GlbGeom.Solid_Imported
                    End If
                Else
                    'gather total thickness of adj material, determine dimension, and create adjusted material
                    Dim sBrd As Double = Board.SmallestDimVal
                    Dim InsulatSpace As Double = sBrd - TotLayerThickness
                    ' InsulatSpace is the board material's share of the thickness; any earlier
                    ' generated material is dropped inside CreateAdjMaterialFromBoardAndLayers.
                    Dim MatSubstitute As GlbMat.MaterialE = CreateAdjMaterialFromBoardAndLayers(InsulatSpace, sBrd)
                    GeneratedBoardMat = MatSubstitute
                End If

                If EMod.lstBoardsLayers.ContainsKey(SolidName_) = False Then
                    ' Registration is inside the Try, so a failed creation leaves the solid
                    ' without an entry and a retry is handled as a new creation.
                    EMod.lstBoardsLayers.Add(SolidName_, Me)
                End If
                Finally
                    GlbDefinition.User.decMultiFuncLevel()
                End Try
                GlbDefinition.User.PrintCmd("blyr.create_board_layers(" & SolidName_ & ", " & SpecifyDim_ & ", " & IncludeLayers_ & ", " & TopBoardIsLayer_ & ", " & LayerStr_ & ", " & RecreateMatAtRun_ & ")", True)
                ' GeneratedBoardMat stays Nothing in the cuboid branch, so the message then names
                ' an empty material.
                GlbDefinition.User.PrintComment("Board Layers for board < " & SolidName_ & " > created successfully. Material < " & If(GeneratedBoardMat IsNot Nothing, GeneratedBoardMat.Name, "") & " > created", False)
            End If
        End Sub

        ''' <summary>
        ''' Builds one material for the whole board by weighting each property by thickness share:
        ''' each layer by Thickness/boardThick and the board material by totSpace/boardThick, which
        ''' sum to 1 when totSpace is the board minus the layers. Kx, Ky, Cp and the scalars are
        ''' weighted means, while Kz combines the parts in series as boardThick over the sum of
        ''' thickness/Kz. E.g. a 1.6 board with K 0.3 and one 0.035 layer with K 400: Kx ≈
        ''' 400·0.021875 + 0.3·0.978125 ≈ 9.04, Kz ≈ 1.6/(0.035/400 + 1.565/0.3) ≈ 0.307.
        ''' </summary>
        Private Function CreateAdjMaterialFromBoardAndLayers(totSpace As Double, boardThick As Double) As GlbMat.MaterialE
            '1.) find layer cubio thickness totals in the Layer direction
            '2.) Use the thick as a weighting factor on material properties
            '3.) Use the thickness as an Area approx for resistive heating
            'Add to board with weighting factor
            Dim ElecsigAccum As Single = 0
            Dim AlphaAccum As Single = 0
            Dim RhoAccum As Single = 0
            Dim EmiAccum As Single = 0
            Dim TempRefAccum As Single = 0

            'Do the Temp dep props:
            Dim lstTDP As New List(Of GlbMat.TempDepProp)()
            ' The loop gives seven grid temperatures, stepping 100 while negative and 200 once a
            ' step passes zero: -173.15, -73.15, 126.85, 326.85, 526.85, 726.85, 926.85; each
            ' property starts at zero so the layers and the board can be added in.
            Dim prevTemp As Single = -173.15F 'start at the minimum temperture
            For i As Integer = 1 To 7 'This will create 7 T-Dep-Prop
                Dim TDP As New GlbMat.TempDepProp()
                TDP.Temp = prevTemp
                TDP.Kx = 0
                TDP.Ky = 0
                TDP.Kz = 0
                TDP.Cp = 0
                lstTDP.Add(TDP)

                prevTemp += 100
                If prevTemp > 0 Then
                    prevTemp += 100
                End If
            Next

            'engage and gather the material properties
            For Each L As Layer In lstLayers
                ' E.g. a 0.035 layer on a 1.6 board weighs 0.021875.
                Dim weightAdj As Double = L.Thickness / boardThick 'How much of material is associated with layer thickness

                AlphaAccum = CType(AlphaAccum + L.mat.Alpha * weightAdj, Single)
                ElecsigAccum = CType(ElecsigAccum + L.mat.ElecRho * weightAdj, Single)
                EmiAccum = CType(EmiAccum + L.mat.Emissivity * weightAdj, Single)
                RhoAccum = CType(RhoAccum + L.mat.Rho * weightAdj, Single)
                TempRefAccum = CType(TempRefAccum + L.mat.Tref * weightAdj, Single)

                'Do the Temp dep props:
                For Each TDP In lstTDP
                    ' Scans the layer's table, treated as ascending in Temp, for the pair around
                    ' the grid temperature: below the first entry the first entry's values are
                    ' used, above the last the last entry's, and between two entries the values
                    ' are interpolated linearly. An empty table adds nothing for that layer.
                    For i As Integer = 0 To L.mat.TempDepProps.Count - 1
                        Dim TDP_Layer As GlbMat.TempDepProp = L.mat.TempDepProps(i)

                        If i = (L.mat.TempDepProps.Count - 1) Then 'If the last temp dep prop
                            TDP.Kx += TDP_Layer.Kx * weightAdj
                            TDP.Ky += TDP_Layer.Ky * weightAdj
                            ' Kz collects thickness over conductivity, a series resistance, and is
                            ' turned back into a conductivity only in the board pass below.
                            TDP.Kz += L.Thickness / TDP_Layer.Kz 'Summed inverted
                            TDP.Cp += TDP_Layer.Cp * weightAdj
                        Else
                            If TDP_Layer.Temp > TDP.Temp Then 'accept
                                TDP.Kx += TDP_Layer.Kx * weightAdj
                                TDP.Ky += TDP_Layer.Ky * weightAdj
                                TDP.Kz += L.Thickness / TDP_Layer.Kz 'Summed inverted
                                TDP.Cp += TDP_Layer.Cp * weightAdj
                                Exit For
                            Else
                                Dim TDP_Layer_2 As GlbMat.TempDepProp = L.mat.TempDepProps(i + 1)
                                If TDP_Layer_2.Temp >= TDP.Temp Then 'interpolate required
                                    Dim dTemp As Single = TDP_Layer_2.Temp - TDP_Layer.Temp
                                    ' E.g. entries at 0 and 200 with Kx 100 and 200 and a grid
                                    ' temperature of 126.85 give weight 0.634 and Kx ≈ 163.4.
                                    Dim weight As Single = (TDP.Temp - TDP_Layer.Temp) / dTemp
                                    Dim KxInterp As Single = (TDP_Layer_2.Kx - TDP_Layer.Kx) * weight + TDP_Layer.Kx
                                    Dim KyInterp As Single = (TDP_Layer_2.Ky - TDP_Layer.Ky) * weight + TDP_Layer.Ky
                                    Dim KzInterp As Single = (TDP_Layer_2.Kz - TDP_Layer.Kz) * weight + TDP_Layer.Kz
                                    Dim CpInterp As Single = (TDP_Layer_2.Cp - TDP_Layer.Cp) * weight + TDP_Layer.Cp

                                    TDP.Kx += KxInterp * weightAdj
                                    TDP.Ky += KyInterp * weightAdj
                                    TDP.Kz += L.Thickness / KzInterp 'Summed inverted
                                    TDP.Cp += CpInterp * weightAdj
                                    Exit For
                                End If
                            End If
                        End If
                    Next
                Next
            Next

            'Now Add Board Properties:
            Dim bdWeighting As Double = totSpace / boardThick 'How much of material is the board
            Dim bdMat As GlbMat.MaterialE = Board.mat
            AlphaAccum = CType(AlphaAccum + bdMat.Alpha * bdWeighting, Single)
            ElecsigAccum = CType(ElecsigAccum + bdMat.ElecRho * bdWeighting, Single)
            EmiAccum = CType(EmiAccum + bdMat.Emissivity * bdWeighting, Single)
            RhoAccum = CType(RhoAccum + bdMat.Rho * bdWeighting, Single)
            TempRefAccum = CType(TempRefAccum + bdMat.Tref * bdWeighting, Single)
            Dim InvKz As Single = 0

            'Do the Temp dep props:
            For Each TDP In lstTDP
                For i As Integer = 0 To Board.mat.TempDepProps.Count - 1
                    Dim TDP_bd As GlbMat.TempDepProp = Board.mat.TempDepProps(i)

                    If i = (Board.mat.TempDepProps.Count - 1) Then 'If the last temp dep prop
                        TDP.Kx += TDP_bd.Kx * bdWeighting
                        TDP.Ky += TDP_bd.Ky * bdWeighting
                        ' Adds the board's resistance to the layer sum and converts the total back
                        ' to a conductivity over boardThick; this happens only when the board
                        ' material has at least one TempDepProp, otherwise Kz keeps the raw
                        ' resistance sum.
                        InvKz = CType(TDP.Kz + totSpace / TDP_bd.Kz, Single)
                        TDP.Kz = boardThick / InvKz 'Summed inverted
                        TDP.Cp += TDP_bd.Cp * bdWeighting
                    Else
                        If TDP_bd.Temp > TDP.Temp Then 'accept
                            TDP.Kx += TDP_bd.Kx * bdWeighting
                            TDP.Ky += TDP_bd.Ky * bdWeighting
                            InvKz = CType(TDP.Kz + totSpace / TDP_bd.Kz, Single)
                            TDP.Kz = boardThick / InvKz 'Summed inverted
                            TDP.Cp += TDP_bd.Cp * bdWeighting
                            Exit For
                        Else
                            Dim TDP_bd_2 As GlbMat.TempDepProp = Board.mat.TempDepProps(i + 1)
                            If TDP_bd_2.Temp >= TDP.Temp Then 'interpolate required
                                Dim dTemp As Single = TDP_bd_2.Temp - TDP_bd.Temp
                                Dim weight As Single = (TDP.Temp - TDP_bd.Temp) / dTemp
                                Dim KxInterp As Single = (TDP_bd_2.Kx - TDP_bd.Kx) * weight + TDP_bd.Kx
                                Dim KyInterp As Single = (TDP_bd_2.Ky - TDP_bd.Ky) * weight + TDP_bd.Ky
                                Dim KzInterp As Single = (TDP_bd_2.Kz - TDP_bd.Kz) * weight + TDP_bd.Kz
                                Dim CpInterp As Single = (TDP_bd_2.Cp - TDP_bd.Cp) * weight + TDP_bd.Cp

                                TDP.Kx += KxInterp * bdWeighting
                                TDP.Ky += KyInterp * bdWeighting
                                InvKz = CType(TDP.Kz + totSpace / KzInterp, Single)
                                TDP.Kz = boardThick / InvKz 'Summed inverted
                                TDP.Cp += CpInterp * bdWeighting
                                Exit For
                            End If
                        End If
                    End If
                Next
            Next

            Dim MatName As String = ""
            MatName = Board.Name & "_Layers"
            ' A name already in use gets a _n suffix; it is chosen before the old generated
            ' material is deleted, so replacing a material named Board_Layers gives the new one a
            ' suffixed name.
            If GlbDefinition.User.ObjectExistsInList(MatName, EMod.Materials_Model) Then
                MatName = MatName & "_" & GlbDefinition.User.getNextNameIndex(MatName & "_", EMod.Materials_Model) 'Get the next index
            End If
            Dim MatCreated As New GlbMat.MaterialE
            Dim strTherm As String = ""
            For Each TDP In lstTDP
                ' One [Temp Cp Kx Ky Kz] entry per grid point, the text form passed to
                ' create_material.
                strTherm += "[" & TDP.Temp & " " & TDP.Cp & " " & TDP.Kx & " " & TDP.Ky & " " & TDP.Kz & "]"
            Next
            'delete the generated material
            Dim genBoardMat As GlbMat.MaterialE = GeneratedBoardMat
            ' The previous generated material is cleared here and deleted only when no longer used
            ' and still in EMod.Materials_Model; callers then store the returned material.
            GeneratedBoardMat = Nothing
            If genBoardMat IsNot Nothing AndAlso genBoardMat.isMaterialUsed(genBoardMat) = False AndAlso EMod.Materials_Model.Contains(genBoardMat) Then
                GlbMat.MaterialE.delete_model_material(genBoardMat.Name)
            End If

            MatCreated.create_material(MatName, "1", "1", RhoAccum, ElecsigAccum, AlphaAccum, TempRefAccum, "Adjusted Material for Layered Board < " & Board.Name & " >", "0", strTherm, GlbDefinition.User.getColorName(Board.mat.Color), EmiAccum, RecreateMatAtRun)
            Return MatCreated
        End Function

        ''' <summary>
        ''' Applies new flags and layers to the instance registered for SolidName_, not to Me: old
        ''' layer cuboids are removed, and new cuboids or a new substitute material are built as in
        ''' create_board_layers.
        ''' </summary>
        Public Sub modify_board_layers(ByVal SolidName_ As String, ByVal SpecifyDim_ As String, ByVal IncludeLayers_ As String, ByVal TopBoardIsLayer_ As String, ByVal LayerStr_ As String, ByVal RecreateMatAtRun_ As String)
            Dim boardLayers As GlbLayer.BoardLayers = EMod.lstBoardsLayers(SolidName_)
            ' The cuboids made and deleted here are logged only as part of this command, as in
            ' create_board_layers, so a replay does not make them twice.
            GlbDefinition.User.incMultiFuncLevel()
            'The Parameters for the Board:
            boardLayers.SpecifyDimension = CBool(SpecifyDim_)
            boardLayers.IncludeAllLayers = CBool(IncludeLayers_)
            boardLayers.TopOfBoardIsLayer = CBool(TopBoardIsLayer_)
            boardLayers.RecreateMatAtRun = CBool(RecreateMatAtRun_)

            ' The layer cuboids of the previous layers are deleted once the new layers are read,
            ' so they are replaced rather than added to.
            Dim oldLayers As New List(Of Layer)(boardLayers.lstLayers)
            Dim TotLayerThickness As Double = boardLayers.SetLayersAndReturnLayerThickness(LayerStr_)
            For Each L As Layer In oldLayers
                ' Only cuboids still present in the model are deleted, so a layer solid already
                ' removed is skipped.
                If L.realSolid IsNot Nothing AndAlso EMod.Solid_IndexOf(L.realSolid) >= 0 Then CType(L.realSolid, GlbGeom.Cuboid).delete_cuboid(L.realSolid.Name)
            Next

            If boardLayers.IncludeAllLayers Then 'Otherwise, board is represented entirely by 1 material stack
                If TypeOf boardLayers.Board Is GlbGeom.Cuboid Then
                    Dim bCub As GlbGeom.Cuboid = boardLayers.Board
                    Dim X1 As Double = bCub.X1, X2 As Double = bCub.X2, Y1 As Double = bCub.Y1, Y2 As Double = bCub.Y2,
                        Z1 As Double = bCub.Z1, Z2 As Double = bCub.Z2, sDir As GlbGeom.PlnDirEnum = boardLayers.Board.SmallestDir
                    ' Placement and naming follow the same rules as in create_board_layers.
                    For Each L As Layer In boardLayers.lstLayers
                        Dim CreatedLayer As New GlbGeom.Cuboid
                        Select Case sDir
                            Case GlbGeom.PlnDirEnum.Xneg, GlbGeom.PlnDirEnum.Xpos
                                X1 = bCub.X1 + L.Amin
                                X2 = bCub.X1 + L.Amin + L.Thickness
                            Case GlbGeom.PlnDirEnum.Yneg, GlbGeom.PlnDirEnum.Ypos
                                Y1 = bCub.Y1 + L.Amin
                                Y2 = bCub.Y1 + L.Amin + L.Thickness
                            Case GlbGeom.PlnDirEnum.Zneg, GlbGeom.PlnDirEnum.Zpos
                                Z1 = bCub.Z1 + L.Amin
                                Z2 = bCub.Z1 + L.Amin + L.Thickness
                        End Select
                        CreatedLayer.create_cuboid(boardLayers.Board.Name & "_Lyr_" & GlbDefinition.User.getNextNameIndexDict(boardLayers.Board.Name & "_Lyr_", EMod.Solids_Dict), boardLayers.Board.Coord, L.mat.Name, "0", X1, X2, Y1, Y2, Z1, Z2, "False", boardLayers.Board.Overwrite, boardLayers.Board.getPriority, boardLayers.Board.PartPtr.AssemblyPtr.Name, boardLayers.Board.PartPtr.Name, GlbDefinition.User.getColorName(boardLayers.Board.Color), "True", "False", "0", "0")
                        L.realSolid = CreatedLayer
                    Next
                Else
                    Dim bImported As New GlbGeom.Solid_Imported
                End If
            Else
                'gather total thickness of adj material, determine dimension, and create adjusted material
                Dim sBrd As Double = boardLayers.Board.SmallestDimVal
                Dim InsulatSpace As Double = sBrd - TotLayerThickness
                ' Any earlier generated material of this board is replaced, and is deleted inside
                ' the call when unused.
                Dim MatSubstitute As GlbMat.MaterialE = boardLayers.CreateAdjMaterialFromBoardAndLayers(InsulatSpace, sBrd)
                boardLayers.GeneratedBoardMat = MatSubstitute
            End If

            GlbDefinition.User.decMultiFuncLevel()
            GlbDefinition.User.PrintCmd("blyr.modify_board_layers(" & SolidName_ & ", " & SpecifyDim_ & ", " & IncludeLayers_ & ", " & TopBoardIsLayer_ & ", " & LayerStr_ & ", " & RecreateMatAtRun_ & ")", True)
            GlbDefinition.User.PrintComment("Board Layers for board < " & SolidName_ & " > modified successfully. Material < " & If(boardLayers.GeneratedBoardMat IsNot Nothing, boardLayers.GeneratedBoardMat.Name, "") & " > created", False)
        End Sub
    End Class
End Module
