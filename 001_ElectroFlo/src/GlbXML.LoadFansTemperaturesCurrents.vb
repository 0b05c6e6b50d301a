' Rebuilds boundary conditions for the model held in GlbModelE.EMod from a DBModel: radiation
' network planes, heat exchangers, fans, vents, inlets and outlets, solid resistances,
' temperatures and currents. Each loader walks its DBModel list, copies the fields into locals,
' adjusts them, and passes them to the matching create_* call on a new object. When blnImport is
' True, a name that clashes with an existing one gets a suffix, and the pair is recorded in the
' shared dicNames dictionary under the key "TypeName oldName". References to solids are remapped
' through that same dictionary, so they follow only renames already recorded when the loader runs.
' Imported lengths go through ConvertImportedLength, and other quantities use (value + const) *
' mult with the module's conversion constants.
Imports System.IO

Partial Public Module GlbXML


#Region "Load Model Sections from SQLite"

    ''' <summary>
    ''' Replaces rather than merges: the plane list is cleared first, and there is no import flag,
    ''' so no renaming or unit conversion happens here.
    ''' </summary>
    Public Sub LoadRadiationNetworkFromDB(ByVal dbMod As DBModel)

        GlbModelE.EMod.BCRadiationNetworkPlanes.Clear()
        For Each dbRadNet As DBModel.DBRadNetPlane In dbMod.radNetPlanes
            Dim pd As GlbGeom.PlnDirEnum = dbRadNet.direction
            Dim x1 As Double = dbRadNet.x1
            Dim x2 As Double = dbRadNet.x2
            Dim y1 As Double = dbRadNet.y1
            Dim y2 As Double = dbRadNet.y2
            Dim z1 As Double = dbRadNet.z1
            Dim z2 As Double = dbRadNet.z2
            Dim emiss As Single = dbRadNet.emissivity
            Dim matName As String = dbRadNet.matName

            Dim NewRadNetMatEm As New GlbBC.PlaneMatEms
            ' The plane axis comes from the direction, and the fixed coordinate is always taken
            ' from the "1" value. For example, an Xpos plane with x1 = 2 and x2 = 5 sits at X = 2,
            ' and x2 is not read. A direction matching none of the three cases leaves Pln unset.
            Select Case pd
                Case GlbGeom.PlnDirEnum.Xneg, GlbGeom.PlnDirEnum.Xpos
                    Dim pl As New GlbSurface.XPlane
                    pl.X = x1
                    pl.Y1 = y1
                    pl.Y2 = y2
                    pl.Z1 = z1
                    pl.Z2 = z2
                    pl.Direction = pd
                    NewRadNetMatEm.Pln = pl
                Case GlbGeom.PlnDirEnum.Yneg, GlbGeom.PlnDirEnum.Ypos
                    Dim pl As New GlbSurface.YPlane
                    pl.Y = y1
                    pl.X1 = x1
                    pl.X2 = x2
                    pl.Z1 = z1
                    pl.Z2 = z2
                    pl.Direction = pd
                    NewRadNetMatEm.Pln = pl
                Case GlbGeom.PlnDirEnum.Zneg, GlbGeom.PlnDirEnum.Zpos
                    Dim pl As New GlbSurface.ZPlane
                    pl.Z = z1
                    pl.X1 = x1
                    pl.X2 = x2
                    pl.Y1 = y1
                    pl.Y2 = y2
                    pl.Direction = pd
                    NewRadNetMatEm.Pln = pl
            End Select

            NewRadNetMatEm.Emiss = emiss
            ' If the material cannot be found, a warning is printed unless the stored name is empty
            ' (a plane saved without a material), Mat stays unset and loading continues.
            Try
                NewRadNetMatEm.Mat = GlbDefinition.User.getObjectFromList(matName, GlbModelE.EMod.Materials_Model)
            Catch ex As Exception
                If matName <> "" Then GlbDefinition.User.PrintWarn("Radiation Network plane material not found: " & matName)
            End Try

            ' The empty handler means a block name that fails to resolve stops adding blocks for
            ' this plane. Blocks added before it stay, and the plane is still added below.
            Try        'blks
                If dbRadNet.blkNames IsNot Nothing Then
                    For Each sName As String In dbRadNet.blkNames
                        NewRadNetMatEm.blk2Ds.Add(GlbDefinition.User.getBlockFromName(sName))
                    Next
                End If
            Catch ax As Exception
            End Try

            GlbModelE.EMod.BCRadiationNetworkPlanes.Add(NewRadNetMatEm)

            dbRadNet = Nothing
        Next

    End Sub


    ''' <summary>
    ''' Loads heat exchangers in two passes. The first pass creates each exchanger without its
    ''' source link, and the second pass sets From_HeatEx once every exchanger, including renamed
    ''' ones, exists.
    ''' </summary>
    Public Sub LoadHeatExchangersFromDB(ByVal dbMod As DBModel, ByVal blnImport As Boolean)

        ' With no rows, the method returns before the link pass, so existing exchangers keep their
        ' links.
        If dbMod.heatExchangers.Count <= 0 Then Return

        Dim HXsToFrom As New Dictionary(Of String, String)
        For Each dbHX As DBModel.DBHeatExchanger In dbMod.heatExchangers
            Dim NewHX As New BCHeatExchanger.HeatExchanger
            Dim name As String = dbHX.name
            Dim sName As String = dbHX.surfName
            Dim fromHXName As String = dbHX.fromHXName

            Dim mfr As Single = dbHX.massFlowRate
            Dim htc As Single = dbHX.heatTransCoef
            Dim cp As Single = dbHX.specificHeat
            Dim temp As Single = dbHX.temperature

            Dim x1 As Double = dbHX.x1
            Dim y1 As Double = dbHX.y1
            Dim z1 As Double = dbHX.z1
            Dim x2 As Double = dbHX.x2
            Dim y2 As Double = dbHX.y2
            Dim z2 As Double = dbHX.z2

            If blnImport Then
                If sName <> "" Then
                    ' The stored surface name is expected to have at least "solid.surface" and
                    ' optionally ".block". Only the solid part is remapped. For example,
                    ' "Box.top.B2" with Box renamed to Box1 becomes "Box1.top.B2".
                    Dim sNameSplit() As String = sName.Split(".")
                    Dim solName As String = sNameSplit(0)
                    Dim surfName As String = sNameSplit(1)
                    Dim blkName As String = ""
                    If sNameSplit.Length > 2 Then blkName = sNameSplit(2)
                    Dim dicSolName As String = GetType(GlbGeom.Solid).Name + " " + solName
                    If dicNames.ContainsKey(dicSolName) Then
                        solName = dicNames(dicSolName)
                    End If
                    sName = solName + "." + surfName
                    If sNameSplit.Length > 2 Then
                        sName += "." + blkName
                    End If
                End If

                ' This remap is discarded at the clear below; the link pass repeats it against
                ' dicNames once all renames are recorded.
                If fromHXName <> "" Then
                    Dim dicHXName As String = GetType(BCHeatExchanger.HeatExchanger).Name + " " + fromHXName
                    If dicNames.ContainsKey(dicHXName) Then
                        fromHXName = dicNames(dicHXName)
                    End If
                End If

                ' The key is "HeatExchanger " plus the stored name, which the link pass and later
                ' loaders use to find the new name.
                If GlbModelE.EMod.BCHeatExchangers.ContainsKey(name) Then
                    name &= GlbDefinition.User.getNextNameIndexDict(name, GlbModelE.EMod.BCHeatExchangers)
                    dicNames.Add(GetType(BCHeatExchanger.HeatExchanger).Name + " " + dbHX.name, name)
                End If

                Call ConvertImportedLength(x1)
                Call ConvertImportedLength(y1)
                Call ConvertImportedLength(z1)
                Call ConvertImportedLength(x2)
                Call ConvertImportedLength(y2)
                Call ConvertImportedLength(z2)

                ' Each quantity is shifted and then scaled. For example, a value of 10 with const
                ' 2 and mult 0.5 becomes (10 + 2) * 0.5 = 6.
                mfr = CSng((mfr + mfrCnvConst) * mfrCnvMult)
                htc = CSng((htc + convCnvConst) * convCnvMult)
                cp = CSng((cp + cpCnvConst) * cpCnvMult)
                temp = CSng((temp + tmpCnvConst) * tmpCnvMult)
            End If

            If fromHXName <> "" Then
                ' Heat exchanger links are resolved only after the loop, because the source
                ' exchanger may come later in dbMod.heatExchangers and be renamed. The key is
                ' lowercased, and Add throws if two exchangers share a lowercased name.
                HXsToFrom.Add(name.ToLower, dbHX.fromHXName)
                fromHXName = ""     'prevents its use below
            End If

            With dbHX
                Call NewHX.create_heatexchanger(name, x1, y1, z1, x2, y2, z2, .planeSW, sName, .include,
                                                .direction, .effectSide, mfr, cp, htc, .flowDirection,
                                                .inletFromOther, temp, fromHXName)
            End With

        Next

        ' This pass walks every exchanger in the model, not only the ones just loaded. Entries are
        ' matched by lowercased name, and the map holds the renamed names from the first pass.
        For Each HX As BCHeatExchanger.HeatExchanger In GlbModelE.EMod.BCHeatExchangers.Values
            If HXsToFrom.ContainsKey(HX.Name.ToLower) Then
                Dim fromHX As String = HXsToFrom(HX.Name.ToLower)
                Dim dicHXName As String = GetType(BCHeatExchanger.HeatExchanger).Name + " " + fromHX
                ' The stored source name is the pre-import one, so on import it is translated to
                ' its possibly renamed form before the model lookup.
                If blnImport AndAlso dicNames.ContainsKey(dicHXName) Then fromHX = dicNames(dicHXName)
                HX.From_HeatEx = GlbModelE.EMod.BCHeatExchangers(fromHX)
                Dim nm As String = HX.From_HeatEx.Name
            End If
        Next

    End Sub


    ''' <summary>
    ''' Fans need no second pass, because they refer only to solids and blocks, never to other fans.
    ''' </summary>
    Public Sub LoadFansFromDB(ByVal dbMod As DBModel, ByVal blnImport As Boolean)

        For Each dbFan As DBModel.DBFan In dbMod.fans
            ' The fan curve is flattened into bracketed pairs. For example, rows (0.1, 20) and
            ' (0.2, 15) give "[0.1 20][0.2 15]".
            Dim qDpStr As String = ""
            For Each dbQDp As DBModel.DBFan.DBQDp In dbFan.qDps
                qDpStr += "[" + CStr(dbQDp.q) + " " + CStr(dbQDp.dP) + "]"
            Next

            Dim nFan As New BCFan.Fan
            Dim name As String = dbFan.name
            Dim blkName As String = dbFan.blkName
            Dim x1 As Double = dbFan.x1
            Dim y1 As Double = dbFan.y1
            Dim z1 As Double = dbFan.z1
            Dim x2 As Double = dbFan.x2
            Dim y2 As Double = dbFan.y2
            Dim z2 As Double = dbFan.z2
            Dim radius As Double = dbFan.radius
            Dim cOff1 As Double = dbFan.cOff1
            Dim cOff2 As Double = dbFan.cOff2
            Dim width1 As Double = dbFan.width1
            Dim width2 As Double = dbFan.width2
            Dim hubDiameter As Single = dbFan.hubDiameter
            Dim power As Single = dbFan.power
            Dim vfr As Single = dbFan.volumetricFlowRate
            Dim mfr As Single = dbFan.massFlowRate

            ' On import, a clashing name is renamed, the block follows its renamed solid, and the
            ' lengths, hub power and flow rates are converted to this model's units, as the input
            ' file converts them to SI. The fan curve, rpm, slip and swirl magnitude are kept.
            If blnImport Then
                If GlbModelE.EMod.BCFans.ContainsKey(name) Then
                    name &= GlbDefinition.User.getNextNameIndexDict(name, GlbModelE.EMod.BCFans)
                    dicNames.Add(GetType(BCFan.Fan).Name + " " + dbFan.name, name)
                End If
                If blkName <> "" Then
                    Dim dicSolName As String = GetType(GlbGeom.Solid).Name + " " + blkName.Split(".")(0)
                    ' Only the solid part before the first dot is replaced, and the rest is kept
                    ' from the dot on. For example, "Box.B2" with Box renamed to Box1 becomes
                    ' "Box1.B2".
                    If dicNames.ContainsKey(dicSolName) Then blkName = dicNames(dicSolName) + blkName.Substring(blkName.IndexOf("."))
                End If

                Call ConvertImportedLength(x1)
                Call ConvertImportedLength(y1)
                Call ConvertImportedLength(z1)
                Call ConvertImportedLength(x2)
                Call ConvertImportedLength(y2)
                Call ConvertImportedLength(z2)
                Call ConvertImportedLength(radius)
                Call ConvertImportedLength(cOff1)
                Call ConvertImportedLength(cOff2)
                Call ConvertImportedLength(width1)
                Call ConvertImportedLength(width2)
                Call ConvertImportedLength(hubDiameter)
                power = CSng((power + powCnvConst) * powCnvMult)
                vfr = CSng((vfr + vfrCnvConst) * vfrCnvMult)
                mfr = CSng((mfr + mfrCnvConst) * mfrCnvMult)
            End If

            With dbFan
                ' The block name is passed wrapped in brackets, so an empty name goes through as
                ' "[]".
                nFan.create_fan(name, x1, y1, z1, x2, y2, z2, .planeSW, "[" + blkName + "]", .direction,
                                .isCircular, radius, cOff1, cOff2, qDpStr, .include, width1, width2, .isHub,
                                hubDiameter, .hubSizePctg, power, .isSwirl, .isRPM, .rpm, .slippingFactor, .magnitude, .flowType,
                                .isVolumetricFlowRate, vfr, mfr, .isClockWise, .extrudeNegative)
            End With
        Next

    End Sub


    ''' <summary>
    ''' Vents follow the same pattern as fans but carry no curve or rate data; only geometry, block,
    ''' opening ratio, loss coefficient and material.
    ''' </summary>
    Public Sub LoadVentsFromDB(ByVal dbMod As DBModel, ByVal blnImport As Boolean)

        For Each dbVent As DBModel.DBVent In dbMod.vents
            Dim nVent As New BCVent.Vent
            Dim name As String = dbVent.name
            Dim blkName As String = dbVent.blkName
            Dim x1 As Double = dbVent.x1
            Dim y1 As Double = dbVent.y1
            Dim z1 As Double = dbVent.z1
            Dim x2 As Double = dbVent.x2
            Dim y2 As Double = dbVent.y2
            Dim z2 As Double = dbVent.z2
            Dim matName As String = dbVent.matName

            ' On import, the same renaming and length conversion as for fans; the material follows
            ' its renamed copy.
            If blnImport Then
                ' The material key uses the MaterialE type name, so it picks up a material renamed
                ' by an earlier import step.
                If dicNames.ContainsKey(GetType(GlbMat.MaterialE).Name + " " + matName) Then matName = dicNames(GetType(GlbMat.MaterialE).Name + " " + matName)
                If GlbModelE.EMod.BCVents.ContainsKey(name) Then
                    name &= GlbDefinition.User.getNextNameIndexDict(name, GlbModelE.EMod.BCVents)
                    dicNames.Add(GetType(BCVent.Vent).Name + " " + dbVent.name, name)
                End If
                If blkName <> "" Then
                    Dim dicSolName As String = GetType(GlbGeom.Solid).Name + " " + blkName.Split(".")(0)
                    If dicNames.ContainsKey(dicSolName) Then blkName = dicNames(dicSolName) + blkName.Substring(blkName.IndexOf("."))
                End If

                Call ConvertImportedLength(x1)
                Call ConvertImportedLength(y1)
                Call ConvertImportedLength(z1)
                Call ConvertImportedLength(x2)
                Call ConvertImportedLength(y2)
                Call ConvertImportedLength(z2)
            End If

            With dbVent
                nVent.create_vent(name, x1, y1, z1, x2, y2, z2, .planeSW, "[" + blkName + "]", .direction, .include,
                                  .openRatio, .lossCoef, matName)
            End With
        Next

    End Sub


    ''' <summary>
    ''' Inlets and outlets refer to no solids, so import only renames clashes and converts the box
    ''' corners.
    ''' </summary>
    Public Sub LoadInletOutletsFromDB(ByVal dbMod As DBModel, ByVal blnImport As Boolean)

        For Each dbIO As DBModel.DBInletOutlet In dbMod.inletOutlets
            Dim nIOlet As New BCInletOutlet.InletOutlet
            Dim name As String = dbIO.name
            Dim xmin As Double = dbIO.x1
            Dim ymin As Double = dbIO.y1
            Dim zmin As Double = dbIO.z1
            Dim xmax As Double = dbIO.x2
            Dim ymax As Double = dbIO.y2
            Dim zmax As Double = dbIO.z2

            If blnImport Then
                If GlbModelE.EMod.BCInletOutlets.ContainsKey(name) Then
                    name &= GlbDefinition.User.getNextNameIndexDict(name, GlbModelE.EMod.BCInletOutlets)
                    dicNames.Add(GetType(BCInletOutlet.InletOutlet).Name + " " + dbIO.name, name)
                End If

                Call ConvertImportedLength(xmin)
                Call ConvertImportedLength(ymin)
                Call ConvertImportedLength(zmin)
                Call ConvertImportedLength(xmax)
                Call ConvertImportedLength(ymax)
                Call ConvertImportedLength(zmax)
            End If

            With dbIO
                nIOlet.create_inletoutlet(name, .ioType, .direction, xmin, ymin, zmin, xmax, ymax, zmax, .include, .hidden)
            End With
        Next

    End Sub

    ''' <summary>
    ''' Loads solid resistance boundary conditions from the passed results database
    ''' </summary>
    ''' <param name="dbMod">Passed result database</param>
    ''' <param name="blnImport">True if the model is being imported such as from a text file or older model version. False if just 
    ''' loading an existing result databas</param>
    ''' <remarks></remarks>
    Public Sub LoadSolidResistancesFromDB(dbMod As DBModel, blnImport As Boolean)

        ' Loads solid resistances: each row names one main solid (the "to" side) and a list of
        ' solids (the "from" side), both remapped on import.
        For Each dbSr As DBModel.DBSolidResistance In dbMod.solidResistances
            Dim solidNames As String = ""
            ' The from-solids are joined with single spaces after any remap. For example, ["A",
            ' "B"] with A renamed to A1 gives "A1 B" once the trailing space is trimmed.
            For Each solidName As String In dbSr.solNames     'from
                If blnImport Then
                    Dim dicSN As String = GetType(GlbGeom.Solid).Name + " " + solidName
                    If dicNames.ContainsKey(dicSN) Then
                        solidName = dicNames(dicSN)
                    End If
                End If
                solidNames += solidName + " "
            Next
            solidNames = solidNames.TrimEnd(" ")

            Dim nRes As New BCResistSolid.SolidResistance
            Dim name As String = dbSr.name
            Dim thick As Single = dbSr.thickness
            Dim mainName As String = dbSr.solMainName         'to
            If blnImport Then
                If GlbModelE.EMod.BCSolidResistances.ContainsKey(name) Then
                    name &= GlbDefinition.User.getNextNameIndexDict(name, GlbModelE.EMod.BCSolidResistances)
                    dicNames.Add(GetType(BCResistSolid.SolidResistance).Name + " " + dbSr.name, name)
                End If

                ' The thickness is a length, so it gets the same conversion as coordinates.
                Call ConvertImportedLength(thick)

                Dim dicSn As String = GetType(GlbGeom.Solid).Name + " " + dbSr.solMainName
                If dicNames.ContainsKey(dicSn) Then
                    mainName = dicNames(dicSn)
                End If
            End If

            ' The material name is passed as stored.
            With dbSr
                nRes.create_solidresistance(name, mainName, solidNames, .include, .matName, thick,
                                            .resistToFluid, .hidden, .resistToAllSolids,
                                            .xPos, .xNeg, .yPos, .yNeg, .zPos, .zNeg)
            End With
        Next

    End Sub


    ''' <summary>
    ''' Loads temperature boundary conditions. The target is either a list of surfaces, blocks and
    ''' solids built into a bracketed string, or a plane or box given by the coordinates.
    ''' </summary>
    Public Sub LoadTemperaturesFromDB(ByVal dbMod As DBModel, ByVal blnImport As Boolean)

        For Each dbTemp As DBModel.DBTemperature In dbMod.temperatures
            Dim fromStr As String = ""
            Dim tempFtNames As String = ""
            Dim coefFtNames As String = ""
            Dim condSW As String = "0"
            Dim condDataSW As String = "0"
            Dim geomType As GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum = GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D    'init to holdup compiler
            Dim thermCoef As Single = dbTemp.thermCoef

            ' Overwrites the default set in the declaration above.
            geomType = dbTemp.geomType
            condSW = dbTemp.condSW
            condDataSW = dbTemp.condDataSW

            ' A switch value of 1 means the temperature, or below the coefficient, is driven by
            ' functions or tables. getBCFunTabStr turns these into a name string; otherwise the
            ' string stays empty.
            If dbTemp.dataSW = 1 Then
                tempFtNames = getBCFunTabStr(blnImport, dbTemp.tempFuncts, dbTemp.tempTables)
            End If
            If dbTemp.condDataSW = 1 Then
                coefFtNames = getBCFunTabStr(blnImport, dbTemp.coefFuncts, dbTemp.coefTables)
            End If

            ' Only a non-plane target builds the name list. For a plane, fromStr stays "" and the
            ' coordinates describe the region.
            If dbTemp.planeSW = GlbBC.BCwPtSurfBlk.PlaneSwEnum.No Then
                fromStr = "["
                ' Surfaces are "solid.surface.block" and need three parts, blocks are
                ' "solid.block" and need two parts, and solids are bare names. A combined example
                ' is "[Box1.top.B2 Box1.B2 Box1]".
                For Each strsn As String In dbTemp.surfNames
                    Dim ssplit() As String = strsn.Split(".")
                    Dim sn As String = ssplit(0)
                    If blnImport Then
                        Dim dicSurfName As String = GetType(GlbGeom.Solid).Name + " " + sn
                        If dicNames.ContainsKey(dicSurfName) Then
                            sn = dicNames(dicSurfName)
                        End If
                    End If
                    fromStr += sn + "." + ssplit(1) + "." + ssplit(2) + " "
                Next
                For Each strsn As String In dbTemp.blkNames
                    Dim ssplit() As String = strsn.Split(".")
                    Dim bn As String = ssplit(0)
                    If blnImport Then
                        Dim dicBlkName As String = GetType(GlbGeom.Solid).Name + " " + bn
                        If dicNames.ContainsKey(dicBlkName) Then
                            bn = dicNames(dicBlkName)
                        End If
                    End If
                    fromStr += bn + "." + ssplit(1) + " "
                Next
                For Each sol As String In dbTemp.solNames
                    Dim s As String = sol
                    If blnImport Then
                        Dim dicSolName As String = GetType(GlbGeom.Solid).Name + " " + s
                        If dicNames.ContainsKey(dicSolName) Then
                            s = dicNames(dicSolName)
                        End If
                    End If
                    fromStr += s + " "
                Next
                fromStr = fromStr.TrimEnd(" ")
                fromStr += "]"
            End If

            Dim nt As New BCTemp.Temperature
            Dim name As String = dbTemp.name
            Dim x1 As Double = dbTemp.x1
            Dim y1 As Double = dbTemp.y1
            Dim z1 As Double = dbTemp.z1
            Dim x2 As Double = dbTemp.x2
            Dim y2 As Double = dbTemp.y2
            Dim z2 As Double = dbTemp.z2
            Dim temp As Single = dbTemp.temperature

            If blnImport Then
                If GlbModelE.EMod.BCTemperatures.ContainsKey(name) Then
                    name &= GlbDefinition.User.getNextNameIndexDict(name, GlbModelE.EMod.BCTemperatures)
                    dicNames.Add(GetType(BCTemp.Temperature).Name + " " + dbTemp.name, name)
                End If

                Call ConvertImportedLength(x1)
                Call ConvertImportedLength(y1)
                Call ConvertImportedLength(z1)
                Call ConvertImportedLength(x2)
                Call ConvertImportedLength(y2)
                Call ConvertImportedLength(z2)
                temp = CSng((temp + tmpCnvConst) * tmpCnvMult)

                ' The coefficient's unit depends on the geometry. Points and 3D regions use the
                ' conductance constants, 2D regions use the convection constants, and any other
                ' type is left unconverted.
                Select Case geomType
                    Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Point, GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_3D
                        thermCoef = CSng((thermCoef + condanceCnvConst) * condanceCnvMult)
                    Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
                        thermCoef = CSng((thermCoef + convCnvConst) * convCnvMult)
                End Select
            End If

            nt.create_temperature(name, x1, y1, z1, x2, y2, z2, dbTemp.planeSW, fromStr,
                                  dbTemp.dataSW, tempFtNames, dbTemp.include, temp,
                                  dbTemp.direction, condSW, geomType, condDataSW, thermCoef,
                                  coefFtNames)
        Next

    End Sub


    ''' <summary>
    ''' Loads current boundary conditions with the same target-string building and import handling
    ''' as temperatures, but with a single value and one functions/tables string.
    ''' </summary>
    Public Sub LoadCurrentsFromDB(ByVal dbMod As DBModel, ByVal blnImport As Boolean)

        For Each dbCur As DBModel.DBCurrent In dbMod.currents
            Dim fromStr As String = ""
            Dim currentStr As String = ""
            Dim geomType As GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum = GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D    'init to holdup compiler

            ' When dataSW is 1, the current comes from functions or tables, and the fixed value
            ' below is still passed alongside them.
            If dbCur.dataSW = 1 Then
                currentStr = getBCFunTabStr(blnImport, dbCur.functs, dbCur.tables)
            End If

            ' As with temperatures, surfaces need three dotted parts and blocks need two. Only the
            ' leading solid name is remapped on import.
            If dbCur.planeSW = GlbBC.BCwPtSurfBlk.PlaneSwEnum.No Then
                fromStr = "["
                For Each strsn As String In dbCur.surfNames
                    Dim ssplit() As String = strsn.Split(".")
                    Dim sn As String = ssplit(0)
                    If blnImport Then
                        Dim dicSurfName As String = GetType(GlbGeom.Solid).Name + " " + sn
                        If dicNames.ContainsKey(dicSurfName) Then
                            sn = dicNames(dicSurfName)
                        End If
                    End If
                    fromStr += sn + "." + ssplit(1) + "." + ssplit(2) + " "
                Next

                For Each strsb As String In dbCur.blkNames
                    Dim ssplit() As String = strsb.Split(".")
                    Dim bn As String = ssplit(0)
                    If blnImport Then
                        Dim dicBlkName As String = GetType(GlbGeom.Solid).Name + " " + bn
                        If dicNames.ContainsKey(dicBlkName) Then
                            bn = dicNames(dicBlkName)
                        End If
                    End If
                    fromStr += bn + "." + ssplit(1) + " "
                Next

                For Each sol As String In dbCur.solNames
                    Dim solname As String = sol
                    If blnImport Then
                        Dim solDic As String = GetType(GlbGeom.Solid).Name + " " + solname
                        If dicNames.ContainsKey(solDic) Then
                            solname = dicNames(solDic)
                        End If
                    End If
                    fromStr += solname + " "
                Next

                fromStr = fromStr.TrimEnd(" ")
                fromStr += "]"
            End If

            Dim nCurrent As New BCCurrent.Current

            Dim name As String = dbCur.name
            Dim x1 As Double = dbCur.x1
            Dim y1 As Double = dbCur.y1
            Dim z1 As Double = dbCur.z1
            Dim x2 As Double = dbCur.x2
            Dim y2 As Double = dbCur.y2
            Dim z2 As Double = dbCur.z2
            Dim curr As Single = dbCur.current

            ' Overwrites the default set in the declaration above.
            geomType = dbCur.geomType
            If blnImport Then
                If GlbModelE.EMod.BCCurrents.ContainsKey(name) Then
                    name &= GlbDefinition.User.getNextNameIndexDict(name, GlbModelE.EMod.BCCurrents)
                    dicNames.Add(GetType(BCCurrent.Current).Name + " " + dbCur.name, name)
                End If

                Call ConvertImportedLength(x1)
                Call ConvertImportedLength(y1)
                Call ConvertImportedLength(z1)
                Call ConvertImportedLength(x2)
                Call ConvertImportedLength(y2)
                Call ConvertImportedLength(z2)
                ' The current uses its own shift-then-scale pair, like the other non-length
                ' quantities.
                curr = CSng((curr + currCnvConst) * currCnvMult)
            End If

            nCurrent.create_Current(name, x1, y1, z1, x2, y2, z2, dbCur.planeSW, fromStr,
                                    dbCur.dataSW, currentStr, dbCur.include,
                                    curr, dbCur.direction, geomType)
        Next

    End Sub


#End Region


#Region "Conversion Contants"

#End Region

End Module
