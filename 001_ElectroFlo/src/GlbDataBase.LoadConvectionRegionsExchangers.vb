' Loads convection regions and heat exchangers from the project database into the model, either
' directly or as an import. On import, name clashes are renamed and values are converted to the
' model's units. Each routine fills a typed table through a table adapter on the MDI form's OleDb
' connection and builds one model object per row. Renames go into dicNames under the key "TypeName
' originalName", and later lookups use that key to redirect references to correlations, solids and
' other heat exchangers. Those references are only redirected if the earlier loads have already
' put their entries in dicNames. Links between heat exchangers are resolved in a second pass,
' after every exchanger in the table has been created.
Option Strict Off
Option Explicit On

Partial Module GlbDataBase

    Partial Public Class DataBase

        '************************************************************************************************************************
        'VARIABLES DECLARATION
        '************************************************************************************************************************

        Private Sub LoadConvectionRegionsFromDB(Optional ByVal blnImport As Boolean = False)
            Dim adptrConvRgn As New dsEFloTableAdapters.ConvectionRegionTableAdapter
            adptrConvRgn.Connection = My.Forms.MDI3D.OleDbConnection2
            Dim DTConvRgn As New dsEFlo.ConvectionRegionDataTable
            adptrConvRgn.Fill(DTConvRgn)
            Dim BCFunStrCnvMult As String = ""
            Dim BCFunStrTemp As String = ""
            For Each CnvRgnRow As dsEFlo.ConvectionRegionRow In DTConvRgn
                Dim Hvalue As Single
                ' Reset on every row so that a region whose switch is off passes an empty string
                ' rather than the previous row's function text.
                BCFunStrCnvMult = ""
                BCFunStrTemp = ""
                ' When DataSW is 1 the multiplier comes from a boundary-condition function or
                ' table keyed by region name and "Type.CnvMult". Both shared tables are refilled
                ' immediately before getBCFunTabStr is called, so the two fills must stay ahead of
                ' that call.
                If CnvRgnRow.DataSW = 1 Then
                    tblAdapterBCFunct.FillByBC(DTBCFunct, CnvRgnRow.Name, CnvRgnRow.Type & ".CnvMult")
                    tblAdapterBCTable.FillByBC(DTBCTable, CnvRgnRow.Name, CnvRgnRow.Type & ".CnvMult")
                    BCFunStrCnvMult = getBCFunTabStr(blnImport)
                End If

                ' Same pattern for the ambient temperature, keyed by "Type.Tamb", when TambSW is
                ' 1.
                If CnvRgnRow.TambSW = 1 Then
                    tblAdapterBCFunct.FillByBC(DTBCFunct, CnvRgnRow.Name, CnvRgnRow.Type & ".Tamb")
                    tblAdapterBCTable.FillByBC(DTBCTable, CnvRgnRow.Name, CnvRgnRow.Type & ".Tamb")
                    BCFunStrTemp = getBCFunTabStr(blnImport)
                End If

                Dim CnvRegion As New BCConvectionRegion.ConvectionRegion
                Dim name As String = CnvRgnRow.Name
                Dim x1, x2, y1, y2, z1, z2 As Double
                Dim Tamb, CnvV, CharLength As Single

                x1 = CnvRgnRow.X1
                y1 = CnvRgnRow.Y1
                z1 = CnvRgnRow.Z1
                x2 = CnvRgnRow.X2
                y2 = CnvRgnRow.Y2
                z2 = CnvRgnRow.Z2
                Hvalue = CnvRgnRow.Hvalue
                Tamb = CnvRgnRow.Tambient
                CnvV = CnvRgnRow.Velocity
                CharLength = CnvRgnRow.CharLength
                Dim correlName As String = CnvRgnRow.CorrelName

                ' On import, a region whose name already exists gets the suffix from
                ' getNextNameIndexDict appended. The old-to-new mapping is recorded so later
                ' references can follow the rename.
                If blnImport Then
                    If GlbModel.CMod.BCConvectionRegions.ContainsKey(name) Then
                        name &= GlbDefinition.User.getNextNameIndexDict(name, CMod.BCConvectionRegions)
                        dicNames.Add(GetType(BCConvectionRegion.ConvectionRegion).Name & " " & CnvRgnRow.Name, name)
                    End If


                    ConvertImportedLength(x1)
                    ConvertImportedLength(y1)
                    ConvertImportedLength(z1)
                    ConvertImportedLength(x2)
                    ConvertImportedLength(y2)
                    ConvertImportedLength(z2)

                    ' Non-length quantities are converted as (value + constant) * multiplier. For
                    ' example, with constant 10 and multiplier 2 a stored value of 5 becomes 30.
                    Hvalue = (Hvalue + convCnvConst) * convCnvMult
                    Tamb = (Tamb + tmpCnvConst) * tmpCnvMult
                    CnvV = (CnvV + velCnvConst) * velCnvMult
                    ConvertImportedLength(CharLength)
                    Dim str As String = GetType(GlbBC.Correlation).Name & " " & correlName
                    ' Redirects the region to its correlation's new name if that correlation was
                    ' renamed earlier during this import.
                    If dicNames.ContainsKey(str) Then correlName = dicNames(str)

                End If

                CnvRegion.create_convection_region(name, x1, y1, z1, x2, y2, z2, CnvRgnRow.XDir, CnvRgnRow.YDir, CnvRgnRow.ZDir, _
                                                    CnvRgnRow.DataSW, BCFunStrCnvMult, CnvRgnRow.Include, Hvalue, CharLength, correlName, _
                                                    CnvRgnRow.TambSW, Tamb, CnvRgnRow.TNodeName, CnvRgnRow.CorrSW, CnvV, CnvRgnRow.Tolerance, BCFunStrTemp)

            Next

        End Sub

        ''' <summary>
        ''' Any exception stops the loop and only prints a warning. Exchangers created before the
        ''' failing row remain in the model.
        ''' </summary>
        Private Sub LoadHeatExchangersFromDB(Optional ByVal blnImport As Boolean = False)
            Try
                Dim adptrHeatExch As New dsEFloTableAdapters.HeatExchangerTableAdapter
                adptrHeatExch.Connection = My.Forms.MDI3D.OleDbConnection2
                Dim DTHeatExch As New dsEFlo.HeatExchangerDataTable
                adptrHeatExch.Fill(DTHeatExch)

                If DTHeatExch.Rows.Count > 0 Then
                    ' Maps each exchanger's lowercased final name to the unmapped source name read
                    ' from its row, for the second pass below.
                    Dim DicHEFromHE As New Dictionary(Of String, String)
                    For Each HeatExchRow As dsEFlo.HeatExchangerRow In DTHeatExch
                        Dim HeatEx As New BCHeatExchanger.HeatExchanger
                        Dim name As String = HeatExchRow.Name
                        Dim surfname As String = HeatExchRow.SurfName
                        Dim FromHEName As String = HeatExchRow.From_HeatEx_Name
                        Dim mfr, Htc, cp, T As Single
                        Dim x1, x2, y1, y2, z1, z2 As Double
                        mfr = HeatExchRow.Mass_Flow_Rate
                        Htc = HeatExchRow.Heat_Trans_Coef
                        cp = HeatExchRow.Specific_Heat
                        T = HeatExchRow.Temperature
                        x1 = HeatExchRow.X1
                        y1 = HeatExchRow.Y1
                        z1 = HeatExchRow.Z1
                        x2 = HeatExchRow.X2
                        y2 = HeatExchRow.Y2
                        z2 = HeatExchRow.Z2

                        If blnImport Then
                            ' Surface names have the form solid.surface with an optional .index,
                            ' so at least one dot is expected. Only the solid part is remapped:
                            ' "Box.Top.2", with Box renamed to "Box1", becomes "Box1.Top.2".
                            If surfname <> "" Then
                                Dim arrSurfName = surfname.Split(".")
                                Dim newSnName As String = arrSurfName(0)
                                Dim sn As String = arrSurfName(1)
                                Dim surfindex As String = ""

                                If arrSurfName.Length > 2 Then
                                    surfindex = arrSurfName(2)
                                End If

                                Dim dickey As String = GetType(Solid).Name & " " & newSnName
                                If dicNames.ContainsKey(dickey) Then
                                    newSnName = dicNames(dickey)
                                End If

                                surfname = newSnName & "." & sn
                                If arrSurfName.Length > 2 Then
                                    surfname = surfname & "." & surfindex
                                End If

                            End If

                            ' This only catches sources that were renamed earlier in the table. A
                            ' source that appears later is handled by the second pass.
                            If FromHEName <> "" Then
                                Dim dickey As String = GetType(BCHeatExchanger.HeatExchanger).Name & " " & FromHEName
                                If dicNames.ContainsKey(dickey) Then
                                    FromHEName = dicNames(dickey)
                                End If
                            End If

                            ' Same clash renaming as for convection regions. The mapping is keyed
                            ' by the row's original name.
                            If GlbModel.CMod.BCHeatExchangers.ContainsKey(name) Then
                                name &= GlbDefinition.User.getNextNameIndexDict(name, CMod.BCHeatExchangers)
                                dicNames.Add(GetType(BCHeatExchanger.HeatExchanger).Name & " " & HeatExchRow.Name, name)
                            End If

                            ConvertImportedLength(x1)
                            ConvertImportedLength(y1)
                            ConvertImportedLength(z1)

                            ConvertImportedLength(x2)
                            ConvertImportedLength(y2)
                            ConvertImportedLength(z2)

                            mfr = (mfr + mfrCnvConst) * mfrCnvMult
                            Htc = (Htc + convCnvConst) * convCnvMult
                            cp = (cp + cpCnvConst) * cpCnvMult
                            T = (T + tmpCnvConst) * tmpCnvMult

                        End If

                        ' The link is recorded for the second pass and then cleared, so the
                        ' exchanger is first created with no source. The source may not exist yet.
                        ' Add throws if two rows give the same lowercased name.
                        If FromHEName <> "" Then
                            DicHEFromHE.Add(name.ToLower, HeatExchRow.From_HeatEx_Name)
                            FromHEName = ""
                        End If

                        With HeatExchRow
                            HeatEx.create_heatexchanger(name, x1, y1, z1, x2, y2, z2, .PlaneSW, surfname, .Include, .Direction, .Effect_Side, mfr, _
                                    cp, Htc, .Flow_Direction, .From_HeatEx, T, FromHEName)
                        End With

                    Next

                    ' Walks every exchanger in the model, but only those recorded in DicHEFromHE
                    ' are changed.
                    For Each HeatEx As BCHeatExchanger.HeatExchanger In CMod.BCHeatExchangers.Values
                        If DicHEFromHE.ContainsKey(HeatEx.Name.ToLower) Then
                            Dim toname As String = DicHEFromHE(HeatEx.Name.ToLower)
                            ' Every rename from this import is in dicNames by now, so sources that
                            ' appear later in the table are also redirected.
                            If blnImport Then
                                Dim dickey As String = GetType(BCHeatExchanger.HeatExchanger).Name & " " & toname
                                If dicNames.ContainsKey(dickey) Then
                                    toname = dicNames(dickey)
                                End If
                            End If
                            ' The lookup uses the lowercased name. If no exchanger has that name,
                            ' an exception is raised and handled by the Catch below.
                            HeatEx.From_HeatEx = CMod.BCHeatExchangers(toname.ToLower)
                            Dim frmName As String = HeatEx.From_HeatEx.Name
                        End If
                    Next
                End If
            Catch ex As Exception
                ' Reports the message and stack trace instead of rethrowing, so the rest of the
                ' load continues.
                User.PrintWarn("Heat Exchangers not loaded correctly." & vbCrLf & ex.Message & vbCrLf & ex.StackTrace)
            End Try

        End Sub


    End Class

End Module
