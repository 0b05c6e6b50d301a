' Holds the solver-input records for convection, radiation and heated-volume boundary conditions,
' each applied either to an axis-aligned box given by two corners per axis or to a list of 2D
' solid elements. Every class has one constructor per form. The box form stores x1..z2 and clears
' is2D. The element form stores elts and eltGrpID and sets is2D. Both forms then hand the
' remaining values to SetVals. Only one form's fields are filled, so readers must branch on is2D:
' unused coordinates stay 0 and an unused element list stays Nothing.
Partial Module GlbModel
    Partial Public Class clsInput
        ''' <summary>
        ''' Ambient temperature, film coefficient and velocity are kept only as text produced by
        ''' SetVals, so getting the numbers back from this record means parsing those strings.
        ''' </summary>
        Public Class inpConvection
            Public cnv As BCConvection.Convection
            Public Name As String
            Public tambStr As String
            Public hStr As String
            Public velStr As String
            Public TambVar_ID As Integer = 0
            Public x1 As Double = 0
            Public x2 As Double = 0
            Public y1 As Double = 0
            Public y2 As Double = 0
            Public z1 As Double = 0
            Public z2 As Double = 0

            ''' <summary>
            ''' SetVals copies the correlation type, its seven constants, both switches, dir and
            ''' charLength unchanged, and checks no range, so whoever builds the record must
            ''' validate a correlation type against its constants.
            ''' </summary>
            Public CorrelType As Byte = 0
            Public CorrC0 As Single
            Public CorrC1 As Single
            Public CorrC2 As Single
            Public CorrC3 As Single
            Public CorrC4 As Single
            Public CorrC5 As Single
            Public CorrC6 As Single
            Public SWCnvMult As Byte
            Public SWTambVar As Byte
            Public dir As Short
            Public charLength As Single

            ''' <summary>
            ''' Filled only by the element-list constructor; the box constructor leaves it Nothing.
            ''' </summary>
            Public elts As List(Of GlbSolid2D.Solid2dElt)
            ''' <summary>
            ''' True when the record targets 2D elements through elts and eltGrpID, False when it
            ''' targets the box x1..z2.
            ''' </summary>
            Public is2D As Boolean

            ''' <summary>
            ''' Set only by the element constructor; it stays 0 for a box record.
            ''' </summary>
            Public eltGrpID As Integer

            ''' <summary>
            ''' Box form: stores the corners and leaves elts Nothing and eltGrpID 0, then calls the
            ''' same SetVals as the element form, so both paths fill the common fields identically.
            ''' </summary>
            Public Sub New(ByVal cnv_ As BCConvection.Convection, ByVal name_ As String, ByVal TambSI_ As Single, ByVal hSI_ As Single, ByVal velSI_ As Single, ByVal tambVarID_ As Integer, _
                           ByVal x1_ As Double, ByVal x2_ As Double, ByVal y1_ As Double, ByVal y2_ As Double, ByVal z1_ As Double, ByVal z2_ As Double, _
                           ByVal corrType_ As Byte, ByVal corC0_ As Single, ByVal corC1_ As Single, ByVal corC2_ As Single, ByVal corC3_ As Single, ByVal corC4_ As Single, ByVal corC5_ As Single, ByVal corC6_ As Single, _
                           ByVal cnvMultSW_ As Byte, ByVal tambVarSW_ As Byte, ByVal dir_ As Short, ByVal charLengthSI_ As Single)
                x1 = x1_
                x2 = x2_
                y1 = y1_
                y2 = y2_
                z1 = z1_
                z2 = z2_
                is2D = False

                SetVals(cnv_, name_, TambSI_, hSI_, velSI_, tambVarID_, corrType_, corC0_, corC1_, corC2_, corC3_, corC4_, corC5_, corC6_, cnvMultSW_, tambVarSW_, dir_, charLengthSI_)
            End Sub

            ''' <summary>
            ''' Element form: keeps the supplied list reference itself, so later changes to that
            ''' list are seen through this record; the coordinates stay 0.
            ''' </summary>
            Public Sub New(ByVal cnv_ As BCConvection.Convection, ByVal name_ As String, ByVal TambSI_ As Single, ByVal hSI_ As Single, ByVal velSI_ As Single, ByVal tambVarID_ As Integer, _
                           ByVal elts_ As List(Of GlbSolid2D.Solid2dElt), _
                           ByVal corrType_ As Byte, ByVal corC0_ As Single, ByVal corC1_ As Single, ByVal corC2_ As Single, ByVal corC3_ As Single, ByVal corC4_ As Single, ByVal corC5_ As Single, ByVal corC6_ As Single, _
                           ByVal cnvMultSW_ As Byte, ByVal tambVarSW_ As Byte, ByVal dir_ As Short, ByVal charLengthSI_ As Single, ByVal eltGrpID_ As Integer)
                elts = elts_
                is2D = True
                eltGrpID = eltGrpID_

                SetVals(cnv_, name_, TambSI_, hSI_, velSI_, tambVarID_, corrType_, corC0_, corC1_, corC2_, corC3_, corC4_, corC5_, corC6_, cnvMultSW_, tambVarSW_, dir_, charLengthSI_)
            End Sub

            ''' <summary>
            ''' Public so a record can be refilled after construction; it touches no geometry field,
            ''' so the box or element target chosen by the constructor is kept.
            ''' </summary>
            Public Sub SetVals(ByVal cnv_ As BCConvection.Convection, ByVal name_ As String, ByVal TambSI_ As Single, ByVal hSI_ As Single, ByVal velSI_ As Single, ByVal tambVarID_ As Integer, _
                               ByVal corrType_ As Byte, ByVal corC0_ As Single, ByVal corC1_ As Single, ByVal corC2_ As Single, ByVal corC3_ As Single, ByVal corC4_ As Single, ByVal corC5_ As Single, ByVal corC6_ As Single, _
                               ByVal cnvMultSW_ As Byte, ByVal tambVarSW_ As Byte, ByVal dir_ As Short, ByVal charLengthSI_ As Single)
                cnv = cnv_
                Name = name_
                ' Eight decimals in scientific notation, e.g. 300 gives 3.00000000e+02 and 12.5
                ' gives 1.25000000e+01; Format follows the current culture's decimal separator.
                tambStr = Format(TambSI_, "#.00000000e+00")
                hStr = Format(hSI_, "#.00000000e+00")
                velStr = Format(velSI_, "#.00000000e+00")
                TambVar_ID = tambVarID_
                CorrelType = corrType_
                CorrC0 = corC0_
                CorrC1 = corC1_
                CorrC2 = corC2_
                CorrC3 = corC3_
                CorrC4 = corC4_
                CorrC5 = corC5_
                CorrC6 = corC6_
                SWCnvMult = cnvMultSW_
                SWTambVar = tambVarSW_
                dir = dir_
                charLength = charLengthSI_
            End Sub
        End Class

        ''' <summary>
        ''' Uses the same box-or-elements pair of constructors as inpConvection, but stores the
        ''' ambient temperature as the Single tambSI rather than as text.
        ''' </summary>
        Public Class inpRadiation
            Public rad As BCRadiation.Radiation
            Public tambSI As Single
            Public x1 As Double
            Public x2 As Double
            Public y1 As Double
            Public y2 As Double
            Public z1 As Double
            Public z2 As Double
            Public dir As Short

            Public elts As List(Of GlbSolid2D.Solid2dElt)
            Public is2D As Boolean

            Public eltGrpID As Integer

            Public Sub New(ByVal rad_ As BCRadiation.Radiation, ByVal x1_ As Double, ByVal x2_ As Double, ByVal y1_ As Double, ByVal y2_ As Double, ByVal z1_ As Double, ByVal z2_ As Double, _
                           ByVal tamb_ As Single, ByVal dir_ As Short)
                x1 = x1_
                x2 = x2_
                y1 = y1_
                y2 = y2_
                z1 = z1_
                z2 = z2_
                is2D = False

                SetVals(rad_, tamb_, dir_)
            End Sub

            Public Sub New(ByVal rad_ As BCRadiation.Radiation, ByVal elts_ As List(Of GlbSolid2D.Solid2dElt), _
                           ByVal tamb_ As Single, ByVal dir_ As Short, ByVal eltGrpID_ As Integer)
                elts = elts_
                is2D = True
                eltGrpID = eltGrpID_

                SetVals(rad_, tamb_, dir_)
            End Sub

            ''' <summary>
            ''' Sets only the boundary object, ambient temperature and direction, leaving the
            ''' geometry chosen by the constructor unchanged.
            ''' </summary>
            Public Sub SetVals(ByVal rad_ As BCRadiation.Radiation, ByVal tamb_ As Single, ByVal dir_ As Short)
                rad = rad_
                tambSI = tamb_
                dir = dir_
            End Sub
        End Class

        Partial Public Class inpHeatedVolume
            ''' <summary>
            ''' Box corners of the heated volume; left at 0 when the element constructor is used.
            ''' </summary>
            Public x1 As Double
            Public x2 As Double
            Public y1 As Double
            Public y2 As Double
            Public z1 As Double
            Public z2 As Double

            Public elts As List(Of GlbSolid2D.Solid2dElt)
            Public is2D As Boolean

            Public eltGrpID As Integer

            ''' <summary>
            ''' Box form: stores the corners, clears is2D and passes the boundary object, the
            ''' volumetric heat value and NFTab_ to SetVals.
            ''' </summary>
            Public Sub New(ByVal hvol_ As BCHeatedVolume.HeatedVolume, ByVal x1_ As Double, ByVal x2_ As Double, ByVal y1_ As Double, ByVal y2_ As Double, ByVal z1_ As Double, ByVal z2_ As Double, _
                           ByVal volHeatSI_ As Single, ByVal NFTab_ As Integer)
                x1 = x1_
                x2 = x2_
                y1 = y1_
                y2 = y2_
                z1 = z1_
                z2 = z2_
                is2D = False

                SetVals(hvol_, volHeatSI_, NFTab_)
            End Sub

            ''' <summary>
            ''' Element form: stores the list and group id the same way as the convection and
            ''' radiation element constructors, then calls SetVals with the same three values.
            ''' </summary>
            Public Sub New(ByVal hvol_ As BCHeatedVolume.HeatedVolume, ByVal elts_ As List(Of GlbSolid2D.Solid2dElt), _
                           ByVal volHeatSI_ As Single, ByVal NFTab_ As Integer, ByVal eltGrpID_ As Integer)
                elts = elts_
                is2D = True
                eltGrpID = eltGrpID_

                SetVals(hvol_, volHeatSI_, NFTab_)
            End Sub

        End Class
    End Class




End Module
