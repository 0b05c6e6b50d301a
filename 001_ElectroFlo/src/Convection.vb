' Defines the convection boundary condition: a surface-based BC with a heat transfer coefficient,
' an ambient temperature and a multiplier, each held in a field or a VariableValue and wrapped by
' properties. Create_Convection and modify_Convection_data read string arguments, check them and
' fill those fields. CorrSW chooses a fixed h value or a characteristic length plus correlation,
' and TambSW chooses a constant, functions and tables, or a mesh node. Each command registers or
' updates the object in GlbModelE.EMod.BCConvections and then logs a replayable command line and a
' status comment through User.
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Math

Module BCConvection

    ''' <summary>
    ''' Inherits the plane and surface handling from BCwSurfs. Create_Convection and
    ''' modify_Convection_plane both depend on that shared geometry code.
    ''' </summary>
    <Serializable()> Public Class Convection			'BC Object
        Inherits BCwSurfs

        ''' <summary>
        ''' Holds the fixed h value. It is set only when CorrSW is 0, and modify_BC_value overwrites
        ''' it whatever CorrSW is.
        ''' </summary>
        Public Hvalue As Single		'H value being used
        Public Velocity As Single		'Velocity
        Public CharLength As Single		'Characteristic Lengths
        ''' <summary>
        ''' Stores the ambient temperature. The TambSW and Tambient properties below read and write
        ''' this object's DataSW and Value.
        ''' </summary>
        Public Tamb As New VariableValue() 'Ambient Temperature
        ''' <summary>
        ''' Set only when TambSW is 2. That node also lists this BC in its BCs, so the two
        ''' references must be added and removed together.
        ''' </summary>
        Public TNode As Node			'Ambient temperature Node pointer
        Public Correl As Correlation	'Correlation being used
        ''' <summary>
        ''' 0 means simple convection with Hvalue, 1 means a correlation from the global list, and 2
        ''' means a correlation from the model's own BCCorrels_Model.
        ''' </summary>
        Public CorrSW As Byte		'Convection Type
        ''' <summary>
        ''' Stores the multiplier. The DataSW, Functs and Tables properties below all map onto this
        ''' object, not onto Tamb.
        ''' </summary>
        Public CnvMult As New VariableValue() ' multiplier

        Public Property TambSW() As Byte
            Get
                Return Tamb.DataSW
            End Get
            Set(ByVal value As Byte)
                Tamb.DataSW = value
            End Set
        End Property
        Public Property Tambient() As Single 'Tambient value
            Get
                Return Tamb.Value
            End Get
            Set(ByVal value As Single)
                Tamb.Value = value
            End Set
        End Property
        Public Property Functs() As List(Of VarFunct)
            Get
                Return CnvMult.Functs
            End Get
            Set(ByVal value As List(Of VarFunct))
                CnvMult.Functs = value
            End Set
        End Property
        Public Property Tables() As List(Of VarTable)
            Get
                Return CnvMult.Tables
            End Get
            Set(ByVal value As List(Of VarTable))
                CnvMult.Tables = value
            End Set
        End Property
        Public Property DataSW() As Byte     'Multiplier DataSW
            Get
                Return CnvMult.DataSW
            End Get
            Set(ByVal value As Byte)
                CnvMult.DataSW = value
            End Set
        End Property

        ''' <summary>
        ''' All numeric inputs arrive as strings and are parsed here. When a check fails, it throws
        ''' before the object is added to BCConvections.
        ''' </summary>
        Sub Create_Convection(ByVal Name_ As String, _
                    ByVal X1_ As String, ByVal Y1_ As String, ByVal Z1_ As String, _
                    ByVal X2_ As String, ByVal Y2_ As String, ByVal Z2_ As String, _
                    ByVal PlaneSW_ As String, ByVal SListstr As String, ByVal DataSW_ As String, ByVal CnvMultFunTabstr As String, _
                    ByVal Include_ As String, _
                    ByVal Hvalue_ As String, ByVal CharLength_ As String, ByVal Correlation_ As String, ByVal Direction_ As String, _
                    ByVal TambSW_ As String, ByVal Tambient_ As String, ByVal NodeName_ As String, ByVal CorrSW_ As String, ByVal Velocity_ As String, _
                    Optional ByVal TambFunTabstr As String = "")

            'modifys globalvariables.BCConvections

            create_helper(Name_, X1_, Y1_, Z1_, X2_, Y2_, Z2_, PlaneSW_, SListstr, Include_, Direction_, DataSW_)
            ' Sets the multiplier's switch, which both checks of the multiplier below read. For
            ' example, DataSW_ "1" loads functions and tables from CnvMultFunTabstr.
            DataSW = CByte(DataSW_)

            'If it was not included into the Mesh, add 
            If Include = False Then unincludeBC()

            'Convection multiplier value setting
            If DataSW = 1 Then
                'Function and Table check for Convection multiplier
                User.setTablesAndFunctionsFromString(CnvMultFunTabstr, Functs, Tables)
            End If

            ' The duplicate-name check runs only when User.errorCheckName is set.
            If User.errorCheckName Then       'Error Check
                If GlbModelE.EMod.BCConvections.ContainsKey(Name_) = True Then
                    Throw New ArgumentException("Name already exists")
                End If
            End If

            ' IsNumeric only confirms a number. A value outside 0, 1 or 2 passes, sets CorrSW, and
            ' then leaves H, length and correlation untouched.
            If IsNumeric(CorrSW_) = False Then
                Throw New Exception("Invalid CorrSW Value")
            Else
                CorrSW = CByte(CorrSW_)
            End If

            'Simple Convection Values
            If CorrSW_ = 0 Then     'Simple Convection
                ' For example, CorrSW_ "0" with Hvalue_ "10" sets Hvalue to 10. An empty Hvalue_
                ' gets its own message here, before the numeric check.
                If Hvalue_ = "" Then  'Simple convection error check
                    Throw New Exception("Please enter h Value")
                ElseIf IsNumeric(Hvalue_) = False Then
                    Throw New Exception("Invalid h Value")
                Else
                    Hvalue = CSng(Hvalue_)
                End If
            ElseIf CorrSW_ = 1 Then  'Global Velocity
                'Characteristic Length - Correlation check
                If IsNumeric(CharLength_) = False Then
                    Throw New Exception("Invalid Character Length")
                Else
                    CharLength = CSng(CharLength_)
                End If
                ' Global-velocity convection looks up Correlation_ by name in the global
                ' correlation list, GlbCorrels.
                Correl = CType(User.getObjectFromList(Correlation_, GlbModelE.GlbCorrels), Correlation)
                ' Velocity_ is parsed only when the correlation asks for it. In every other case
                ' the argument is ignored, whatever text it holds.
                If Correl.NeedsVelocity = True Then
                    Velocity = CSng(Velocity_)
                End If
            ElseIf CorrSW_ = 2 Then  'Local Velocity
                'Characteristic Length - Correlation check
                If IsNumeric(CharLength_) = False Then
                    Throw New Exception("Invalid Character Length")
                Else
                    CharLength = CSng(CharLength_)
                End If
                ' Local-velocity convection takes the correlation from the model-level
                ' BCCorrels_Model collection, indexed by name.
                Correl = GlbModelE.EMod.BCCorrels_Model(Correlation_)
                If Correl.NeedsVelocity = True Then
                    Velocity = CSng(Velocity_)
                End If

            End If

            'Convection multiplier value setting
            If DataSW <> 0 Then
                'Function and Table check for Convection multiplier
                User.setTablesAndFunctionsFromString(CnvMultFunTabstr, Functs, Tables)
            End If

            'Ambient temperature Selection
            If IsNumeric(TambSW_) = False Then
                Throw New Exception("Invalid TambSW Value")
            Else
                ' The switch is stored in Tamb.DataSW through the TambSW property. The branch
                ' below then fills the matching part of Tamb.
                TambSW = CByte(TambSW_)
            End If

            ' For example, TambSW_ "0" with Tambient_ "25" sets Tamb.Value to 25. A TambSW outside
            ' 0, 1 or 2 leaves the ambient data unset.
            If TambSW = 0 Then      'Constant tambient
                'Error Checking
                If IsNumeric(Tambient_) = False Then
                    Throw New Exception("Invalid Tambient Value")
                Else
                    Tambient = CSng(Tambient_)
                End If
            ElseIf TambSW = 1 Then
                ' The ambient functions and tables come from the optional TambFunTabstr argument,
                ' which is separate from the multiplier string.
                User.setTablesAndFunctionsFromString(TambFunTabstr, Tamb.Functs, Tamb.Tables)
            ElseIf TambSW = 2 Then      'Ambient temperature on mesh Node
                'Error Checking
                TNode = CType(User.getObjectFromList(NodeName_, GlbModelE.EMod.Nodes), Node)
                ' This gives the node a back-reference to the BC. modify_Convection_data removes
                ' the reference before it relinks the node.
                TNode.BCs.Add(Me)     'adds the BCConvectionM to the list of BCs
            End If

            ' The dictionary key is the object's Name property, not the raw Name_ argument.
            GlbModelE.EMod.BCConvections.Add(Name, Me) 'Adds convection to mesh dictionay

            ' Logs the call with its arguments in the same order as the signature, so the command
            ' text mirrors how it was invoked.
            User.PrintCmd("convection.Create_Convection(" & Name_ & ", " & X1_ & ", " & Y1_ & ", " & Z1_ & ", " & X2_ & ", " & Y2_ & ", " & Z2_ & ", " & PlaneSW_ & ", " & SListstr & ", " & _
                DataSW_ & ", " & CnvMultFunTabstr & ", " & Include_ & ", " & Hvalue_ & ", " & CharLength_ & ", " & Correlation_ & ", " & Direction_ & ", " & TambSW_ & ", " & Tambient_ & ", " & NodeName_ & ", " & CorrSW_ & ", " & Velocity_ & ", " & TambFunTabstr & ")", True)
            User.PrintComment("Convection < " & Name_ & " > created successfully", False)
        End Sub

        ''' <summary>
        ''' The colour is stored once on the model as ConvectionColor. Changing it recolours every
        ''' convection, not just name_, and the bc_ lookup is never used afterwards.
        ''' </summary>
        Public Overrides Sub modify_BC_color(name_ As String, colorStr As String)
            Dim bc_ As Convection = GlbModelE.EMod.BCConvections(name_)

            Dim col As Color = User.getColorFromNameOrARGB(colorStr)
            GlbModelE.EMod.ConvectionColor = col
            User.PrintCmd("convection.modify_BC_color(" & name_ & ", " & colorStr & ")", True)
            User.PrintComment("Convection < " & name_ & " > modified successfully", False)
        End Sub
        ''' <summary>
        ''' Overwrites only Hvalue and does no IsNumeric check, so a non-numeric value makes CSng
        ''' throw.
        ''' </summary>
        Public Overrides Sub modify_BC_value(name_ As String, value As String)
            Dim bc_ As Convection = GlbModelE.EMod.BCConvections(name_)

            bc_.Hvalue = CSng(value)
            User.PrintCmd("convection.modify_BC_value(" & name_ & ", " & value & ")", True)
            User.PrintComment("Convection < " & name_ & " > modified successfully", False)
        End Sub

        ''' <summary>
        ''' Changes only the geometry. Data, correlation and ambient settings stay as they are.
        ''' </summary>
        Sub modify_Convection_plane(ByVal Name_ As String, _
                    ByVal X1_ As String, ByVal Y1_ As String, ByVal Z1_ As String, _
                    ByVal X2_ As String, ByVal Y2_ As String, ByVal Z2_ As String, _
                    ByVal PlaneSW_ As String, ByVal SListstr As String, ByVal Direction_ As String)
            'Changes the basic plane information of an existing BCConvection
            'Modifies : globalvariables.BCConvections

            'Error Checking
            With GlbModelE.EMod.BCConvections(Name_)
                ' Passes the existing DataSW and Include to the check, so only the new geometry
                ' arguments are really tested.
                .check_BCwSurfs_parameters(Name_, X1_, Y1_, Z1_, X2_, Y2_, Z2_, CStr(.DataSW), CStr(.Include), PlaneSW_, Direction_)
                ' PlaneSW is assigned before setPlaneInfo rebuilds the plane and surface data from
                ' the new coordinates.
                .PlaneSW = CByte(PlaneSW_)
                .setPlaneInfo(SListstr, X1_, Y1_, Z1_, X2_, Y2_, Z2_, Direction_)
            End With

            'Print and show info
            User.PrintCmd("convection.modify_Convection_plane(" & Name_ & ", " & X1_ & ", " & Y1_ & ", " & Z1_ & ", " & X2_ & ", " & Y2_ & ", " & Z2_ & ", " & PlaneSW_ & ", " & SListstr & ", " & Direction_ & ")", True)
            User.PrintComment("Convection < " & Name_ & " > modified successfully", False)
        End Sub
        ''' <summary>
        ''' Rewrites the data fields in much the same order as Create_Convection. Here CorrSW_
        ''' arrives already typed as a Byte, not as a string.
        ''' </summary>
        Sub modify_Convection_data(ByVal Name_ As String, _
                    ByVal DataSW_ As String, ByVal CnvMultFunTabstr As String, _
                    ByVal Hvalue_ As String, ByVal CharLength_ As String, ByVal Correlation_ As String, _
                    ByVal TambSW_ As String, ByVal Tambient_ As String, ByVal NodeName_ As String, ByVal CorrSW_ As Byte, ByVal Velocity_ As String, _
                    Optional ByVal TambFunTabstr As String = "")
            'Changes the functional information of an existing BCConvection
            'Modifies : globalvariables.BCConvections

            'Error Checking
            Dim conv As Convection = GlbModelE.EMod.BCConvections(Name_)
            With conv
                ' Checks the new DataSW_ against the BC's current geometry, passed back in as
                ' strings.
                .check_BCwSurfs_parameters(Name_, CStr(.X1), CStr(.Y1), CStr(.Z1), CStr(.X2), CStr(.Y2), CStr(.Z2), DataSW_, CStr(.Include), CStr(.PlaneSW), CStr(.Direction))

                If IsNumeric(CorrSW_) = False Then
                    Throw New Exception("Invalid CorrSW Value")
                Else
                    .CorrSW = CorrSW_
                End If
                If CorrSW_ = 0 Then     'Simple Convection 
                    If IsNumeric(Hvalue_) = False Then  'Simple convection error check
                        Throw New Exception("Invalid H Value")
                    Else
                        .Hvalue = CSng(Hvalue_)
                    End If

                ElseIf CorrSW_ = 1 Then  'Global Velocity
                    'Characteristic Length - Correlation check
                    If IsNumeric(CharLength_) = False Then
                        Throw New Exception("Invalid Character Length")
                    Else
                        .CharLength = CSng(CharLength_)
                    End If
                    .Correl = CType(User.getObjectFromList(Correlation_, GlbModelE.GlbCorrels), Correlation)
                    If .Correl.NeedsVelocity = True Then
                        .Velocity = CSng(Velocity_)
                    End If
                ElseIf CorrSW_ = 2 Then  'Local Velocity
                    'Characteristic Length - Correlation check
                    If IsNumeric(CharLength_) = False Then
                        Throw New Exception("Invalid Character Length")
                    Else
                        .CharLength = CSng(CharLength_)
                    End If

                    .Correl = GlbModelE.EMod.BCCorrels_Model(Correlation_)
                    If .Correl.NeedsVelocity = True Then
                        .Velocity = CSng(Velocity_)
                    End If
                End If

                'Convection multiplier value setting
                .DataSW = CByte(DataSW_)
                ' Any nonzero switch reloads the multiplier functions and tables. A switch of 0
                ' leaves the earlier lists in place.
                If .DataSW <> 0 Then
                    'Function and Table check for Convection multiplier
                    User.setTablesAndFunctionsFromString(CnvMultFunTabstr, .Functs, .Tables)

                End If

                'Ambient temperature Selection
                If IsNumeric(TambSW_) = False Then
                    Throw New Exception("Invalid TambSW Value")
                Else
                    .TambSW = CByte(TambSW_)
                End If

                'Delete Previous link
                If .TNode IsNot Nothing Then
                    Try
                        .TNode.BCs.Remove(conv)
                        .TNode = Nothing
                    Catch ex As Exception
                    End Try
                End If

                If .TambSW = 0 Then      'Constant tambient
                    'Error Checking
                    If IsNumeric(Tambient_) = False Then
                        Throw New Exception("Invalid Tambient Value")
                    Else
                        .Tambient = CSng(Tambient_)
                    End If
                ElseIf .TambSW = 1 Then
                    User.setTablesAndFunctionsFromString(TambFunTabstr, .Tamb.Functs, .Tamb.Tables)
                ' Links the new node in the same way as Create_Convection, so TNode and the node's
                ' BCs list stay paired.
                ElseIf .TambSW = 2 Then      'Ambient temperature on mesh Node
                    'Error Checking
                    .TNode = CType(User.getObjectFromList(NodeName_, GlbModelE.EMod.Nodes), Node)
                    .TNode.BCs.Add(conv)     'adds the BCConvectionM to the list of BCs
                End If

            End With

            'Print and show info
            User.PrintCmd("convection.modify_Convection_data(" & Name_ & ", " & DataSW_ & ", " & CnvMultFunTabstr & ", " & Hvalue_ & ", " & CharLength_ & ", " & Correlation_ & ", " & TambSW_ & ", " & Tambient_ & ", " & NodeName_ & ", " & CorrSW_ & ", " & Velocity_ & ", " & TambFunTabstr & ")", True)

            User.PrintComment("Convection < " & Name_ & " > modified successfully", False)
        End Sub

        ''' <summary>
        ''' Removal is done by the inherited Delete, given the name and the convection dictionary.
        ''' The command is logged only after that call returns.
        ''' </summary>
        Sub delete_convection(ByVal Name_ As String)
            'Deletes an existing BCConvection, and all of the model that are dependent on it
            '  Virtually calls either delete Surface, or delete Plane
            'Modifies : globalvariables.BCConvections

            Delete(Name_, GlbModelE.EMod.BCConvections)

            User.PrintCmd("convection.delete_Convection(" & Name_ & ")", True)
            User.PrintComment("Convection < " & Name_ & " > deleted successfully", False)
        End Sub

    End Class

End Module
