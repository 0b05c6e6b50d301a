' Record classes that gather boundary-condition data into single objects for input-file writing.
' Each of the resistance, vent, temperature/voltage and heat-flux/current records has a 3-D
' constructor taking box bounds and a 2-D constructor taking an element list and group id; both
' paths hand the shared fields to SetVals, which therefore holds every field they have in common.
' The temperature/voltage and heat-flux/current records keep their values as text and choose
' unit-conversion factors from the current model according to SWElect.
Partial Module GlbModel
    Partial Public Class clsInput
        Partial Public Class inpHeatedVolume
            Public hvol As BCHeatedVolume.HeatedVolume
            Public volHeatSI As Single
            Public NFTab As Integer
            ''' <summary>
            ''' This record has no constructor of its own, so it is built empty and filled through
            ''' this method.
            ''' </summary>
            Public Sub SetVals(ByVal hvol_ As BCHeatedVolume.HeatedVolume, ByVal volHeatSI_ As Single, _
                               ByVal NFTab_ As Integer)
                hvol = hvol_
                volHeatSI = volHeatSI_
                NFTab = NFTab_
            End Sub
        End Class
        ''' <summary>
        ''' Resistance record; is2D tells which half of the data is in use: box bounds x1..z2 when
        ''' False, elts and eltGrpID when True.
        ''' </summary>
        Public Class inpResistancePlane
            Public res As BCResist.Resistance
            Public x1 As Double
            Public x2 As Double
            Public y1 As Double
            Public y2 As Double
            Public z1 As Double
            Public z2 As Double
            Public resist As Single
            Public dir As Short
            Public NFTab As Integer
            Public elts As List(Of GlbSolid2D.Solid2dElt)
            Public is2D As Boolean
            Public eltGrpID As Integer

            ''' <summary>
            ''' 3-D form: elts stays Nothing and eltGrpID stays 0.
            ''' </summary>
            Public Sub New(ByVal res_ As BCResist.Resistance, ByVal x1_ As Double, ByVal x2_ As Double, _
                       ByVal y1_ As Double, ByVal y2_ As Double, ByVal z1_ As Double, ByVal z2_ As Double, ByVal resist_ As Single, _
                       ByVal dir_ As Short, ByVal nftab_ As Integer)
                x1 = x1_
                x2 = x2_
                y1 = y1_
                y2 = y2_
                z1 = z1_
                z2 = z2_
                is2D = False
                Call SetVals(res_, resist_, dir_, nftab_)
            End Sub

            ''' <summary>
            ''' 2-D form: the coordinate fields keep their default 0.
            ''' </summary>
            Public Sub New(ByVal res_ As BCResist.Resistance, ByVal elts_ As List(Of GlbSolid2D.Solid2dElt), _
                           ByVal resist_ As Single, _
                           ByVal dir_ As Short, ByVal nftab_ As Integer, ByVal eltGrpID_ As Integer)
                'this constructor is for the 2-d problems
                elts = elts_
                is2D = True
                eltGrpID = eltGrpID_
                Call SetVals(res_, resist_, dir_, nftab_)
            End Sub
            ''' <summary>
            ''' Shared by both constructors, so a field added for both dimensions belongs here
            ''' rather than in each constructor.
            ''' </summary>
            Public Sub SetVals(ByVal res_ As BCResist.Resistance, ByVal resist_ As Single, ByVal dir_ As Short, ByVal nftab_ As Integer)
                res = res_
                resist = resist_
                dir = dir_
                NFTab = nftab_
            End Sub
        End Class
        ''' <summary>
        ''' Vent record, split the same way as the resistance record: bounds for 3-D, element list
        ''' and group id for 2-D.
        ''' </summary>
        Public Class inpVent
            Public vnt As BCVent.Vent
            Public x1 As Double
            Public x2 As Double
            Public y1 As Double
            Public y2 As Double
            Public z1 As Double
            Public z2 As Double
            Public matID As Integer
            Public dir As Short
            Public elts As List(Of GlbSolid2D.Solid2dElt)
            Public is2D As Boolean
            Public eltGrpID As Integer

            ''' <summary>
            ''' 3-D form: elts stays Nothing and eltGrpID stays 0.
            ''' </summary>
            Public Sub New(ByVal vnt_ As BCVent.Vent, ByVal x1_ As Double, ByVal x2_ As Double, _
                           ByVal y1_ As Double, ByVal y2_ As Double, ByVal z1_ As Double, ByVal z2_ As Double, _
                           ByVal matID_ As Integer, ByVal dir_ As Short)
                x1 = x1_
                x2 = x2_
                y1 = y1_
                y2 = y2_
                z1 = z1_
                z2 = z2_
                is2D = False
                Call SetVals(vnt_, matID_, dir_)
            End Sub

            ''' <summary>
            ''' 2-D form: the coordinate fields keep their default 0.
            ''' </summary>
            Public Sub New(ByVal vnt_ As BCVent.Vent, ByVal elts_ As List(Of GlbSolid2D.Solid2dElt), ByVal matID_ As Integer, _
                           ByVal dir_ As Short, ByVal eltGrpID_ As Integer)
                'this constructor is used for 2D problems
                is2D = True
                elts = elts_
                eltGrpID = eltGrpID_
                Call SetVals(vnt_, matID_, dir_)
            End Sub

            ''' <summary>
            ''' Both constructors route the vent, material id and direction through here.
            ''' </summary>
            Public Sub SetVals(ByVal vnt_ As BCVent.Vent, ByVal matID_ As Integer, ByVal dir_ As Short)
                vnt = vnt_
                matID = matID_
                dir = dir_
            End Sub
        End Class
        ''' <summary>
        ''' Temperature or voltage record; SWElect picks which, and every value is kept as text.
        ''' </summary>
        Public Class inpTempVolt
            Public Name As String
            Public TempVolt_SI As String
            Public Type As String
            Public NFT As String
            Public SWElect As String
            Public CurrVolt As String
            ''' <summary>
            ''' Bounds default to "0" so a 2-D record still has printable text in these fields.
            ''' </summary>
            Public XMin As String = "0"
            Public XMax As String = "0"
            Public YMin As String = "0"
            Public YMax As String = "0"
            Public ZMin As String = "0"
            Public ZMax As String = "0"
            Public Dir As String
            Public Fixed As String
            Public elts As List(Of GlbSolid2D.Solid2dElt)
            Public is2D As Boolean
            Public eltGrpID As Integer

            ''' <summary>
            ''' SWElect is parsed as a number: 0 gives the temperature unit's multiplier and 1 the
            ''' voltage unit's; any other value falls through and returns 0, and non-numeric text
            ''' makes CDbl throw.
            ''' </summary>
            Public ReadOnly Property cnvMult() As Double
                Get
                    If CDbl(SWElect) = 0 Then
                        ' CMod is read when the property is evaluated, not when the record was
                        ' built, so the factor follows whichever model is current at that moment.
                        Return CMod.TemperatureUnit.ConversionMult
                    ElseIf CDbl(SWElect) = 1 Then
                        Return CMod.VoltageUnit.ConversionMult
                    End If
                End Get
            End Property
            ''' <summary>
            ''' Same choice as cnvMult, returning the unit's additive constant instead; values other
            ''' than 0 or 1 give 0.
            ''' </summary>
            Public ReadOnly Property cnvConst() As Double
                Get
                    If CDbl(SWElect) = 0 Then
                        Return CMod.TemperatureUnit.ConversionConst
                    ElseIf CDbl(SWElect) = 1 Then
                        Return CMod.VoltageUnit.ConversionConst
                    End If
                End Get
            End Property
            ''' <summary>
            ''' These empty lists are replaced by the caller's list objects in SetVals, so changes
            ''' the caller makes to those lists later appear here.
            ''' </summary>
            Public Functs As New List(Of VarFunct)
            Public Tables As New List(Of VarTable)

            Public Sub New(ByVal TempVolt_SI_ As String, ByVal Type_ As String, _
                           ByVal NFT_ As String, ByVal SWElect_ As String, ByVal CurrVolt_ As String, _
                           ByVal XMin_ As Double, ByVal XMax_ As Double, ByVal YMin_ As Double, _
                           ByVal YMax_ As Double, ByVal ZMin_ As Double, ByVal ZMax_ As Double, _
                           ByVal Dir_ As String, ByVal Fixed_ As String, _
                           ByVal Functs_ As List(Of VarFunct), ByVal Tables_ As List(Of VarTable), _
                           ByVal Name_ As String)
                ' Bounds are stored as scientific text with eight decimals: 0.5 becomes
                ' "5.00000000e-01" and 1234.5 becomes "1.23450000e+03".
                XMin = Format(XMin_, "0.00000000e+00")
                XMax = Format(XMax_, "0.00000000e+00")
                YMin = Format(YMin_, "0.00000000e+00")
                YMax = Format(YMax_, "0.00000000e+00")
                ZMin = Format(ZMin_, "0.00000000e+00")
                ZMax = Format(ZMax_, "0.00000000e+00")
                is2D = False
                Call SetVals(TempVolt_SI_, Type_, NFT_, SWElect_, CurrVolt_, Dir_, Fixed_, Functs_, Tables_, Name_)
            End Sub
            ''' <summary>
            ''' 2-D form: the bounds keep their "0" defaults and the element list and group id are
            ''' stored instead.
            ''' </summary>
            Public Sub New(ByVal TempVolt_SI_ As String, ByVal Type_ As String, _
                           ByVal NFT_ As String, ByVal SWElect_ As String, ByVal CurrVolt_ As String, _
                           ByVal elts_ As List(Of GlbSolid2D.Solid2dElt), _
                           ByVal Dir_ As String, ByVal Fixed_ As String, _
                           ByVal Functs_ As List(Of VarFunct), ByVal Tables_ As List(Of VarTable), _
                           ByVal Name_ As String, ByVal eltGrpID_ As Integer)
                'this constructor is for the 2-d problem
                is2D = True
                elts = elts_
                eltGrpID = eltGrpID_
                Call SetVals(TempVolt_SI_, Type_, NFT_, SWElect_, CurrVolt_, Dir_, Fixed_, Functs_, Tables_, Name_)
            End Sub
            ''' <summary>
            ''' Both constructors pass all shared fields through here; only the bounds or the
            ''' element data differ between them.
            ''' </summary>
            Public Sub SetVals(ByVal TempVolt_SI_ As String, ByVal Type_ As String, _
                               ByVal NFT_ As String, ByVal SWElect_ As String, ByVal CurrVolt_ As String, _
                               ByVal Dir_ As String, ByVal Fixed_ As String, _
                               ByVal Functs_ As List(Of VarFunct), ByVal Tables_ As List(Of VarTable), _
                               ByVal Name_ As String)
                Name = Name_
                TempVolt_SI = TempVolt_SI_
                Type = Type_
                NFT = NFT_
                SWElect = SWElect_
                CurrVolt = CurrVolt_
                Dir = Dir_
                Fixed = Fixed_
                Functs = Functs_
                Tables = Tables_
            End Sub
        End Class
        ''' <summary>
        ''' Heat flux or current record; SwElect picks which, and the layout mirrors the
        ''' temperature/voltage record.
        ''' </summary>
        Public Class inpHeatFlux_Current
            Public Name As String
            Public Heat_SI As String
            Public Type As String
            Public NFT As String
            Public SwElect As String
            ''' <summary>
            ''' Default "0" text so a 2-D record still has a value in each bound field.
            ''' </summary>
            Public XMin As String = "0"
            Public XMax As String = "0"
            Public YMin As String = "0"
            Public YMax As String = "0"
            Public ZMin As String = "0"
            Public ZMax As String = "0"
            Public Dir As String
            Public Functs As New List(Of VarFunct)
            Public Tables As New List(Of VarTable)
            Public elts As List(Of GlbSolid2D.Solid2dElt)
            Public is2D As Boolean
            Public eltGrpID As Integer

            ''' <summary>
            ''' SwElect 0 gives the current model's heat-flux multiplier and 1 its current
            ''' multiplier; other numeric values return 0.
            ''' </summary>
            Public ReadOnly Property cnvMult() As Double
                Get
                    If CDbl(SwElect) = 0 Then
                        Return CMod.HeatFluxUnit.ConversionMult
                    ElseIf CDbl(SwElect) = 1 Then
                        Return CMod.CurrentUnit.ConversionMult
                    End If
                End Get
            End Property
            ''' <summary>
            ''' Additive constant chosen the same way as cnvMult, also taken from the current CMod
            ''' when read.
            ''' </summary>
            Public ReadOnly Property cnvConst() As Double
                Get
                    If CDbl(SwElect) = 0 Then
                        Return CMod.HeatFluxUnit.ConversionConst
                    ElseIf CDbl(SwElect) = 1 Then
                        Return CMod.CurrentUnit.ConversionConst
                    End If
                End Get
            End Property
            ''' <summary>
            ''' 3-D form: each bound is turned into eight-decimal scientific text, so 2 becomes
            ''' "2.00000000e+00".
            ''' </summary>
            Public Sub New(ByVal Heat_SI_ As String, ByVal Type_ As String, _
                           ByVal NFT_ As String, ByVal SWElect_ As String, _
                           ByVal XMin_ As Double, ByVal XMax_ As Double, ByVal YMin_ As Double, _
                           ByVal YMax_ As Double, ByVal ZMin_ As Double, ByVal ZMax_ As Double, _
                           ByVal Dir_ As String, ByVal Functs_ As List(Of VarFunct), ByVal Tables_ As List(Of VarTable), _
                           ByVal Name_ As String)
                XMin = Format(XMin_, "0.00000000e+00")
                XMax = Format(XMax_, "0.00000000e+00")
                YMin = Format(YMin_, "0.00000000e+00")
                YMax = Format(YMax_, "0.00000000e+00")
                ZMin = Format(ZMin_, "0.00000000e+00")
                ZMax = Format(ZMax_, "0.00000000e+00")
                is2D = False
                Call SetVals(Heat_SI_, Type_, NFT_, SWElect_, Dir_, Functs_, Tables_, Name_)
            End Sub
            ''' <summary>
            ''' 2-D form: the bounds keep "0" and the elements and group id are stored instead.
            ''' </summary>
            Public Sub New(ByVal Heat_SI_ As String, ByVal Type_ As String, _
                           ByVal NFT_ As String, ByVal SWElect_ As String, _
                           ByVal elts_ As List(Of GlbSolid2D.Solid2dElt), ByVal Dir_ As String, ByVal Functs_ As List(Of VarFunct), _
                           ByVal Tables_ As List(Of VarTable), ByVal Name_ As String, ByVal eltGrpID_ As Integer)
                'this is for the 2-d problem
                elts = elts_
                is2D = True
                eltGrpID = eltGrpID_
                Call SetVals(Heat_SI_, Type_, NFT_, SWElect_, Dir_, Functs_, Tables_, Name_)
            End Sub
            ''' <summary>
            ''' Sets the fields shared by both constructors; the SWElect_ argument is stored in the
            ''' differently cased SwElect field.
            ''' </summary>
            Public Sub SetVals(ByVal Heat_SI_ As String, ByVal Type_ As String, _
                               ByVal NFT_ As String, ByVal SWElect_ As String, ByVal Dir_ As String, _
                               ByVal Functs_ As List(Of VarFunct), ByVal Tables_ As List(Of VarTable), _
                               ByVal Name_ As String)
                Name = Name_
                Heat_SI = Heat_SI_
                Type = Type_
                NFT = NFT_
                SwElect = SWElect_
                Dir = Dir_
                ' The lists are assigned directly, so this record and the caller share the same
                ' list objects.
                Functs = Functs_
                Tables = Tables_
            End Sub
        End Class
    End Class
End Module
