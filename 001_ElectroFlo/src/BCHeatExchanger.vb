''' <summary>
''' Keeps the heat-exchanger boundary condition: a plane region chosen by PlaneSW, with a mass flow
''' rate, specific heat, heat transfer coefficient and flow direction, and an inlet that is either a
''' fixed temperature or another exchanger. Every command works through the shared
''' EMod.BCHeatExchangers collection, keyed by name. Create fills Me and adds it to the collection.
''' The plane and data commands look up the named entry and change that entry, not Me. Delete passes
''' the name and the collection to the inherited Delete, then redraws. Each command echoes itself
''' through User.PrintCmd and reports success through User.PrintComment.
''' </summary>
Module BCHeatExchanger
    '-------------------------------------------------------------------------------------------
    <Serializable()> _
    Public Class HeatExchanger
        Inherits BCwRegion
        ''' <summary>
        ''' Values of PlaneSW: Block = tied to listed blocks, Region = own coordinates.
        ''' </summary>
        Public Enum PlaneSelection As Byte
            Block = 0
            Region = 1
        End Enum
        '-------------------------------------------------------------------------------------------------------
        Public Enum EffectSide
            ''' <summary>
            ''' No explicit values are given, so Negative is 0 and Positive is 1; these are the
            ''' integer codes the string arguments carry.
            ''' </summary>
            Negative
            Positive
        End Enum
        Public Effective_Side As EffectSide
        Public Mass_Flow_Rate As Single
        Public Specific_Heat As Single
        Public Heat_Trans_Coef As Single
        ''' <summary>
        ''' Set from an integer code string through CInt, so the code must match a PlnDirEnum
        ''' member's underlying value.
        ''' </summary>
        Public Flow_Direction As PlnDirEnum
        ''' <summary>
        ''' When True, From_HeatEx names the source exchanger. In modify_heatexchanger_data,
        ''' Temperature is then left as it was rather than updated.
        ''' </summary>
        Public Inlet_FromOther As Boolean
        Public Temperature As Single
        ''' <summary>
        ''' Assigned only while Inlet_FromOther is true. Neither command clears it when the flag is
        ''' turned off, so read it only after checking Inlet_FromOther.
        ''' </summary>
        Public From_HeatEx As HeatExchanger
        ''----------------------------
        Public Property Surface() As Surface
            Get
                ' With no surfaces the getter returns Nothing. The setter clears TSurfaces and
                ' adds the given value, so the list then holds exactly that one entry.
                If Me.TSurfaces.Count > 0 Then
                    Surface = Me.TSurfaces(0)
                Else
                    Surface = Nothing
                End If
            End Get
            Set(ByVal Value As Surface)
                TSurfaces.Clear()
                TSurfaces.Add(Value)
            End Set
        End Property
        '--------------------------------------------

        '-------------------------------------------------------------------------------------------------------
        Public Sub create_heatexchanger(ByVal Name_ As String,
                                        ByVal X1_ As String, ByVal Y1_ As String, ByVal Z1_ As String,
                                        ByVal X2_ As String, ByVal Y2_ As String, ByVal Z2_ As String,
                                        ByVal PlaneSW_ As String, ByVal SurfName_ As String,
                                        ByVal Include_ As String, ByVal Direction_ As String,
                                        ByVal EffectSide_ As String, ByVal Mass_Flow_Rate_ As String,
                                        ByVal Sp_Heat_ As String, ByVal Heat_Tran_Coef_ As String,
                                        ByVal Flow_Dir_ As String, ByVal Inlet_FromOther_ As String,
                                        ByVal Temp_ As String, ByVal Other_HeatEx_ As String)

            ' Name, plane switch and include flag are stored first, then the plane geometry,
            ' before any of the numeric fields below are parsed.
            setBCRegValues(Name_, PlaneSW_, Include_)
            setPlaneInfo(SurfName_, X1_, Y1_, Z1_, X2_, Y2_, Z2_, Direction_)
            ' Include here is the value stored by the calls above, not the raw Include_ string.
            If Include = False Then unincludeBC()

            ' The duplicate-name check runs only while User.errorCheckName is set, and only after
            ' the region values above have already been stored on Me.
            If User.errorCheckName Then
                If EMod.BCHeatExchangers.ContainsKey(Name_) = True Then
                    Throw New ArgumentException("Name already exists")
                End If
            End If


            ' CInt turns the code string into the enum: "0" gives Negative and "1" gives Positive.
            ' A non-numeric string makes the conversion throw.
            Me.Effective_Side = CInt(EffectSide_)
            Me.Mass_Flow_Rate = CSng(Mass_Flow_Rate_)
            Me.Specific_Heat = CSng(Sp_Heat_)
            Me.Heat_Trans_Coef = CSng(Heat_Tran_Coef_)
            Me.Flow_Direction = CInt(Flow_Dir_)
            Me.Inlet_FromOther = CBool(Inlet_FromOther_)
            Me.Temperature = CSng(Temp_)
            ' Temperature was stored unconditionally just above; the source exchanger is only
            ' looked up when the inlet comes from another exchanger, so Other_HeatEx_ may be blank
            ' otherwise.
            If Inlet_FromOther Then
                Me.From_HeatEx = EMod.BCHeatExchangers.Item(Other_HeatEx_)
            End If

            ' The key is the Name property as stored by setBCRegValues, and Me is added only after
            ' every conversion above has succeeded.
            EMod.BCHeatExchangers.Add(Name, Me)

            User.PrintCmd("heatex.create_heatexchanger(" + Name_ + ", " + X1_ + ", " + Y1_ + ", " + Z1_ + ", " + X2_ + ", " + Y2_ + ", " + Z2_ + ", " + PlaneSW_ + ", " + SurfName_ + ", " + Include_ + ", " + Direction_ + ", " + EffectSide_ + ", " + Mass_Flow_Rate_ + ", " + Sp_Heat_ + ", " + Heat_Tran_Coef_ + ", " + Flow_Dir_ + ", " + Inlet_FromOther_ + ", " + Temp_ + ", " + Other_HeatEx_ + ")", True)
            User.PrintComment("Heat Exchanger < " + Name_ + " > created successfully", False)
        End Sub

        Public Overrides Sub modify_BC_color(ByVal name As String, ByVal colorStr As String)

        End Sub

        Public Overrides Sub modify_BC_value(ByVal name As String, ByVal value As String)

        End Sub

        '-------------------------------------------------------------------------------------------------------------
        Public Sub modify_heatexchanger_plane(ByVal Name_ As String,
                                              ByVal X1_ As String, ByVal Y1_ As String, ByVal Z1_ As String,
                                              ByVal X2_ As String, ByVal Y2_ As String, ByVal Z2_ As String,
                                              ByVal PlaneSW_ As String, ByVal SListstr As String,
                                              ByVal Direction_ As String, ByVal EffectSide_ As String)
            ' All changes go to the entry found under Name_, not to the instance the method is
            ' called on.
            Dim tmpBC As HeatExchanger = EMod.BCHeatExchangers.Item(Name_)

            ' Validation runs before PlaneSW or the plane is touched. It passes "0" and an empty
            ' function string, because this command changes only geometry, and it passes the
            ' current Include.
            tmpBC.check_BCwRegion_parameters(Name_, X1_, Y1_, Z1_, X2_, Y2_, Z2_, "0", "", CStr(tmpBC.Include), PlaneSW_, "", Direction_)
            tmpBC.PlaneSW = CByte(PlaneSW_)
            tmpBC.setPlaneInfo(SListstr, X1_, Y1_, Z1_, X2_, Y2_, Z2_, Direction_)

            ' A caller's side is honoured only for block planes (PlaneSW 0) with a non-blank
            ' EffectSide_. Otherwise the side follows the stored Direction: for example, PlaneSW
            ' "1" with Direction Yneg gives Negative, and Zpos gives Positive.
            If tmpBC.PlaneSW = 0 AndAlso EffectSide_ <> "" Then
                tmpBC.Effective_Side = CInt(EffectSide_)
            Else
                Select Case tmpBC.Direction
                    Case PlnDirEnum.Xneg, PlnDirEnum.Yneg, PlnDirEnum.Zneg
                        tmpBC.Effective_Side = EffectSide.Negative
                    Case Else
                        tmpBC.Effective_Side = EffectSide.Positive
                End Select
            End If

            User.PrintCmd("heatex.modify_heatexchanger_plane(" + Name_ + ", " + X1_ + ", " + Y1_ + ", " + Z1_ + ", " + X2_ + ", " + Y2_ + ", " + Z2_ + ", " + PlaneSW_ + ", " + SListstr + ", " + Direction_ + ", " + EffectSide_ + ")", True)
            User.PrintComment("Heat Exchanger < " + Name_ + " > modified successfully", False)
        End Sub
        '-------------------------------------------------------------------------------------------------------------
        Public Sub modify_heatexchanger_data(ByVal Name_ As String,
                                       ByVal Mass_Flow_Rate_ As String, ByVal Sp_Heat_ As String,
                                       ByVal Heat_Trans_Coef_ As String, ByVal FlowDir_ As String,
                                       ByVal Inlet_FromOther_ As String,
                                       ByVal FromOtherName_ As String, ByVal Temp_ As String)

            ' Every field is overwritten from its string, so the caller must pass all values, not
            ' just the ones that change.
            Dim tmpBC As HeatExchanger = EMod.BCHeatExchangers.Item(Name_)
            tmpBC.Mass_Flow_Rate = CSng(Mass_Flow_Rate_)
            tmpBC.Specific_Heat = CSng(Sp_Heat_)
            tmpBC.Heat_Trans_Coef = CSng(Heat_Trans_Coef_)
            tmpBC.Flow_Direction = CInt(FlowDir_)
            tmpBC.Inlet_FromOther = CBool(Inlet_FromOther_)
            ' Exactly one inlet source is updated: the named exchanger when the flag is on,
            ' otherwise the temperature.
            If tmpBC.Inlet_FromOther Then
                tmpBC.From_HeatEx = EMod.BCHeatExchangers.Item(FromOtherName_)
            Else
                tmpBC.Temperature = CSng(Temp_)
            End If
            User.PrintCmd("heatex.modify_heatexchanger_data(" + Name_ + ", " + Mass_Flow_Rate_ + ", " + Sp_Heat_ + ", " + Heat_Trans_Coef_ + ", " + FlowDir_ + ", " + Inlet_FromOther_ + ", " + FromOtherName_ + ", " + Temp_ + ")", True)
            User.PrintComment("Heat Exchanger < " + Name_ + " > modified successfully", False)
        End Sub
        '-----------------------------------------------------------------------
        Public Sub modify_heatexchangers_data(ByVal NameStr_ As String, ByVal Mass_Flow_Rate_ As String, ByVal Sp_Heat_ As String, ByVal Heat_Trans_Coef_ As String)
            ' Names are space-separated, and empty entries are dropped, so "HX1  HX2" yields two
            ' names.
            Dim names() As String = NameStr_.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
            For Each name_ As String In names
                Dim tmpBC As HeatExchanger = EMod.BCHeatExchangers.Item(name_)
                ' A blank argument leaves that field unchanged on every named exchanger; for
                ' example, passing only "2.5" for the flow rate changes just Mass_Flow_Rate.
                If Mass_Flow_Rate_ <> "" Then tmpBC.Mass_Flow_Rate = CSng(Mass_Flow_Rate_)
                If Sp_Heat_ <> "" Then tmpBC.Specific_Heat = CSng(Sp_Heat_)
                If Heat_Trans_Coef_ <> "" Then tmpBC.Heat_Trans_Coef = CSng(Heat_Trans_Coef_)
            Next
            User.PrintCmd("heatex.modify_heatexchangers_data(" + NameStr_ + ", " + Mass_Flow_Rate_ + ", " + Sp_Heat_ + ", " + Heat_Trans_Coef_ + ")", True)
            User.PrintComment("Heat Exchangers < " + NameStr_ + " > modified successfully", False)
        End Sub
        '-------------------------------------------------------------------------------------------------------------
        Public Sub delete_heatexchanger(ByVal Name_ As String)
            Dim tmpBC As HeatExchanger = EMod.BCHeatExchangers(Name_)

            ' The inherited Delete receives the name and the collection, and it is called on Me
            ' rather than on the looked-up entry.
            Me.Delete(Name_, EMod.BCHeatExchangers)
            User.PrintCmd("heatex.delete_heatexchanger(" + Name_ + ")", True)
            User.PrintComment("Heat Exchanger < " + Name_ + " > deleted successfully", False)
            ' The drawing is refreshed with BC_Change so the removed exchanger no longer shows.
            GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.BC_Change, True, GlbDrawE.Draw2DWindow.All, False)
        End Sub
    End Class
    '-------------------------------------------------------------------------------------------
End Module
