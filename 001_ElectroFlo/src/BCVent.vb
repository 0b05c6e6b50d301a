''' <summary>
''' Defines the vent boundary condition: a plane tied either to a listed block or to its own
''' coordinates, with a flow direction, open ratio, loss coefficient and material. The command
''' methods validate and convert text arguments, store vents in GlbModelE.EMod.BCVents and echo each
''' command through GlbDefinition.User. Creating, replotting or deleting a vent also redraws the
''' model. Plane and block handling come from inherited helpers (create_helper, setPlaneInfo,
''' Delete), while this class adds the vent-specific data.
''' </summary>
Module BCVent
    <Serializable()> Public Class Vent
        Inherits GlbBC.BCwBlocks
        ''' <summary>
        ''' Values of PlaneSW: Block = tied to listed blocks, Region = own coordinates.
        ''' </summary>
        Public Enum PlaneSelection As Byte
            Block = 0
            Region = 1
        End Enum

        Public Direction As GlbGeom.PlnDirEnum
        Public OpenRatio As Single  'Open Ratio vs closed ratio
        Public LossCoefficient As Single
        Public Mat As GlbMat.MaterialE
        Public ReadOnly Property BlockName As String
            Get
                ' Reads Blk once; returns an empty string when no block is set, else the block's
                ' ToString text.
                Dim tempBlk As GlbBlk.Block = Blk
                If tempBlk Is Nothing Then
                    Return ""
                Else
                    Return tempBlk.ToString
                End If
            End Get
        End Property

        Public Property Blk As GlbBlk.Block
        Get
            ' A vent uses only the first entry of the inherited Blocks list, and gives Nothing
            ' when that list is empty.
            If Blocks.Count > 0 Then
                Return Blocks.Item(0)
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal value As GlbBlk.Block)
            ' Replaces the whole list, so after any assignment Blocks holds exactly one entry;
            ' assigning Nothing stores one Nothing entry, which BlockName shows as an empty
            ' string.
            Blocks.Clear()
            Blocks.Add(value)
        End Set
        End Property

#Region "Model Functions"

        Sub create_vent(ByVal Name_ As String, ByVal X1_ As String, ByVal Y1_ As String, _
                        ByVal Z1_ As String, ByVal X2_ As String, ByVal Y2_ As String, ByVal Z2_ As String, _
                        ByVal PlaneSW_ As String, ByVal Bliststr_ As String, ByVal Direction_ As String, ByVal Include_ As String, _
                        ByVal OpenRatio_ As String, ByVal LossCoef_ As String, ByVal MatName_ As String)
            'Check parameters
            Try
                ' Only a failed conversion is caught: text CByte cannot turn into a byte, such as
                ' "abc" or "300", is reported with this message.
                PlaneSW = CByte(PlaneSW_)
            Catch ex As Exception
                Throw New Exception("PlaneSW parameter must be 0 or 1")
            End Try

            check_BC_parameters(Name_, "0", Include_)

            create_helper(Name_, X1_, Y1_, Z1_, X2_, Y2_, Z2_, PlaneSW_, Bliststr_, "0", "", Include_)

            ' This check runs after create_helper and compares Name_ as given, while the vent is
            ' stored below under its lowercased name, so "Vent1" is kept as "vent1".
            If GlbDefinition.User.errorCheckName Then
                If GlbModelE.EMod.BCVents.ContainsKey(Name_) Then
                    Throw New Exception("Name already exists")
                End If
            End If

            check_vent_parameters(Direction_)
            ' Direction_ has been checked to be a number from 0 to 5, and CInt rounds it, so "2.6"
            ' becomes 3.
            Direction = CInt(Direction_)
            OpenRatio = CSng(OpenRatio_)
            LossCoefficient = CSng(LossCoef_)
            Mat = GlbDefinition.User.getMatFromNameOrCreateNew(MatName_)

            If Include = False Then
                unincludeBC()
            End If

            GlbModelE.EMod.BCVents.Add(Name_.ToLower(), Me)

            GlbDefinition.User.PrintCmd("vent.create_vent(" & Name_ & ", " & X1_ & ", " & Y1_ & _
                 ", " & Z1_ & ", " & X2_ & ", " & Y2_ & ", " & Z2_ & ", " & _
                 PlaneSW_ & ", " & Bliststr_ & ", " & Direction_ & ", " & Include_ & ", " & OpenRatio_ & ", " & LossCoef_ & ", " & MatName_ & ")", True)
            GlbDefinition.User.PrintComment("Vent < " & Name_ & " > created successfully.", False)

            GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.BC_Change, True, GlbDrawE.Draw2DWindow.All, False)
            GlbDrawE.Draw_Vent(Me, True)
        End Sub

        Sub modify_vent_plane(ByVal Name_ As String, ByVal X1_ As String, ByVal Y1_ As String, _
                        ByVal Z1_ As String, ByVal X2_ As String, ByVal Y2_ As String, ByVal Z2_ As String, _
                        ByVal PlaneSW_ As String, ByVal Bliststr_ As String, ByVal Direction_ As String)

            Dim SelVent As Vent = GlbModelE.EMod.BCVents.Item(Name_)

            ' Direction is validated and PlaneSW converted before anything is stored, so a bad
            ' value for either leaves the vent unchanged.
            check_vent_parameters(Direction_)

            Try
                SelVent.PlaneSW = CByte(PlaneSW_)
            Catch ex As Exception
                Throw New Exception("PlaneSW parameter must be 0 or 1")
            End Try

            SelVent.Direction = CInt(Direction_)

            ' The inherited setPlaneInfo applies the block list and corner coordinates after
            ' PlaneSW has been set.
            SelVent.setPlaneInfo(Bliststr_, X1_, Y1_, Z1_, X2_, Y2_, Z2_)

            GlbDefinition.User.PrintCmd("vent.modify_vent_plane(" & Name_ & ", " & X1_ & ", " & Y1_ & _
                                        ", " & Z1_ & ", " & X2_ & ", " & Y2_ & ", " & Z2_ & ", " & _
                                        PlaneSW_ & ", " & Bliststr_ & ", " & Direction_ & ")", True)
            GlbDefinition.User.PrintComment("Vent < " & Name_ & " > modified successfully", False)
            GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.BC_Change, True, GlbDrawE.Draw2DWindow.All, False)
        End Sub

        Sub modify_vent_data(ByVal Name_ As String, ByVal OpenRatio_ As String, ByVal LossCoef_ As String, ByVal MatName_ As String)
            Dim SelVent As Vent = GlbModelE.EMod.BCVents.Item(Name_)

            ' No range check here; OpenRatio is stored before LossCoef_ is converted, so a bad
            ' loss coefficient leaves the new open ratio in place.
            SelVent.OpenRatio = CSng(OpenRatio_)
            SelVent.LossCoefficient = CSng(LossCoef_)
            SelVent.Mat = GlbDefinition.User.getMatFromNameOrCreateNew(MatName_)

            GlbDefinition.User.PrintCmd("vent.modify_vent_data(" & Name_ & ", " & OpenRatio_ & ", " & LossCoef_ & ", " & MatName_ & ")", True)
            GlbDefinition.User.PrintComment("Vent < " & Name_ & " > modified successfully", False)
        End Sub

        Sub modify_vents_data(ByVal Names_ As String, ByVal OpenRatio_ As String, ByVal LossCoef_ As String, ByVal MatName_ As String)
            GlbDefinition.User.incMultiFuncLevel()
            ' Each space-separated name goes through modify_vent_data, which prints its own
            ' command, inside a raised multi-function level; repeated spaces give no extra
            ' entries.
            For Each str As String In Names_.Split(CType(" ", Char()), StringSplitOptions.RemoveEmptyEntries)
                modify_vent_data(str, OpenRatio_, LossCoef_, MatName_)
            Next
            GlbDefinition.User.decMultiFuncLevel()
            GlbDefinition.User.PrintCmd("vent.modify_vents_data(" & Names_ & ", " & OpenRatio_ & ", " & LossCoef_ & ", " & MatName_ & ")", True)
            GlbDefinition.User.PrintComment("Vents < " & Names_ & " > modified successfully", False)
        End Sub

        Sub delete_vent(ByVal Name_ As String)
            Dim v As Vent = GlbModelE.EMod.BCVents.Item(Name_)
            Delete(Name_, GlbModelE.EMod.BCVents)

            GlbDefinition.User.PrintCmd("vent.delete_vent(" & Name_ & ")", True)

            GlbDefinition.User.PrintComment("Vent < " & Name_ & " > deleted successfully", False)
            GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.BC_Change, True, GlbDrawE.Draw2DWindow.All, False)
        End Sub

        Public Overrides Sub modify_BC_color(ByVal name_ As String, ByVal colorStr As String)
            ' The color is shared by all vents through GlbModelE.EMod.VentColor; name_ only
            ' selects the vent for lookup and for the undo and log text.
            Dim BC As Vent = GlbModelE.EMod.BCVents.Item(name_)

            ' The undo command is built from the current color before it is overwritten, so
            ' undoing restores the previous shared color.
            Dim undoStr As String = "vent.modify_BC_color(" & BC.Name & ", " & GlbDefinition.User.getColorName(GlbModelE.EMod.VentColor) & ")"

            Dim ventColor As Color = GlbDefinition.User.getColorFromNameOrARGB(colorStr)
            GlbModelE.EMod.VentColor = ventColor

            GlbDefinition.User.PrintUndoRedo(undoStr)

            GlbDefinition.User.PrintCmd("vent.modify_BC_color(" & name_ & ", " & colorStr & ")", True)
            GlbDefinition.User.PrintComment("Vent < " & name_ & " > modified successfully", False)
        End Sub

        Public Overrides Sub modify_BC_value(ByVal name_ As String, ByVal value As String)

        End Sub

        Sub check_vent_parameters(ByVal Direction_ As String)
            ' OrElse stops at IsNumeric, so CInt never sees non-numeric text; accepted values run
            ' from 0 to 5, and "6" or "-1" throw.
            If Not IsNumeric(Direction_) OrElse CInt(Direction_) < 0 OrElse CInt(Direction_) > 5 Then
                Throw New Exception("Direction is invalid")
            End If
        End Sub

#End Region

    End Class

End Module
