' Holds the settings of one input entry that comes in two forms. One form is a box given by X, Y
' and Z bounds. The other form is a group of 2D solid elements. Each constructor fills in its own
' form-specific fields and sets is2D to mark which form was used. Both constructors then call
' SetVals for the fields they share: name, direction, the function list and the table list.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Xml.Serialization

Partial Module GlbModelE

    Partial Public Class clsInputE

        Partial Public Class inpHeatFlux_Current

            'Flux Line
            Public XMin As String = "0"
            ''' <summary>
            ''' The bounds are kept as strings and default to "0". The element constructor never
            ''' sets them, so they stay "0" in that form.
            ''' </summary>
            Public XMax As String = "0"
            Public YMin As String = "0"
            Public YMax As String = "0"
            Public ZMin As String = "0"
            Public ZMax As String = "0"

            'Direction of current flow

            Public Functs As New List(Of GlbBC.VarFunct)
            Public Tables As New List(Of GlbBC.VarTable)

            'Solids 2D AC Elements


            'Flux Line
            Public Sub New(
                           ByVal Heat_SI_ As String,
                           ByVal Type_ As String,
                           ByVal NFT_ As String,
                           ByVal SWElect_ As String,
                           ByVal XMin_ As Double,
                           ByVal XMax_ As Double,
                           ByVal YMin_ As Double,
                           ByVal YMax_ As Double,
                           ByVal ZMin_ As Double,
                           ByVal ZMax_ As Double,
                           ByVal Dir_ As String,
                           ByVal Functs_ As List(Of GlbBC.VarFunct),
                           ByVal Tables_ As List(Of GlbBC.VarTable),
                           ByVal Name_ As String)

                ' The numeric bounds are turned into text through Utility.CSciStrInvariant with
                ' the pattern "#.00000000e+00". That pattern asks for eight mantissa decimals and
                ' a signed exponent of at least two digits.
                XMin = Utility.CSciStrInvariant(XMin_, "#.00000000e+00")
                XMax = Utility.CSciStrInvariant(XMax_, "#.00000000e+00")
                YMin = Utility.CSciStrInvariant(YMin_, "#.00000000e+00")
                YMax = Utility.CSciStrInvariant(YMax_, "#.00000000e+00")
                ZMin = Utility.CSciStrInvariant(ZMin_, "#.00000000e+00")
                ZMax = Utility.CSciStrInvariant(ZMax_, "#.00000000e+00")
                ' False marks the box form. The elts and eltGrpID fields are left untouched here.
                is2D = False
                SetVals(Heat_SI_, Type_, NFT_, SWElect_, Dir_, Functs_, Tables_, Name_)

            End Sub

            'Solids 2D AC Current Src
            Public Sub New(ByVal Heat_SI_ As String,
                         ByVal Type_ As String,
                         ByVal NFT_ As String,
                         ByVal SWElect_ As String,
                         ByVal elts_ As List(Of GlbSolid2D.Solid2dElt),
                         ByVal Dir_ As String,
                         ByVal Functs_ As List(Of GlbBC.VarFunct),
                         ByVal Tables_ As List(Of GlbBC.VarTable),
                         ByVal Name_ As String,
                         ByVal eltGrpID_ As Integer)

                ' The caller's element list is stored as a reference, not copied, so later changes
                ' to that list show up in this object.
                Me.elts = elts_
                Me.is2D = True
                Me.eltGrpID = eltGrpID_
                SetVals(Heat_SI_, Type_, NFT_, SWElect_, Dir_, Functs_, Tables_, Name_)

            End Sub

            ''' <summary>
            ''' Both constructors end by calling this method. Because it is public, it can also be
            ''' called later to overwrite the shared fields without changing the bounds, elts or
            ''' is2D.
            ''' </summary>
            Public Sub SetVals(ByVal Heat_SI_ As String,
                                ByVal Type_ As String,
                                ByVal NFT_ As String,
                                ByVal SWElect_ As String,
                                ByVal Dir_ As String,
                                ByVal Functs_ As List(Of GlbBC.VarFunct),
                                ByVal Tables_ As List(Of GlbBC.VarTable),
                                ByVal Name_ As String)


                Me.Name = Name_
                Me.Heat_SI = Heat_SI_
                Me.Type = Type_
                Me.NFT = NFT_
                Me.SwElect = SWElect_
                Me.Dir = Dir_

                ' These assignments replace the empty default lists with the caller's own list
                ' objects. If the caller passes Nothing, the field becomes Nothing.
                Me.Functs = Functs_
                Me.Tables = Tables_

            End Sub

        End Class


    End Class


End Module
