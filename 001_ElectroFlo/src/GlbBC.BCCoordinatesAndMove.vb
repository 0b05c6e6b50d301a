Option Strict Off
Option Explicit On

Imports ElectroFlo.GlbKey

Partial Module GlbBC

    ''' <summary>
    ''' Values of BC.PlaneSW: 0 ties the condition to listed geometry, 1 gives it its own
    ''' coordinates (a point or a region), which is the only case copy_BCs and move_BCs handle.
    ''' </summary>
    Public Enum EFType As Byte
        Geometry = 0
        Point = 1
    End Enum

    ''' <summary>
    ''' Values of Correlation.Type. The solver input (GlbModelE.19, EModel) reads types 0, 2 and 4
    ''' with the natural constants and 1 and 3 with the forced ones, and writes the extra forced row
    ''' and n only for 4, the combined form Nu ^ n = Nu_nat ^ n + Nu_forc ^ n. NULL is what
    ''' formCorr keeps when no type is chosen.
    ''' </summary>
    Public Enum ECorrelType As Byte
        NULL = 255
        Natural = 0
        Forced = 1
        NatForc = 4
        GenNat = 2
        GenForc = 3
    End Enum

    Partial Public MustInherit Class BC

        ''' <summary>
        ''' Each subclass logs its own "type.modify_BC_color/value(...)" command.
        ''' </summary>
        Public MustOverride Sub modify_BC_color(ByVal name_ As String, ByVal colorStr As String)
        Public MustOverride Sub modify_BC_value(ByVal name_ As String, ByVal value As String)

        ''' <summary>
        ''' The condition's main value, the one its DataSW, Functs and Tables properties read
        ''' through. Types without a variable value give a new constant (DataSW 0) holder, and an
        ''' external wire gives its current.
        ''' </summary>
        Public ReadOnly Property DefVal() As VariableValue
            Get
                If TypeOf Me Is BCTemp.Temperature Then Return CType(Me, BCTemp.Temperature).TempVar_
                If TypeOf Me Is BCVoltage.Voltage Then Return CType(Me, BCVoltage.Voltage).VoltVar_
                If TypeOf Me Is BCCurrent.Current Then Return CType(Me, BCCurrent.Current).CurrVar_
                If TypeOf Me Is BCHeatFlux.HeatFlux Then Return CType(Me, BCHeatFlux.HeatFlux).HFluxVar_
                If TypeOf Me Is BCHeatedVolume.HeatedVolume Then Return CType(Me, BCHeatedVolume.HeatedVolume).HeatVar_
                If TypeOf Me Is BCPointSource.PointSource Then Return CType(Me, BCPointSource.PointSource).PSrcVar_
                If TypeOf Me Is BCRadiation.Radiation Then Return CType(Me, BCRadiation.Radiation).TambVar_
                If TypeOf Me Is BCResist.Resistance Then Return CType(Me, BCResist.Resistance).ResVar_
                If TypeOf Me Is BCVelocity.Velocity Then Return CType(Me, BCVelocity.Velocity).VelVar_
                If TypeOf Me Is BCConvection.Convection Then Return CType(Me, BCConvection.Convection).CnvMult
                Dim val As New VariableValue
                If TypeOf Me Is BCExternalWire.ExternalWire Then val.Value = CType(Me, BCExternalWire.ExternalWire).current
                Return val
            End Get
        End Property

        ''' <summary>
        ''' A condition tied to geometry has no keys; its coordinates then read as 0.
        ''' </summary>
        Public Property X1() As Double
            Get
                If X1Key Is Nothing Then Return 0
                Return X1Key.XK
            End Get
            Set(ByVal value As Double)
                setKeyLocation(EMod.MeshProperties.KeyPntsX, X1Key, value)
            End Set
        End Property
        Public Property Y1() As Double
            Get
                If Y1Key Is Nothing Then Return 0
                Return Y1Key.XK
            End Get
            Set(ByVal value As Double)
                setKeyLocation(EMod.MeshProperties.KeyPntsY, Y1Key, value)
            End Set
        End Property
        Public Property Z1() As Double
            Get
                If Z1Key Is Nothing Then Return 0
                Return Z1Key.XK
            End Get
            Set(ByVal value As Double)
                setKeyLocation(EMod.MeshProperties.KeyPntsZ, Z1Key, value)
            End Set
        End Property
        Public Property X2() As Double
            Get
                If X2Key Is Nothing Then Return 0
                Return X2Key.XK
            End Get
            Set(ByVal value As Double)
                setKeyLocation(EMod.MeshProperties.KeyPntsX, X2Key, value)
            End Set
        End Property
        Public Property Y2() As Double
            Get
                If Y2Key Is Nothing Then Return 0
                Return Y2Key.XK
            End Get
            Set(ByVal value As Double)
                setKeyLocation(EMod.MeshProperties.KeyPntsY, Y2Key, value)
            End Set
        End Property
        Public Property Z2() As Double
            Get
                If Z2Key Is Nothing Then Return 0
                Return Z2Key.XK
            End Get
            Set(ByVal value As Double)
                setKeyLocation(EMod.MeshProperties.KeyPntsZ, Z2Key, value)
            End Set
        End Property

        ''' <summary>
        ''' User coordinates, as for GlbBlk.BlockBase: the key values.
        ''' </summary>
        Public ReadOnly Property X1user() As Double
            Get
                Return Me.X1
            End Get
        End Property
        Public ReadOnly Property X2user() As Double
            Get
                Return Me.X2
            End Get
        End Property
        Public ReadOnly Property Y1user() As Double
            Get
                Return Me.Y1
            End Get
        End Property
        Public ReadOnly Property Y2user() As Double
            Get
                Return Me.Y2
            End Get
        End Property
        Public ReadOnly Property Z1user() As Double
            Get
                Return Me.Z1
            End Get
        End Property
        Public ReadOnly Property Z2user() As Double
            Get
                Return Me.Z2
            End Get
        End Property

        ''' <summary>
        ''' -1 when the key is not in the mesh list (no key, or an unincluded condition).
        ''' </summary>
        Public ReadOnly Property getX1KeyIndex() As Integer
            Get
                Return EMod.MeshProperties.KeyPntsX.IndexOf(X1Key)
            End Get
        End Property
        Public ReadOnly Property getX2KeyIndex() As Integer
            Get
                Return EMod.MeshProperties.KeyPntsX.IndexOf(X2Key)
            End Get
        End Property
        Public ReadOnly Property getY1KeyIndex() As Integer
            Get
                Return EMod.MeshProperties.KeyPntsY.IndexOf(Y1Key)
            End Get
        End Property
        Public ReadOnly Property getY2KeyIndex() As Integer
            Get
                Return EMod.MeshProperties.KeyPntsY.IndexOf(Y2Key)
            End Get
        End Property
        Public ReadOnly Property getZ1KeyIndex() As Integer
            Get
                Return EMod.MeshProperties.KeyPntsZ.IndexOf(Z1Key)
            End Get
        End Property
        Public ReadOnly Property getZ2KeyIndex() As Integer
            Get
                Return EMod.MeshProperties.KeyPntsZ.IndexOf(Z2Key)
            End Get
        End Property

        Public ReadOnly Property getRegion() As GlbGeom.Region
            Get
                Return New GlbGeom.Region(Me.X1, Me.Y1, Me.Z1, Me.X2, Me.Y2, Me.Z2)
            End Get
        End Property

        ''' <summary>
        ''' Same rules as GlbBlk.BlockBase.setKeyLocation, with the condition kept in the key's BCs
        ''' list: join an existing key at the value, or insert a new one; a key left with no other
        ''' member is dropped from the mesh list.
        ''' </summary>
        Protected Sub setKeyLocation(ByRef list As List(Of Key), ByRef ky_ As Key, ByVal val As Double)
            val = GlbDefinition.User.getKeyValueWithTolerance(val)
            Dim existingKey As Key = GlbDefinition.User.getKeyFromKeyPntsList(list, val)

            If existingKey Is Nothing Then
                If ky_ Is Nothing Then
                    ky_ = New Key
                    ky_.XK = val
                    ky_.BCs.Add(Me)
                    GlbDefinition.User.insertKeyIntoKeyPntsList(list, ky_)
                Else
                    If ky_.hasOtherMembers Then
                        ky_.BCs.Remove(Me)
                    Else
                        list.Remove(ky_)
                    End If
                    Dim newKey As New Key
                    newKey.XK = val
                    newKey.BCs.Add(Me)
                    ky_ = newKey
                    GlbDefinition.User.insertKeyIntoKeyPntsList(list, newKey)
                End If
            ElseIf Not ky_ Is Nothing Then
                If Not ky_ Is existingKey Then
                    ky_.BCs.Remove(Me)
                    If ky_.Blocks.Count = 0 And ky_.BCs.Count = 0 And ky_.UserKeys.Count = 0 Then list.Remove(ky_)
                    existingKey.BCs.Add(Me)
                    ky_ = existingKey
                End If
            Else
                existingKey.BCs.Add(Me)
                ky_ = existingKey
            End If
        End Sub

        ''' <summary>
        ''' Moves each listed condition ("[Type Name][Type Name]") by dX_, dY_, dZ_. As in
        ''' copy_BCs, only conditions with their own coordinates (PlaneSW = EFType.Point) move;
        ''' geometry-tied ones are skipped with a warning and a bad entry is reported without
        ''' stopping the others.
        ''' </summary>
        Public Sub move_BCs(ByVal NamesStr As String, ByVal dX_ As String, ByVal dY_ As String, ByVal dZ_ As String)
            NamesStr = NamesStr.TrimEnd("]")
            Dim names() As String = NamesStr.Split("]")
            User.incMultiFuncLevel()
            For i As Integer = 0 To names.Length - 1
                Try
                    Dim cmd() As String = names(i).TrimStart("[").Split(" ")
                    Dim bc As BC = User.getBCOfType(cmd(1), cmd(0))
                    If bc.PlaneSW <> EFType.Point Then
                        User.PrintWarn(cmd(0) & " " & cmd(1) & " will not be moved because it is associated to geometry")
                    ElseIf TypeOf bc Is BCPointSource.PointSource Then
                        With CType(bc, BCPointSource.PointSource)
                            .X1 += CDbl(dX_) : .Y1 += CDbl(dY_) : .Z1 += CDbl(dZ_)
                        End With
                    Else
                        bc.setGlobalBCDimensions(bc.X1user + CDbl(dX_), bc.Y1user + CDbl(dY_), bc.Z1user + CDbl(dZ_), _
                                                 bc.X2user + CDbl(dX_), bc.Y2user + CDbl(dY_), bc.Z2user + CDbl(dZ_))
                    End If
                Catch ex As Exception
                    User.PrintErr(ex, True, "")
                End Try
            Next i
            User.decMultiFuncLevel()
            User.PrintCmd("current.move_BCs(" & NamesStr & ", " & dX_ & ", " & dY_ & ", " & dZ_ & ")", True)
            User.PrintComment("BCs " & NamesStr & " moved successfully", False)
        End Sub

    End Class

End Module
