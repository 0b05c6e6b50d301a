' Models thermal and electrical links between nodes, surfaces, blocks and points, the nodes
' themselves, and the connected networks built from them. Command methods such as create_link and
' modify_link take string arguments and look objects up by name. They update the Link or Node
' fields and the back-lists on nodes, surfaces, blocks, parts, groups and EMod, then refresh the
' 3D view and echo the command through PrintCmd. Those lists must change in step: an end is
' detached from its old objects before the new one is attached, and name-keyed entries are removed
' before a rename and re-added after it. Network.create_networks turns included thermal links into
' a scratch graph and splits that graph into connected groups in the shared Networks list.
Option Strict Off
Option Explicit On

Imports System.Drawing.Color
Imports System.Windows.Forms
Imports System.Math
Imports Microsoft.VisualBasic.FileIO
Imports System.Drawing
Imports XPTable.Models
Imports ElectroFlo.GlbSurface
Imports ElectroFlo.GlbDefinition
Imports ElectroFlo.GlbBC
Imports ElectroFlo.GlbMat
Imports ElectroFlo.GlbModelE

Module GlbLink
    ''' <summary>
    ''' Shared result of Network.create_networks. It is cleared at the start of each run and filled
    ''' through Network.create_network, so it holds only the networks of the last run.
    ''' </summary>
    Public Networks As New List(Of Network)
    ''' <summary>
    ''' Cleared at the start of create_networks together with Networks.
    ''' </summary>
    Public FixedNodes As New List(Of Node)
    ''' <summary>
    ''' Kinds of region at a link's first end. The numbers are what command strings carry, because
    ''' create_link converts AppReg1_ by value. So "2" selects SurfaceCenters here, while 2 means
    ''' XYZ in LnkAR2Enum.
    ''' </summary>
    Public Enum LnkAR1Enum
        Node = 0
        XYZ = 1
        SurfaceCenters = 2
        BlockCenters = 3
        Surface = 4
        BlockSurfaces = 5
        Block = 6
    End Enum
    ''' <summary>
    ''' Kinds of region at a link's second end. They are numbered differently from LnkAR1Enum and
    ''' have no centre or block-surface variants. A new Link starts with both ends at Node, the
    ''' value 0.
    ''' </summary>
    Public Enum LnkAR2Enum
        Node = 0
        Surface = 1
        XYZ = 2
        Block = 3
    End Enum
    ''' <summary>
    ''' Three-way numbering in which Surface is 1 and XYZ is 2, the same values LnkAR2Enum uses for
    ''' those kinds.
    ''' </summary>
    Public Enum LnkAROldEnum
        Node = 0
        Surface = 1
        XYZ = 2
    End Enum
    ''' <summary>
    ''' A connection between two ends. The end kind in AppReg1 or AppReg2 decides which fields
    ''' count: Node1/Node2, Surfaces1/Surfaces2, Blocks1/Block2 or the stored coordinates. Every
    ''' node, surface and block used as an end also lists the link in its own Links. The part and
    ''' EMod.Links hold the link under Name. Any change of end or name must therefore update those
    ''' lists at the same time.
    ''' </summary>
    <Serializable()> Class Link
        Inherits EFlo_Object
        ''' <summary>
        ''' Whether the link carries heat and current. For a link that is not user-defined,
        ''' isElectrical ignores Electrical and asks the material instead.
        ''' </summary>
        Public Thermal As Boolean
        Public Electrical As Boolean
        Public AppReg1 As LnkAR1Enum
        Public Node1 As Node
        ''' <summary>
        ''' Region-1 surfaces, used when AppReg1 is Surface or SurfaceCenters.
        ''' </summary>
        Public Surfaces1 As New List(Of Surface)
        'Note: Final X1,Y1, Z1 is based off of Crd Frm variable
        Private X1 As Double
        Private Y1 As Double
        Private Z1 As Double
        ''' <summary>
        ''' Region-1 blocks, used for Block, BlockSurfaces and BlockCenters ends. Region 2 can name
        ''' only one block, held in Block2.
        ''' </summary>
        Public Blocks1 As New List(Of Block)
        ''' <summary>
        ''' Region-2 kind. Block ends use Block2 and Node ends use Node2.
        ''' </summary>
        Public AppReg2 As LnkAR2Enum
        Public Node2 As Node
        Public Surfaces2 As New List(Of Surface)
        'Note: Final X2,Y2, Z2 is based off of Crd Frm variable
        Private X2 As Double
        Private Y2 As Double
        Private Z2 As Double
        Public Block2 As Block
        Public VariableTemp As Boolean
        Public Temperature As Single
        Public TempFuncts As New List(Of VarFunct)
        Public TempTables As New List(Of VarTable)
        Public VariableVolt As Boolean
        Public Voltage As Single
        Public VoltFuncts As New List(Of VarFunct)
        Public VoltTables As New List(Of VarTable)

        ''' <summary>
        ''' A value of 0 means the link is described by Length_Opt, Cross_Sect_Area and Mat. Any
        ''' other value means the coefficients below are given directly. IsUserDefined treats only 1
        ''' as user-defined.
        ''' </summary>
        Public DataConnTypeSW As Byte
        Public Length_Opt As Single
        Public Cross_Sect_Area As Single
        Public Mat As MaterialE
        ''' <summary>
        ''' Thermal coefficient. It is held in ThermCoef, or, when VariableTherm is set, given by
        ''' the functions and tables that setTabsFuns resolves from names.
        ''' </summary>
        Public VariableTherm As Boolean
        Public ThermCoef As Single
        Public ThermFuncts As New List(Of VarFunct)
        Public ThermTables As New List(Of VarTable)
        ''' <summary>
        ''' Electrical resistance, stored in the same two ways as the thermal coefficient.
        ''' </summary>
        Public VariableElec As Boolean
        Public ElecResist As Single
        Public ElecFuncts As New List(Of VarFunct)
        Public ElecTables As New List(Of VarTable)
        ''' <summary>
        ''' Frame in which X1 to Z2 are read. When it is Nothing, the relative and global
        ''' coordinates are the same.
        ''' </summary>
        Public CrdFrm As CoordFrame
        ''' <summary>
        ''' Backing flag for Hidden. create_link writes it directly so that no 3D call is made
        ''' before its single MakeIn3D.
        ''' </summary>
        Public _Hidden As Boolean
        ''' <summary>
        ''' Backing flag for Include. It is written through SetInclude after creation so that the 3D
        ''' object follows it.
        ''' </summary>
        Private _Include As Boolean
        ''' <summary>
        ''' Groups that list this link by name. modify_link_name and Delete walk this list to re-key
        ''' or remove those entries.
        ''' </summary>
        Public GroupList As New List(Of Group)
        ''' <summary>
        ''' Owning part, whose Links holds this link under Name. Delete, Copy and the rename and
        ''' part-move methods read it, so it must be set.
        ''' </summary>
        Public PartPtr As PaRtE
        ''' <summary>
        ''' Type-0 links get True here and a 50/50 split in Side1Pct and Side2Pct. Other types take
        ''' all three from the arguments, but only when the link is electrical.
        ''' </summary>
        Public blnUseI2R As Boolean
        Public Side1Pct As Single
        Public Side2Pct As Single
        ''' <summary>
        ''' True only for the value 1. The create and modify paths branch on 0 versus any other
        ''' value instead.
        ''' </summary>
        Public Function IsUserDefined() As Boolean
            If DataConnTypeSW = 1 Then
                Return True
            Else
                Return False
            End If
        End Function
        ''' <summary>
        ''' Return the stored coordinates unchanged, in CrdFrm terms.
        ''' </summary>
        Public Function GetRelX1() As Double
            Return X1
        End Function
        Public Function GetRelY1() As Double
            Return Y1
        End Function
        Public Function GetRelZ1() As Double
            Return Z1
        End Function
        Public Function GetRelX2() As Double
            Return X2
        End Function
        Public Function GetRelY2() As Double
            Return Y2
        End Function
        Public Function GetRelZ2() As Double
            Return Z2
        End Function
        ''' <summary>
        ''' Converts all three end-1 coordinates through CrdFrm and returns one of them, so
        ''' GetGlbX1, GetGlbY1 and GetGlbZ1 each repeat the full conversion. With no frame, the
        ''' stored value is returned as it is.
        ''' </summary>
        Public Function GetGlbX1() As Double
            Dim glbX As Double, glbY As Double, Glbz As Double
            If CrdFrm Is Nothing Then Return X1
            CrdFrm.getGlobalValuesFromSolidCoordsAndCrdFrm(X1, Y1, Z1, glbX, glbY, Glbz)
            Return glbX
        End Function
        Public Function GetGlbY1() As Double
            Dim glbX As Double, glbY As Double, Glbz As Double
            If CrdFrm Is Nothing Then Return Y1
            CrdFrm.getGlobalValuesFromSolidCoordsAndCrdFrm(X1, Y1, Z1, glbX, glbY, Glbz)
            Return glbY
        End Function
        Public Function GetGlbZ1() As Double
            Dim glbX As Double, glbY As Double, Glbz As Double
            If CrdFrm Is Nothing Then Return Z1
            CrdFrm.getGlobalValuesFromSolidCoordsAndCrdFrm(X1, Y1, Z1, glbX, glbY, Glbz)
            Return Glbz
        End Function
        ''' <summary>
        ''' End-2 counterparts of the getters above. They convert X2, Y2 and Z2 in the same way and
        ''' also fall back to the stored value when there is no frame.
        ''' </summary>
        Public Function GetGlbX2() As Double
            Dim glbX As Double, glbY As Double, Glbz As Double
            If CrdFrm Is Nothing Then Return X2
            CrdFrm.getGlobalValuesFromSolidCoordsAndCrdFrm(X2, Y2, Z2, glbX, glbY, Glbz)
            Return glbX
        End Function
        Public Function GetGlbY2() As Double
            Dim glbX As Double, glbY As Double, Glbz As Double
            If CrdFrm Is Nothing Then Return Y2
            CrdFrm.getGlobalValuesFromSolidCoordsAndCrdFrm(X2, Y2, Z2, glbX, glbY, Glbz)
            Return glbY
        End Function
        Public Function GetGlbZ2() As Double
            Dim glbX As Double, glbY As Double, Glbz As Double
            If CrdFrm Is Nothing Then Return Z2
            CrdFrm.getGlobalValuesFromSolidCoordsAndCrdFrm(X2, Y2, Z2, glbX, glbY, Glbz)
            Return Glbz
        End Function

        ''' <summary>
        ''' Whether the link takes part in the model. create_networks skips any link for which this
        ''' is False.
        ''' </summary>
        Public Function Include() As Boolean
            Return _Include
        End Function
        ''' <summary>
        ''' Acts only when the flag really changes, so repeated calls cause no extra 3D work.
        ''' </summary>
        Public Sub SetInclude(ByVal inc As Boolean)
            If inc <> _Include Then
                _Include = inc
                ' Include here is the getter just updated. Switching on draws the link and
                ' switching off removes its 3D object. MakeIn3D still draws nothing while the link
                ' is hidden.
                If Include = True Then
                    MakeIn3D()
                Else
                    DeleteFrom3D()
                End If
            End If
        End Sub
        Public Function Hidden() As Boolean
            Return _Hidden
        End Function

        ''' <summary>
        ''' Hides or shows the existing 3D object, found by Name, without rebuilding it. Showing is
        ''' skipped while either end is a hidden node; Node.SetHidden draws the link later, when
        ''' that node is shown.
        ''' </summary>
        Public Sub SetHidden(ByVal hidden As Boolean)
            If _Hidden <> hidden Then
                _Hidden = hidden
                If hidden Then
                    frmDraw3D.OGLControl.HideLinkObject(Name)
                Else
                    If IsAR1Visible() AndAlso IsAR2Visible() Then frmDraw3D.OGLControl.DrawLinkObject(Name)
                End If
            End If
        End Sub
        ''' <summary>
        ''' For user-defined links the Electrical flag decides. For any other type the material's
        ''' IsElecConductor decides, so Mat must be set or the call fails with a null reference.
        ''' Example: a type-0 link with Electrical False still reports True when its material
        ''' conducts.
        ''' </summary>
        Public Function isElectrical() As Boolean
            If DataConnTypeSW = 1 Then
                Return Electrical
            Else
                If Mat.IsElecConductor = True Then
                    Return True
                Else
                    Return False
                End If
            End If
        End Function
        ''' <summary>
        ''' Chooses the display colour from the same two tests MakeIn3D uses, assigning the result
        ''' through the function name.
        ''' </summary>
        Public Function Color() As Drawing.Color
            If Thermal Then
                If isElectrical() Then
                    Color = EMod.LinkThermElectricColor
                Else
                    Color = EMod.LinkThermalColor
                End If
            ElseIf isElectrical() Then
                Color = EMod.LinkElectricalColor
            End If
        End Function
        ''' <summary>
        ''' adds link to the OpenGL 3-D window
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub MakeIn3D()
            If Include() = True AndAlso Hidden() = False Then
                Dim myPen As Drawing.Pen, mySolidBrush As SolidBrush
                If isElectrical() And Thermal Then
                    myPen = New Drawing.Pen(EMod.LinkThermElectricColor)
                    mySolidBrush = New SolidBrush(EMod.LinkThermElectricColor)
                    myPen.Width = 2
                ElseIf isElectrical() Then
                    myPen = New Drawing.Pen(EMod.LinkElectricalColor)
                    mySolidBrush = New SolidBrush(EMod.LinkElectricalColor)
                    myPen.Width = 2
                Else
                    myPen = New Drawing.Pen(EMod.LinkThermalColor)
                    mySolidBrush = New SolidBrush(EMod.LinkThermalColor)
                    myPen.Width = 2
                End If
                GlbDrawE.Draw_Link(Me, myPen, mySolidBrush, False, GlbDrawE.Draw2DWindow.All, True)
            End If
        End Sub
        ''' <summary>
        ''' removes link to the Open GL 3-D window
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub DeleteFrom3D()
            frmDraw3D.OGLControl.DeleteLinkObject(Name)
        End Sub
        ''' <summary>
        ''' Builds a new link from command strings, which Option Strict Off converts implicitly to
        ''' Boolean, enum, Byte and Single; a string that cannot convert throws at its assignment.
        ''' Only the arguments for the chosen region kinds and connection type are read. Example:
        ''' with AppReg1_ "0", the node name is used and SListStr1_, BListStr1_ and X1_ to Z1_ are
        ''' ignored. The new link is then recorded, drawn, echoed and the model redrawn.
        ''' </summary>
        Public Sub create_link(ByVal Name_ As String, ByVal Thermal_ As String, ByVal Electrical_ As String, ByVal AppReg1_ As String, ByVal Node1Name_ As String, ByVal SListStr1_ As String, ByVal X1_ As String, ByVal Y1_ As String, ByVal Z1_ As String,
                               ByVal AppReg2_ As String, ByVal Node2Name_ As String, ByVal SListStr2_ As String, ByVal X2_ As String, ByVal Y2_ As String, ByVal Z2_ As String, ByVal VariableTemp_ As String, ByVal Temperature_ As String, ByVal TempFunsTabs_ As String,
                               ByVal VariableVolt_ As String, ByVal Voltage_ As String, ByVal VoltFunsTabs_ As String,
                               ByVal DataConnTypeSW_ As String, ByVal Length_Opt_ As String, ByVal Cross_Sect_Area As String, ByVal MatName_ As String, ByVal VariableTherm_ As String, ByVal ThermCoef_ As String, ByVal ThermFunsTabs_ As String,
                               ByVal VariableElec_ As String, ByVal ElecResist_ As String, ByVal ElecFunsTabs_ As String,
                               ByVal CrdFrmName_ As String, ByVal Hidden_ As String, ByVal Uninclude_ As String, ByVal AsmName_ As String, ByVal PartName_ As String, ByVal BListStr1_ As String, ByVal BlockStr2_ As String,
                               ByVal blnUseI2R_ As String, ByVal Side1Pct_ As String, ByVal Side2Pct_ As String)
            ' Both checks run before any field or list changes, so a duplicate or badly formed
            ' name leaves the model untouched.
            If EMod.Links.ContainsKey(Name_) Then Throw New ArgumentException("Link < " & Name_ & " > already exists")
            If User.errorCheckName Then User.checkValidName(Name_)

            ' The part lookup also comes before any change. If the assembly has no such part, the
            ' call throws and nothing is registered.
            Dim prt As PaRtE = User.getPartFromName(PartName_, AsmName_)
            If prt Is Nothing Then
                Throw New Exception("Invalid Parameter Value PartName, AsmName")
            Else
                Name = Name_
                Thermal = Thermal_
                Electrical = Electrical_
                AppReg1 = AppReg1_
                Select Case AppReg1
                    Case LnkAR1Enum.Node
                        Node1 = User.getObjectFromList(Node1Name_, EMod.Nodes)
                        ' A node end copies the node's coordinates into X1 to Z1. It also adds
                        ' this link to the node's Links, which Node.SetHidden and delete_node rely
                        ' on.
                        X1 = Node1.X : Y1 = Node1.Y : Z1 = Node1.Z
                        Node1.Links.Add(Me)
                    Case LnkAR1Enum.Surface, LnkAR1Enum.SurfaceCenters
                        ' Surfaces named in SListStr1_ are put into Surfaces1, and each one lists
                        ' this link back.
                        User.getSurfsFromList(SListStr1_, Surfaces1)
                        For Each surf As Surface In Surfaces1
                            surf.Links.Add(Me)
                        Next
                    Case LnkAR1Enum.Block, LnkAR1Enum.BlockSurfaces, LnkAR1Enum.BlockCenters
                        ' Blocks named in BListStr1_ go into Blocks1 and list the link back in the
                        ' same way.
                        User.getBlocksFromList(BListStr1_, Blocks1)
                        For Each block As Block In Blocks1
                            block.Links.Add(Me)
                        Next
                    Case LnkAR1Enum.XYZ
                        ' XYZ ends take the three strings as numbers in the link's frame.
                        X1 = X1_ : Y1 = Y1_ : Z1 = Z1_
                End Select
                AppReg2 = AppReg2_
                Select Case AppReg2
                    Case LnkAR2Enum.Node
                        Node2 = User.getObjectFromList(Node2Name_, EMod.Nodes)
                        X2 = Node2.X : Y2 = Node2.Y : Z2 = Node2.Z
                        Node2.Links.Add(Me)
                    Case LnkAR2Enum.Surface
                        User.getSurfsFromList(SListStr2_, Surfaces2)
                        For Each surf As Surface In Surfaces2
                            surf.Links.Add(Me)
                        Next
                    Case LnkAR2Enum.XYZ
                        X2 = X2_ : Y2 = Y2_ : Z2 = Z2_
                    Case LnkAR2Enum.Block
                        ' A block end names one block, which lists the link back just as nodes and
                        ' surfaces do.
                        Dim block As Block = User.getBlockFromName(BlockStr2_)
                        Block2 = block
                        block.Links.Add(Me)
                End Select
                DataConnTypeSW = DataConnTypeSW_
                ' Type 0 derives behaviour from geometry and material: the material is fetched or
                ' created by name, I2R is switched on and the split is fixed at 50/50. Any other
                ' type stores the thermal and electrical coefficients, each only when its flag is
                ' set.
                If DataConnTypeSW_ = 0 Then
                    Length_Opt = Length_Opt_
                    Me.Cross_Sect_Area = Cross_Sect_Area
                    Mat = User.getMatFromNameOrCreateNew(MatName_)
                    blnUseI2R = True
                    Side1Pct = 50
                    Side2Pct = 50
                Else
                    ' A fixed coefficient is stored directly. A variable one is resolved by
                    ' setTabsFuns from the bracketed list of function and table names.
                    If Thermal_ Then
                        VariableTherm = VariableTherm_
                        If VariableTherm_ = False Then
                            ThermCoef = ThermCoef_
                        Else
                            setTabsFuns(ThermFunsTabs_, ThermFuncts, ThermTables)
                        End If
                    End If
                    If Electrical_ Then
                        VariableElec = VariableElec_
                        If VariableElec_ = False Then
                            ElecResist = ElecResist_
                        Else
                            setTabsFuns(ElecFunsTabs_, ElecFuncts, ElecTables)
                        End If
                        ' Only electrical user-defined links take blnUseI2R and the side
                        ' percentages from the arguments. A thermal-only one keeps the field
                        ' defaults, False and 0.
                        blnUseI2R = blnUseI2R_
                        Side1Pct = Side1Pct_
                        Side2Pct = Side2Pct_
                    End If
                End If
                ' The frame is looked up by name in EMod.CoordFrames. Copy later reads its Name,
                ' so a link made here needs a frame.
                CrdFrm = User.getObjectFromList(CrdFrmName_, EMod.CoordFrames)
                ' The flags are written to the fields rather than through SetHidden and
                ' SetInclude, because those compare against old values and touch the 3D window.
                ' Uninclude_ is inverted, so a true value excludes the link.
                _Hidden = Hidden_
                _Include = Not CBool(Uninclude_)
                ' Registration comes last. The part and EMod.Links key the link by Name, and only
                ' from here can the modify and delete commands find it.
                prt.Links.Add(Name, Me)
                PartPtr = prt
                EMod.Links.Add(Name, Me)
                MakeIn3D()
                ' Echoes the call with the raw argument strings, as they were given rather than as
                ' converted.
                User.PrintCmd("link.create_link(" & Name_ & ", " & Thermal_ & ", " & Electrical_ & ", " & AppReg1_ & ", " & Node1Name_ & ", " & SListStr1_ & ", " & X1_ & ", " & Y1_ & ", " & Z1_ & ", " & AppReg2_ & ", " & Node2Name_ & ", " & SListStr2_ & ", " & X2_ & ", " & Y2_ & ", " & Z2_ & ", " & VariableTemp_ & ", " & Temperature_ & ", " & TempFunsTabs_ & ", " & VariableVolt_ & ", " & Voltage_ & ", " & VoltFunsTabs_ & ", " & DataConnTypeSW_ & ", " & Length_Opt_ & ", " & Cross_Sect_Area & ", " & MatName_ & ", " & VariableTherm_ & ", " & ThermCoef_ & ", " & ThermFunsTabs_ & ", " & VariableElec_ & ", " & ElecResist_ & ", " & ElecFunsTabs_ & ", " & CrdFrmName_ & ", " & Hidden_ & ", " & Uninclude_ & ", " & AsmName_ & ", " & PartName_ & ", " & BListStr1_ & ", " & BlockStr2_ & ", " & blnUseI2R_ & ", " & Side1Pct_ & ", " & Side2Pct_ & ")", True)
                User.PrintComment("Link < " & Name & " > created successfully", False)
                GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.Non_Geom_Obj_Change, True, GlbDrawE.Draw2DWindow.All, False)
            End If
        End Sub
        ''' <summary>
        ''' Names are split on spaces with empty pieces dropped, so extra spaces are harmless. A
        ''' name missing from EMod.Links stops the loop with earlier links already changed and
        ''' nothing printed. Hidden_ converts to Boolean when it is passed to SetHidden.
        ''' </summary>
        Public Sub modify_links_hidden(ByVal NameStr_ As String, ByVal Hidden_ As String)
            Dim splitNamesAr() As String = NameStr_.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
            For namIndex As Integer = 0 To splitNamesAr.Length - 1
                EMod.Links(splitNamesAr(namIndex)).SetHidden(Hidden_)
            Next
            User.PrintCmd("link.modify_links_hidden(" & NameStr_ & ", " & Hidden_ & ")", True)
            User.PrintComment("Links < " & NameStr_ & " > modified successfully", False)
        End Sub
        ''' <summary>
        ''' Converts the flag once and applies it to every link; SetHidden skips links already in
        ''' that state.
        ''' </summary>
        Public Sub modify_links_all_hidden(ByVal Hidden_ As String)
            Dim bHidden As Boolean = CType(Hidden_, Boolean)
            For Each link As Link In EMod.Links.Values
                link.SetHidden(bHidden)
            Next
            User.PrintCmd("link.modify_links_all_hidden(" & Hidden_ & ")", True)
            If bHidden Then
                User.PrintComment("All Links hidden successfully", False)
            Else
                User.PrintComment("All Links shown successfully", False)
            End If
        End Sub
        ''' <summary>
        ''' Same name handling as modify_links_hidden. SetInclude draws or removes each link's 3D
        ''' object only when its state changes.
        ''' </summary>
        Public Sub modify_links_include(ByVal NameStr_ As String, ByVal Include_ As String)
            Dim splitNamesAr() As String = NameStr_.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
            For namIndex As Integer = 0 To splitNamesAr.Length - 1
                EMod.Links(splitNamesAr(namIndex)).SetInclude(Include_)
            Next
            User.PrintCmd("link.modify_links_include(" & NameStr_ & ", " & Include_ & ")", True)
            User.PrintComment("Links < " & NameStr_ & " > modified successfully", False)
        End Sub
        ''' <summary>
        ''' An empty coordinate string leaves that coordinate as it is. Values are stored whatever
        ''' the end kind, though only XYZ ends take their position from them; X1_ "3" on a
        ''' node-ended link changes X1 but not Node1. The 3D object is rebuilt by removing and
        ''' re-adding it; MakeIn3D leaves it removed while the link is hidden or excluded.
        ''' </summary>
        Public Sub modify_links_location(ByVal NameStr_ As String, Optional ByVal X1_ As String = "", Optional ByVal Y1_ As String = "", Optional ByVal Z1_ As String = "",
                               Optional ByVal X2_ As String = "", Optional ByVal Y2_ As String = "", Optional ByVal Z2_ As String = "")
            Dim splitNamesAr() As String = NameStr_.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
            For namIndex As Integer = 0 To splitNamesAr.Length - 1
                Dim lnk As Link = EMod.Links(splitNamesAr(namIndex))
                If X1_ <> "" Then lnk.X1 = X1_
                If Y1_ <> "" Then lnk.Y1 = Y1_
                If Z1_ <> "" Then lnk.Z1 = Z1_
                If X2_ <> "" Then lnk.X2 = X2_
                If Y2_ <> "" Then lnk.Y2 = Y2_
                If Z2_ <> "" Then lnk.Z2 = Z2_
                lnk.DeleteFrom3D()
                lnk.MakeIn3D()
            Next
            User.PrintCmd("link.modify_links_location(" & NameStr_ & ", " & X1_ & ", " & Y1_ & ", " & Z1_ & ", " & X2_ & ", " & Y2_ & ", " & Z2_ & ")", True)
            User.PrintComment("Links < " & NameStr_ & " > modified successfully", False)
        End Sub
        ''' <summary>
        ''' Switches the first end of each named link to a new region kind. The old end's
        ''' back-references are removed before new ones are made, so an object kept across the
        ''' change ends with one entry. Optional XYZ strings left empty keep the old coordinate.
        ''' Each link is redrawn afterwards.
        ''' </summary>
        Public Sub modify_links_region1(ByVal NameStr_ As String, ByVal AppReg1_ As String, ByVal Node1Name_ As String, ByVal SListStr1_ As String, Optional ByVal X1_ As String = "", Optional ByVal Y1_ As String = "", Optional ByVal Z1_ As String = "", Optional ByVal BlistStr1_ As String = "")
            Dim splitNamesAr() As String = NameStr_.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
            For namIndex As Integer = 0 To splitNamesAr.Length - 1
                Dim lnk As Link = EMod.Links(splitNamesAr(namIndex))
                'reset old region 1 stuff
                Select Case lnk.AppReg1
                    Case LnkAR1Enum.Node
                        If lnk.Node1 IsNot Nothing Then lnk.Node1.Links.Remove(lnk)
                    Case LnkAR1Enum.Surface, LnkAR1Enum.SurfaceCenters
                        For Each surf As Surface In lnk.Surfaces1
                            surf.Links.Remove(lnk)
                        Next
                    Case LnkAR1Enum.Block, LnkAR1Enum.BlockCenters, LnkAR1Enum.BlockSurfaces
                        For Each block As Block In lnk.Blocks1
                            block.Links.Remove(lnk)
                        Next
                End Select
                'set new region 1 stuff
                lnk.AppReg1 = AppReg1_
                Select Case lnk.AppReg1
                    Case LnkAR1Enum.Node
                        ' A node end copies the node's coordinates again, replacing any earlier
                        ' XYZ values.
                        lnk.Node1 = User.getObjectFromList(Node1Name_, EMod.Nodes)
                        lnk.X1 = lnk.Node1.X : lnk.Y1 = lnk.Node1.Y : lnk.Z1 = lnk.Node1.Z
                        lnk.Node1.Links.Add(lnk)
                    Case LnkAR1Enum.Surface, LnkAR1Enum.SurfaceCenters
                        User.getSurfsFromList(SListStr1_, lnk.Surfaces1)
                        For Each surf As Surface In lnk.Surfaces1
                            surf.Links.Add(lnk)
                        Next
                    Case LnkAR1Enum.Block, LnkAR1Enum.BlockSurfaces, LnkAR1Enum.BlockCenters
                        ' The new block list comes from BlistStr1_, and each block lists the link
                        ' back.
                        User.getBlocksFromList(BlistStr1_, lnk.Blocks1)
                        For Each block As Block In lnk.Blocks1
                            block.Links.Add(lnk)
                        Next
                    Case LnkAR1Enum.XYZ
                        If X1_ <> "" Then lnk.X1 = X1_
                        If Y1_ <> "" Then lnk.Y1 = Y1_
                        If Z1_ <> "" Then lnk.Z1 = Z1_
                End Select
                lnk.DeleteFrom3D()
                lnk.MakeIn3D()
            Next
            User.PrintCmd("link.modify_links_region1(" & NameStr_ & ", " & AppReg1_ & ", " & Node1Name_ & ", " & SListStr1_ & ", " & X1_ & ", " & Y1_ & ", " & Z1_ & ", " & BlistStr1_ & ")", True)
            User.PrintComment("Links < " & NameStr_ & " > modified region 1 successfully", False)
        End Sub

        ''' <summary>
        ''' Second-end counterpart of modify_links_region1, covering Node, Surface and XYZ ends. An
        ''' old Block end is still detached from its block.
        ''' </summary>
        Public Sub modify_links_region2_location(ByVal NameStr_ As String, ByVal AppReg2_ As String, ByVal Node2Name_ As String, ByVal SListStr2_ As String, Optional ByVal X2_ As String = "", Optional ByVal Y2_ As String = "", Optional ByVal Z2_ As String = "")
            Dim splitNamesAr() As String = NameStr_.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
            For namIndex As Integer = 0 To splitNamesAr.Length - 1
                Dim lnk As Link = EMod.Links(splitNamesAr(namIndex))
                'reset old region 2 stuff
                If lnk.AppReg2 = LnkAR2Enum.Node Then
                    If lnk.Node2 IsNot Nothing Then lnk.Node2.Links.Remove(lnk)
                ElseIf lnk.AppReg2 = LnkAR2Enum.Surface Then
                    For Each surf As Surface In lnk.Surfaces2
                        surf.Links.Remove(lnk)
                    Next
                ElseIf lnk.AppReg2 = LnkAR2Enum.Block Then
                    ' Block2 must be set whenever the old kind is Block.
                    lnk.Block2.Links.Remove(lnk)
                End If
                'set new region 2 stuff
                lnk.AppReg2 = AppReg2_
                If lnk.AppReg2 = LnkAR2Enum.Node Then
                    lnk.Node2 = User.getObjectFromList(Node2Name_, EMod.Nodes)
                    ' As for region 1, a node end takes the node's current coordinates.
                    lnk.X2 = lnk.Node2.X : lnk.Y2 = lnk.Node2.Y : lnk.Z2 = lnk.Node2.Z
                    lnk.Node2.Links.Add(lnk)
                ElseIf lnk.AppReg2 = LnkAR2Enum.Surface Then
                    User.getSurfsFromList(SListStr2_, lnk.Surfaces2)
                    For Each surf As Surface In lnk.Surfaces2
                        surf.Links.Add(lnk)
                    Next
                ElseIf lnk.AppReg2 = LnkAR2Enum.XYZ Then
                    If X2_ <> "" Then lnk.X2 = X2_
                    If Y2_ <> "" Then lnk.Y2 = Y2_
                    If Z2_ <> "" Then lnk.Z2 = Z2_
                ElseIf lnk.AppReg2 = LnkAR2Enum.Block Then
                    'do not have an option to modify link block2 currently so should not get here
                End If
                lnk.DeleteFrom3D()
                lnk.MakeIn3D()
            Next
            User.PrintCmd("link.modify_links_region2_location(" & NameStr_ & ", " & AppReg2_ & ", " & Node2Name_ & ", " & SListStr2_ & ", " & X2_ & ", " & Y2_ & ", " & Z2_ & ")", True)
            User.PrintComment("Links < " & NameStr_ & " > modified region 2 successfully", False)
        End Sub
        ''' <summary>
        ''' Switches the second end like modify_links_region2_location, with one more choice: a
        ''' Block end named by BlockStr2_, which that block lists back. Old back-references are
        ''' cleared first and each link is redrawn after.
        ''' </summary>
        Public Sub modify_links_region2(ByVal NameStr_ As String, ByVal VariableTemp_ As String, ByVal Temperature_ As String, ByVal TempFunsTabs_ As String,
                              ByVal VariableVolt_ As String, ByVal Voltage_ As String, ByVal VoltFunsTabs_ As String,
                                        ByVal AppReg2_ As String, ByVal Node2Name_ As String, ByVal SListStr2_ As String, Optional ByVal X2_ As String = "", Optional ByVal Y2_ As String = "", Optional ByVal Z2_ As String = "", Optional ByVal BlockStr2_ As String = "")
            Dim splitNamesAr() As String = NameStr_.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
            For namIndex As Integer = 0 To splitNamesAr.Length - 1
                Dim lnk As Link = EMod.Links(splitNamesAr(namIndex))
                'reset old region 2 stuff
                If lnk.AppReg2 = LnkAR2Enum.Node Then
                    If lnk.Node2 IsNot Nothing Then lnk.Node2.Links.Remove(lnk)
                ElseIf lnk.AppReg2 = LnkAR2Enum.Surface Then
                    For Each surf As Surface In lnk.Surfaces2
                        surf.Links.Remove(lnk)
                    Next
                ElseIf lnk.AppReg2 = LnkAR2Enum.Block Then
                    lnk.Block2.Links.Remove(lnk)
                End If
                'set new region 2 stuff
                lnk.AppReg2 = AppReg2_
                Select Case lnk.AppReg2
                    Case LnkAR2Enum.Node
                        lnk.Node2 = User.getObjectFromList(Node2Name_, EMod.Nodes)
                        lnk.X2 = lnk.Node2.X : lnk.Y2 = lnk.Node2.Y : lnk.Z2 = lnk.Node2.Z
                        lnk.Node2.Links.Add(lnk)
                    Case LnkAR2Enum.XYZ
                        If X2_ <> "" Then lnk.X2 = X2_
                        If Y2_ <> "" Then lnk.Y2 = Y2_
                        If Z2_ <> "" Then lnk.Z2 = Z2_
                    Case LnkAR2Enum.Surface
                        User.getSurfsFromList(SListStr2_, lnk.Surfaces2)
                        For Each surf As Surface In lnk.Surfaces2
                            surf.Links.Add(lnk)
                        Next
                    Case LnkAR2Enum.Block
                        ' The block is found by name, stored in Block2 and given the link in its
                        ' Links.
                        Dim thisBlock As Block = User.getBlockFromName(BlockStr2_)
                        lnk.Block2 = thisBlock
                        thisBlock.Links.Add(lnk)
                End Select
                lnk.DeleteFrom3D()
                lnk.MakeIn3D()
            Next
            User.PrintCmd("link.modify_links_region2(" & NameStr_ & ", " & VariableTemp_ & ", " & Temperature_ & ", " & TempFunsTabs_ & ", " & VariableVolt_ & ", " & Voltage_ & ", " & VoltFunsTabs_ & ", " & AppReg2_ & ", " & Node2Name_ & ", " & SListStr2_ & ", " & X2_ & ", " & Y2_ & ", " & Z2_ & ", " & BlockStr2_ & ")", True)
            User.PrintComment("Links < " & NameStr_ & " > modified region 2 successfully", False)
        End Sub
        ''' <summary>
        ''' Rewrites every setting of one named link. Both ends are detached from their old nodes,
        ''' surfaces and blocks before either new end is attached, so an object used on both sides
        ''' keeps consistent entries. Hidden and include go through SetHidden and SetInclude, which
        ''' touch the 3D window only when a flag changes. The whole model is redrawn at the end.
        ''' </summary>
        Public Sub modify_link(ByVal Name_ As String, ByVal Thermal_ As String, ByVal Electrical_ As String, ByVal AppReg1_ As String, ByVal Node1Name_ As String, ByVal SListStr1_ As String, ByVal X1_ As String, ByVal Y1_ As String, ByVal Z1_ As String,
                               ByVal AppReg2_ As String, ByVal Node2Name_ As String, ByVal SListStr2_ As String, ByVal X2_ As String, ByVal Y2_ As String, ByVal Z2_ As String, ByVal VariableTemp_ As String, ByVal Temperature_ As String, ByVal TempFunsTabs_ As String,
                               ByVal VariableVolt_ As String, ByVal Voltage_ As String, ByVal VoltFunsTabs_ As String,
                               ByVal DataConnTypeSW_ As String, ByVal Length_Opt_ As String, ByVal Cross_Sect_Area_ As String, ByVal MatName_ As String, ByVal VariableTherm_ As String, ByVal ThermCoef_ As String, ByVal ThermFunsTabs_ As String,
                               ByVal VariableElec_ As String, ByVal ElecResist_ As String, ByVal ElecFunsTabs_ As String,
                               ByVal CrdFrmName_ As String, ByVal Hidden_ As String, ByVal Uninclude_ As String,
                               ByVal BListStr1_ As String, ByVal BlockStr2_ As String)
            Dim lnk As Link = EMod.Links(Name_)

            lnk.Thermal = Thermal_
            lnk.Electrical = Electrical_
            'remove link from old links
            If lnk.AppReg1 = LnkAR1Enum.Node Then
                lnk.Node1.Links.Remove(lnk)
            ElseIf lnk.AppReg1 = LnkAR1Enum.Surface OrElse lnk.AppReg1 = LnkAR1Enum.SurfaceCenters Then
                For Each surf As Surface In lnk.Surfaces1
                    surf.Links.Remove(lnk)
                Next
            ElseIf lnk.AppReg1 = LnkAR1Enum.Block OrElse lnk.AppReg1 = LnkAR1Enum.BlockSurfaces OrElse lnk.AppReg1 = LnkAR1Enum.BlockCenters Then
                For Each block As Block In lnk.Blocks1
                    block.Links.Remove(lnk)
                Next
            End If
            If lnk.AppReg2 = LnkAR2Enum.Node Then
                lnk.Node2.Links.Remove(lnk)
            ElseIf lnk.AppReg2 = LnkAR2Enum.Surface Then
                For Each surf As Surface In lnk.Surfaces2
                    surf.Links.Remove(lnk)
                Next
            ElseIf lnk.AppReg2 = LnkAR2Enum.Block Then
                lnk.Block2.Links.Remove(lnk)
            End If
            'add name to new links
            lnk.AppReg1 = AppReg1_
            Select Case lnk.AppReg1
                Case LnkAR1Enum.Node
                    lnk.Node1 = User.getObjectFromList(Node1Name_, EMod.Nodes)
                    lnk.X1 = lnk.Node1.X : lnk.Y1 = lnk.Node1.Y : lnk.Z1 = lnk.Node1.Z
                    lnk.Node1.Links.Add(lnk)
                Case LnkAR1Enum.Surface, LnkAR1Enum.SurfaceCenters
                    User.getSurfsFromList(SListStr1_, lnk.Surfaces1)
                    For Each surf As Surface In lnk.Surfaces1
                        surf.Links.Add(lnk)
                    Next
                Case LnkAR1Enum.XYZ
                    lnk.X1 = X1_ : lnk.Y1 = Y1_ : lnk.Z1 = Z1_
                Case LnkAR1Enum.Block, LnkAR1Enum.BlockSurfaces, LnkAR1Enum.BlockCenters
                    User.getBlocksFromList(BListStr1_, lnk.Blocks1)
                    For Each block As Block In lnk.Blocks1
                        block.Links.Add(lnk)
                    Next
            End Select
            lnk.AppReg2 = AppReg2_
            Select Case lnk.AppReg2
                Case LnkAR2Enum.Node
                    lnk.Node2 = User.getObjectFromList(Node2Name_, EMod.Nodes)
                    lnk.X2 = lnk.Node2.X : lnk.Y2 = lnk.Node2.Y : lnk.Z2 = lnk.Node2.Z
                    lnk.Node2.Links.Add(lnk)
                Case LnkAR2Enum.Surface
                    User.getSurfsFromList(SListStr2_, lnk.Surfaces2)
                    For Each surf As Surface In lnk.Surfaces2
                        surf.Links.Add(lnk)
                    Next
                Case LnkAR2Enum.XYZ
                    lnk.X2 = X2_ : lnk.Y2 = Y2_ : lnk.Z2 = Z2_
                Case LnkAR2Enum.Block
                    Dim block As Block = User.getBlockFromName(BlockStr2_)
                    lnk.Block2 = block
                    block.Links.Add(lnk)
            End Select
            lnk.DataConnTypeSW = DataConnTypeSW_
            ' Type 0 takes the geometry and a material looked up in Materials by name. Otherwise
            ' only the coefficients whose flag is set are replaced.
            If DataConnTypeSW_ = 0 Then
                'set link properties
                lnk.Length_Opt = Length_Opt_
                lnk.Cross_Sect_Area = Cross_Sect_Area_
                lnk.Mat = User.getObjectFromList(MatName_, Materials)
            Else
                If Thermal_ Then
                    lnk.VariableTherm = VariableTherm_
                    If VariableTherm_ = False Then
                        lnk.ThermCoef = ThermCoef_
                    Else
                        lnk.setTabsFuns(ThermFunsTabs_, lnk.ThermFuncts, lnk.ThermTables)
                    End If
                End If
                If Electrical_ Then
                    lnk.VariableElec = VariableElec_
                    If VariableElec_ = False Then
                        lnk.ElecResist = ElecResist_
                    Else
                        lnk.setTabsFuns(ElecFunsTabs_, lnk.ElecFuncts, lnk.ElecTables)
                    End If
                End If
            End If
            ' The frame is replaced before the flags, so any redraw triggered by SetHidden or
            ' SetInclude already uses it.
            lnk.CrdFrm = User.getObjectFromList(CrdFrmName_, EMod.CoordFrames)
            lnk.SetHidden(Hidden_)
            ' Uninclude_ is inverted before SetInclude, as in create_link.
            lnk.SetInclude(Not CBool(Uninclude_))
            User.PrintCmd("link.modify_link(" & Name_ & ", " & Thermal_ & ", " & Electrical_ & ", " & AppReg1_ & ", " & Node1Name_ & ", " & SListStr1_ & ", " & X1_ & ", " & Y1_ & ", " & Z1_ & ", " & AppReg2_ & ", " & Node2Name_ & ", " & SListStr2_ & ", " & X2_ & ", " & Y2_ & ", " & Z2_ & ", " & VariableTemp_ & ", " & Temperature_ & ", " & TempFunsTabs_ & ", " & VariableVolt_ & ", " & Voltage_ & ", " & VoltFunsTabs_ & ", " & DataConnTypeSW_ & ", " & Length_Opt_ & ", " & Cross_Sect_Area_ & ", " & MatName_ & ", " & VariableTherm_ & ", " & ThermCoef_ & ", " & ThermFunsTabs_ & ", " & VariableElec_ & ", " & ElecResist_ & ", " & ElecFunsTabs_ & ", " & CrdFrmName_ & ", " & Hidden_ & ", " & Uninclude_ & ", " & BListStr1_ & ", " & BlockStr2_ & ")", True)
            User.PrintComment("Link < " & Name_ & " > modified successfully", False)
            GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.Non_Geom_Obj_Change, True, GlbDrawE.Draw2DWindow.All, False)
        End Sub
        ''' <summary>
        ''' Applies one connection-type setting to each space-separated name through
        ''' modify_link_conntype_info, which looks each link up itself. The new Link here only
        ''' receives that instance call and is never registered. incMultiFuncLevel and
        ''' decMultiFuncLevel bracket the per-link calls, which print their own commands before this
        ''' one prints the combined command and redraws.
        ''' </summary>
        Public Sub modify_links_conntype_info(ByVal NameStr_ As String, ByVal DataConnTypeSW_ As String, ByVal Length_Opt_ As String, ByVal Cross_Sect_Area_ As String, ByVal MatName_ As String,
                               ByVal VariableTherm_ As String, ByVal ThermResist_ As String, ByVal ThermFunsTabs_ As String,
                               ByVal VariableElec_ As String, ByVal ElecResist_ As String, ByVal ElecFunsTabs_ As String, ByVal Thermal_ As String,
                               Electrical_ As String, ByVal blnUseI2R_ As String, ByVal Side1Pct_ As String, ByVal Side2Pct_ As String)
            User.incMultiFuncLevel()
            Dim splitNamesAr() As String = NameStr_.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
            Dim lnk As New Link
            For i As Integer = 0 To splitNamesAr.Length - 1
                lnk.modify_link_conntype_info(splitNamesAr(i), DataConnTypeSW_, Length_Opt_, Cross_Sect_Area_, MatName_, VariableTherm_, ThermResist_, ThermFunsTabs_, VariableElec_, ElecResist_, ElecFunsTabs_, Thermal_, Electrical_, blnUseI2R_, Side1Pct_, Side2Pct_)
            Next
            User.decMultiFuncLevel()
            User.PrintCmd("link.modify_links_conntype_info(" & NameStr_ & ", " & DataConnTypeSW_ & ", " & Length_Opt_ & ", " & Cross_Sect_Area_ & ", " & MatName_ & ", " & VariableTherm_ & ", " & ThermResist_ & ", " & ThermFunsTabs_ & ", " & VariableElec_ & ", " & ElecResist_ & ", " & ElecFunsTabs_ & ", " & Thermal_ & ", " & Electrical_ & ", " & blnUseI2R_ & ", " & Side1Pct_ & ", " & Side2Pct_ & ")", True)
            User.PrintComment("Links < " & NameStr_ & " > modified successfully", False)
            GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.Non_Geom_Obj_Change, True, GlbDrawE.Draw2DWindow.All, False)
        End Sub
        ''' <summary>
        ''' Sets Thermal and Electrical first, so the coefficient branches below follow the new
        ''' flags. Example: with DataConnTypeSW_ "1", Thermal_ "True" and Electrical_ "False", only
        ''' the thermal coefficient changes, and blnUseI2R and the side split keep their earlier
        ''' values.
        ''' </summary>
        Public Sub modify_link_conntype_info(ByVal Name_ As String, ByVal DataConnTypeSW_ As String, ByVal Length_Opt_ As String, ByVal Cross_Sect_Area_ As String, ByVal MatName_ As String,
                               ByVal VariableTherm_ As String, ByVal ThermCoef_ As String, ByVal ThermFunsTabs_ As String,
                               ByVal VariableElec_ As String, ByVal ElecResist_ As String, ByVal ElecFunsTabs_ As String, ByVal Thermal_ As String,
                               Electrical_ As String, ByVal blnUseI2R_ As String, ByVal Side1Pct_ As String, ByVal Side2Pct_ As String)
            Dim lnk As Link = EMod.Links(Name_)
            lnk.Thermal = Thermal_
            lnk.Electrical = Electrical_
            lnk.DataConnTypeSW = DataConnTypeSW_
            ' Type 0 resets I2R to True and the split to 50/50, matching create_link, and fetches
            ' or creates the material.
            If DataConnTypeSW_ = 0 Then
                lnk.Length_Opt = Length_Opt_
                lnk.Cross_Sect_Area = Cross_Sect_Area_
                lnk.Mat = User.getMatFromNameOrCreateNew(MatName_)
                lnk.blnUseI2R = True
                lnk.Side1Pct = 50
                lnk.Side2Pct = 50
            Else
                If lnk.Thermal Then
                    lnk.VariableTherm = VariableTherm_
                    If VariableTherm_ = False Then
                        lnk.ThermCoef = ThermCoef_
                    Else
                        lnk.setTabsFuns(ThermFunsTabs_, lnk.ThermFuncts, lnk.ThermTables)
                    End If
                End If
                If lnk.Electrical Then
                    lnk.VariableElec = VariableElec_
                    If VariableElec_ = False Then
                        lnk.ElecResist = ElecResist_
                    Else
                        lnk.setTabsFuns(ElecFunsTabs_, lnk.ElecFuncts, lnk.ElecTables)
                    End If
                    lnk.blnUseI2R = blnUseI2R_
                    lnk.Side1Pct = Side1Pct_
                    lnk.Side2Pct = Side2Pct_
                End If
            End If
            User.PrintCmd("link.modify_link_conntype_info(" & Name_ & ", " & DataConnTypeSW_ & ", " & Length_Opt_ & ", " & Cross_Sect_Area_ & ", " & MatName_ & ", " & VariableTherm_ & ", " & ThermCoef_ & ", " & ThermFunsTabs_ & ", " & VariableElec_ & ", " & ElecResist_ & ", " & ElecFunsTabs_ & ", " & Thermal_ & ", " & Electrical_ & ", " & blnUseI2R_ & ", " & Side1Pct_ & ", " & Side2Pct_ & ")", True)
            User.PrintComment("Link < " & Name_ & " > modified successfully", False)
            GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.Non_Geom_Obj_Change, True, GlbDrawE.Draw2DWindow.All, False)
        End Sub
        ''' <summary>
        ''' Looks the frame up once, then gives it to each named link whose current frame has a
        ''' different name. X1 to Z2 keep their numbers, so the link's global position follows the
        ''' new frame. Only changed links are redrawn. lnk.CrdFrm must already be set, because its
        ''' Name is read.
        ''' </summary>
        Public Sub modify_links_coordframe(ByVal NameStr_ As String, ByVal CrdFrmName_ As String)
            Dim crdfrm As CoordFrame = User.getObjectFromList(CrdFrmName_, EMod.CoordFrames)
            Dim splitNamesAr() As String = NameStr_.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
            For namIndex As Integer = 0 To splitNamesAr.Length - 1
                Dim lnk As Link = EMod.Links(splitNamesAr(namIndex))
                If lnk.CrdFrm.Name <> crdfrm.Name Then
                    lnk.CrdFrm = crdfrm
                    lnk.DeleteFrom3D()
                    lnk.MakeIn3D()
                End If
            Next
            User.PrintCmd("link.modify_links_coordframe(" & NameStr_ & ", " & CrdFrmName_ & ")", True)
            User.PrintComment("Links < " & NameStr_ & " > modified coordinate frame successfully", False)
        End Sub
        ''' <summary>
        ''' Sets the single coefficient of a user-defined link: the electrical resistance when the
        ''' link is electrical, otherwise the thermal coefficient. Example: Thermal True and
        ''' Electrical True write ElecResist and report Electrical Resistance. Type-0 links are left
        ''' untouched and nothing is printed. Value_ converts implicitly to Single.
        ''' </summary>
        Public Sub modify_link_value(ByVal Name_ As String, ByVal Value_ As String)
            Dim lnk As Link = EMod.Links(Name_)
            Dim bElec As Boolean = False
            If lnk.DataConnTypeSW <> 0 Then
                If lnk.Thermal Then
                    If lnk.Electrical Then
                        lnk.ElecResist = Value_
                        bElec = True
                    Else
                        lnk.ThermCoef = Value_
                    End If
                Else
                    If lnk.Electrical Then
                        lnk.ElecResist = Value_
                        bElec = True
                    End If
                End If
                ' bElec is True only when ElecResist was written, so the label reads Thermal
                ' Resistance in every other case.
                Dim sName As String = ""
                If bElec Then
                    sName = "Electrical Resistance"
                Else
                    sName = "Thermal Resistance"
                End If
                User.PrintCmd("link.modify_link_value(" & Name_ & ", " & Value_ & ")", True)
                User.PrintComment("Link < " & Name_ & " > " & sName & " modified successfully", False)
            End If
        End Sub
        ''' <summary>
        ''' Renames a link and moves every entry keyed by its name. When the new name equals the old
        ''' one nothing changes, but the command is still echoed.
        ''' </summary>
        Public Sub modify_link_name(ByVal Name_ As String, ByVal NewName_ As String)
            Dim lnk As Link = EMod.Links(Name_)
            If Name_ <> NewName_ Then
                ' All checks run before any change, so a blank, duplicate or invalid name leaves
                ' the link under its old name.
                If NewName_ = "" Then Throw New Exception("Link name cannot be blank.")
                If EMod.Links.ContainsKey(NewName_) Then Throw New Exception("Link name < " & NewName_ & " > already exists.")
                If User.errorCheckName Then User.checkValidName(NewName_)
                ' The 3D object and the part's and groups' entries are found by the old name, so
                ' they are taken out under it and put back under the new one.
                lnk.DeleteFrom3D()
                lnk.PartPtr.Links.Remove(lnk.Name)
                For Each grp As Group In lnk.GroupList
                    grp.Links.Remove(lnk.Name) : grp.Links.Add(NewName_, lnk)
                Next
                lnk.Name = NewName_
                ' Remove then add re-keys EMod.Links and the part's Links under the new name.
                EMod.Links.Remove(Name_)
                EMod.Links.Add(lnk.Name, lnk)
                lnk.PartPtr.Links.Add(lnk.Name, lnk)
                lnk.MakeIn3D()
            End If
            User.PrintCmd("link.modify_link_name(" & Name_ & ", " & NewName_ & ")", True)
            User.PrintComment("Link < " & Name_ & " > name changed to < " & NewName_ & " > successfully", False)
        End Sub
        ''' <summary>
        ''' Moves a link to part prtName of asmName, first creating whatever is missing. Only the
        ''' part is created when the assembly exists; otherwise create_assembly_and_part makes the
        ''' assembly with its Default part. Asking for Default then fetches that part instead of
        ''' creating a second one.
        ''' </summary>
        Public Sub modify_link_part(ByVal name As String, ByVal prtName As String, ByVal asmName As String)
            Dim prt As PaRtE = User.getPartFromName(prtName, asmName)
            If prt Is Nothing Then
                'see if the assembly exists
                If User.ObjectExistsInList(asmName, EMod.Assemblies) Then
                    'create new part
                    Dim newPart As New PaRtE
                    newPart.create_part(prtName, asmName, "")
                    prt = newPart
                Else
                    'create new assembly with part named prtName
                    Dim newPart As PaRtE, newAsm As New Assembly
                    newAsm.create_assembly_and_part(asmName, "")
                    If Not prtName = "Default" Then
                        'create new part named prtName
                        newPart = New PaRtE
                        newPart.create_part(prtName, asmName, "")
                    Else
                        'set part to default part since assembly was just created with it
                        newPart = User.getPartFromName("Default", asmName)
                    End If
                    prt = newPart
                End If
            End If
            Dim lnk As Link = EMod.Links(name)
            'remove previous part and add link to new part
            lnk.PartPtr.Links.Remove(name)
            lnk.PartPtr = prt
            prt.Links.Add(name, lnk)
            User.PrintCmd("link.modify_link_part(" & name & ", " & prtName & ", " & asmName & ")", True)
            User.PrintComment("Link < " & name & " > modified successfully.", False)
        End Sub
        ''' <summary>
        ''' Resolves a bracketed, space-separated list such as "[T1 f2]" into tables and functions.
        ''' Brackets are trimmed from the ends and each name is matched without regard to case
        ''' against every table and function, so "t1" finds table T1. A name matching both a table
        ''' and a function goes into both lists; a name matching nothing is dropped without error.
        ''' </summary>
        Public Sub setTabsFuns(ByVal FunctsTablesstr As String, ByVal functs_ As List(Of VarFunct), ByVal tables_ As List(Of VarTable))
            FunctsTablesstr = FunctsTablesstr.TrimStart("[")
            FunctsTablesstr = FunctsTablesstr.TrimEnd("]")
            Dim functsTablesarray() As String = FunctsTablesstr.Split(" ")
            ' Clearing first means both lists hold only the names from this call.
            functs_.Clear() : tables_.Clear()
            For funtabcnt As Integer = 0 To functsTablesarray.Length - 1
                For tabcnt As Integer = 0 To EMod.Tables.Count - 1
                    If EMod.Tables(tabcnt).Name.ToLower = functsTablesarray(funtabcnt).ToLower Then
                        tables_.Add(EMod.Tables.Item(tabcnt))
                    End If
                Next
                For funcnt As Integer = 0 To EMod.Functions.Count - 1
                    If EMod.Functions(funcnt).Name.ToLower = functsTablesarray(funtabcnt).ToLower Then
                        functs_.Add(EMod.Functions.Item(funcnt))
                    End If
                Next
            Next
        End Sub
        ''' <summary>
        ''' Checks the name first, then detaches the link through Delete, echoes the command and
        ''' redraws the model.
        ''' </summary>
        Public Sub delete_link(ByVal Name As String)
            If EMod.Links.ContainsKey(Name) = False Then Throw New Exception("Link < " & Name & " > not found.")
            EMod.Links(Name).Delete()
            User.PrintCmd("link.delete_link(" & Name & ")", True)
            User.PrintComment("Link < " & Name & " > deleted successfully.", False)
            GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.Non_Geom_Obj_Change, True, GlbDrawE.Draw2DWindow.All, False)
        End Sub
        ''' <summary>
        ''' Deletes each name through delete_link, which also prints and redraws per link. This
        ''' split keeps empty pieces, so names must be separated by single spaces; an empty piece
        ''' reaches delete_link as a name that is not found. A failure stops the loop with earlier
        ''' links already deleted.
        ''' </summary>
        Public Sub delete_links(ByVal NameStr_ As String)
            User.incMultiFuncLevel()
            Dim namesAr() As String = NameStr_.Split(" ")
            For i As Integer = 0 To namesAr.Length - 1
                delete_link(namesAr(i))
            Next
            User.decMultiFuncLevel()
            User.PrintCmd("link.delete_links(" & NameStr_ & ")", True)
            User.PrintComment("Links < " & NameStr_ & " > deleted successfully.", False)
            GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.Non_Geom_Obj_Change, True, GlbDrawE.Draw2DWindow.All, False)
        End Sub
        ''' <summary>
        ''' Finds a mesh key point on a surface. The index normal to the face is taken from the
        ''' block, and the other two start at the midpoint of the block's key-index range. Example:
        ''' Y key indices 2 and 7 give Floor(9 / 2) = 4. The outputs are the XK values of KeyPntsX,
        ''' KeyPntsY and KeyPntsZ at the chosen indices. frmCndPost.CondGrid must already be filled
        ''' for those indices.
        ''' </summary>
        Public Sub getXYZsurfValues(ByVal surf As Surface, ByRef outX As Double, ByRef outY As Double, ByRef outZ As Double)
            Dim xInd As Integer = 0, yInd As Integer = 0, zInd As Integer = 0
            Select Case surf.GetGlobalDirection()
                Case SurfDirEnum.X1, SurfDirEnum.X2
                    xInd = surf.Block.getX1KeyIndex()
                    yInd = Floor((surf.Block.getY1KeyIndex() + surf.Block.getY2KeyIndex()) / 2)
                    zInd = Floor((surf.Block.getZ1KeyIndex() + surf.Block.getZ2KeyIndex()) / 2)
                    ' A conducting (non-zero) CondGrid cell at the midpoint is returned at once.
                    ' Otherwise the face is scanned from each lower key index to one below the upper
                    ' key index, and the first non-zero cell is returned. If none is non-zero, the
                    ' method throws.
                    If frmCndPost.CondGrid(xInd, yInd, zInd) <> 0 Then
                        outX = EMod.MeshProperties.KeyPntsX(xInd).XK
                        outY = EMod.MeshProperties.KeyPntsY(yInd).XK
                        outZ = EMod.MeshProperties.KeyPntsZ(zInd).XK
                        Exit Sub
                    Else
                        For yInd = surf.Block.getY1KeyIndex() To surf.Block.getY2KeyIndex - 1
                            For zInd = surf.Block.getZ1KeyIndex() To surf.Block.getZ2KeyIndex - 1
                                If frmCndPost.CondGrid(xInd, yInd, zInd) <> 0 Then
                                    outX = EMod.MeshProperties.KeyPntsX(xInd).XK
                                    outY = EMod.MeshProperties.KeyPntsY(yInd).XK
                                    outZ = EMod.MeshProperties.KeyPntsZ(zInd).XK
                                    Exit Sub
                                End If
                            Next
                        Next
                        Throw New Exception("Non-conductive surface found associated to link")
                    End If
                ' Y faces hold the Y index at the block's Y1 key index and search over X and Z.
                Case SurfDirEnum.Y1, SurfDirEnum.Y2
                    yInd = surf.Block.getY1KeyIndex()
                    xInd = Floor((surf.Block.getX1KeyIndex() + surf.Block.getX2KeyIndex()) / 2)
                    zInd = Floor((surf.Block.getZ1KeyIndex() + surf.Block.getZ2KeyIndex()) / 2)
                    If frmCndPost.CondGrid(xInd, yInd, zInd) <> 0 Then
                        outX = EMod.MeshProperties.KeyPntsX(xInd).XK
                        outY = EMod.MeshProperties.KeyPntsY(yInd).XK
                        outZ = EMod.MeshProperties.KeyPntsZ(zInd).XK
                        Exit Sub
                    Else
                        For xInd = surf.Block.getX1KeyIndex() To surf.Block.getX2KeyIndex - 1
                            For zInd = surf.Block.getZ1KeyIndex() To surf.Block.getZ2KeyIndex - 1
                                If frmCndPost.CondGrid(xInd, yInd, zInd) <> 0 Then
                                    outX = EMod.MeshProperties.KeyPntsX(xInd).XK
                                    outY = EMod.MeshProperties.KeyPntsY(yInd).XK
                                    outZ = EMod.MeshProperties.KeyPntsZ(zInd).XK
                                    Exit Sub
                                End If
                            Next
                        Next
                        Throw New Exception("Non-conductive surface found associated to link")
                    End If
                ' Z faces hold the Z index at the block's Z1 key index and search over X and Y.
                Case SurfDirEnum.Z1, SurfDirEnum.Z2
                    zInd = surf.Block.getZ1KeyIndex()
                    xInd = Floor((surf.Block.getX1KeyIndex() + surf.Block.getX2KeyIndex()) / 2)
                    yInd = Floor((surf.Block.getY1KeyIndex() + surf.Block.getY2KeyIndex()) / 2)
                    If frmCndPost.CondGrid(xInd, yInd, zInd) <> 0 Then
                        outX = EMod.MeshProperties.KeyPntsX(xInd).XK
                        outY = EMod.MeshProperties.KeyPntsY(yInd).XK
                        outZ = EMod.MeshProperties.KeyPntsZ(zInd).XK
                        Exit Sub
                    Else
                        For xInd = surf.Block.getX1KeyIndex() To surf.Block.getX2KeyIndex - 1
                            For yInd = surf.Block.getY1KeyIndex() To surf.Block.getY2KeyIndex - 1
                                If frmCndPost.CondGrid(xInd, yInd, zInd) <> 0 Then
                                    outX = EMod.MeshProperties.KeyPntsX(xInd).XK
                                    outY = EMod.MeshProperties.KeyPntsY(yInd).XK
                                    outZ = EMod.MeshProperties.KeyPntsZ(zInd).XK
                                    Exit Sub
                                End If
                            Next
                        Next
                        Throw New Exception("Non-conductive surface found associated to link")
                    End If
            End Select
        End Sub
        ''' <summary>
        ''' Detaches the link from its groups, end nodes, surfaces, blocks, part, EMod.Links and the
        ''' 3D window. PartPtr must be set. DeleteFrom3D runs last and still relies on Name, which is
        ''' not cleared.
        ''' </summary>
        Private Sub Delete()
            ' Each group loses its entry keyed by this Name, and then GroupList itself is emptied.
            For i As Integer = GroupList.Count - 1 To 0 Step -1
                GroupList.Item(i).Links.Remove(Name)
            Next
            GroupList.Clear()
            ' Every end reference is tried whatever AppReg1 and AppReg2 currently are. Removing
            ' the link from a list that does not hold it has no effect.
            If Node1 IsNot Nothing Then Node1.Links.Remove(Me)
            If Node2 IsNot Nothing Then Node2.Links.Remove(Me)
            For Each surf As Surface In Surfaces1
                surf.Links.Remove(Me)
            Next
            For Each surf As Surface In Surfaces2
                surf.Links.Remove(Me)
            Next
            ' Emptying the surface lists leaves the detached link holding no surface references.
            Surfaces1.Clear()
            Surfaces2.Clear()
            For Each block As Block In Blocks1
                block.Links.Remove(Me)
            Next
            If Block2 IsNot Nothing Then Block2.Links.Remove(Me)
            ' Removal from the part and EMod.Links uses Name, so Name must match the key the link
            ' was registered under.
            PartPtr.Links.Remove(Name)
            PartPtr = Nothing
            EMod.Links.Remove(Name)
            DeleteFrom3D()
        End Sub
        ''' <summary>
        ''' Checks the arguments for a link with two point ends in a fixed order and returns the
        ''' message for the first failure, or an empty message when all pass. Electrical, DataSW and
        ''' Uninclude must each be 0 or 1; coordinates and resistance need only be numeric. Example:
        ''' numeric coordinates with DataSW "2" return "Invalid parameter value DataSW".
        ''' </summary>
        Private Function check_parameters_p2p(ByVal Name As String, ByVal CrdFrm As String, ByVal X1str As String, ByVal Y1str As String, ByVal Z1str As String, ByVal X2str As String, ByVal Y2str As String, ByVal Z2str As String,
                     ByVal Electrical As String, ByVal Resstr As String, ByVal DataSW As String, ByVal FunctsTablesstr As String, ByVal Uninclude As String) As String
            Dim errstr As String = ""
            Dim pError As String = "Invalid parameter value "
            If Name = "" Then
                errstr = "Invalid name"
            ElseIf CrdFrm = "" Then
                errstr = "Invalid Coordinate Frame"
            ElseIf Not IsNumeric(X1str) Then
                errstr = pError & "X1"
            ElseIf Not IsNumeric(Y1str) Then
                errstr = pError & "Y1"
            ElseIf Not IsNumeric(Z1str) Then
                errstr = pError & "Z1"
            ElseIf Not IsNumeric(X2str) Then
                errstr = pError & "X2"
            ElseIf Not IsNumeric(Y2str) Then
                errstr = pError & "Y2"
            ElseIf Not IsNumeric(Z2str) Then
                errstr = pError & "Z2"
            ElseIf Not Electrical = 0 And Not Electrical = 1 Then
                errstr = pError & "Thermal/Electrical - 0 or 1"
            ElseIf Not IsNumeric(Resstr) Then
                errstr = pError & "Resistance"
            ElseIf Not IsNumeric(DataSW) Or (Not DataSW = 0 And Not DataSW = 1) Then
                errstr = pError & "DataSW"
            ElseIf Not IsNumeric(Uninclude) Or (Not Uninclude = 0 And Not Uninclude = 1) Then
                errstr = pError & "Uninclude"
            End If
            Return errstr
        End Function
        ''' <summary>
        ''' Same checks and order for a link with a single point end, testing one X, Y, Z instead of
        ''' two.
        ''' </summary>
        Private Function check_parameters_p2f(ByVal Name As String, ByVal CrdFrm As String, ByVal Xstr As String, ByVal Ystr As String, ByVal Zstr As String,
                     ByVal Electrical As String, ByVal Resstr As String, ByVal Valstr As String, ByVal DataSW As String, ByVal FunctsTablesstr As String, ByVal Uninclude As String) As String
            Dim errstr As String = ""
            Dim pError As String = "Invalid parameter value "
            If Name = "" Then
                errstr = "Invalid name"
            ElseIf CrdFrm = "" Then
                errstr = "Invalid Coordinate Frame"
            ElseIf Not IsNumeric(Xstr) Then
                errstr = pError & "X"
            ElseIf Not IsNumeric(Ystr) Then
                errstr = pError & "Y"
            ElseIf Not IsNumeric(Zstr) Then
                errstr = pError & "Z"
            ElseIf Not Electrical = 0 And Not Electrical = 1 Then
                errstr = pError & "Thermal/Electrical - 0 or 1"
            ElseIf Not IsNumeric(Resstr) Then
                errstr = pError & "Resistance"
            ElseIf Not IsNumeric(DataSW) Or (Not DataSW = 0 And Not DataSW = 1) Then
                errstr = pError & "DataSW"
            ElseIf Not IsNumeric(Uninclude) Or (Not Uninclude = 0 And Not Uninclude = 1) Then
                errstr = pError & "Uninclude"
            End If
            Return errstr
        End Function
        ''' <summary>
        ''' Moves or copies each named link by dX, dY, dZ, always read in the first frame,
        ''' EMod.CoordFrames(0). Names are split on single spaces.
        ''' </summary>
        Public Sub move_links(ByVal NameStr_ As String, ByVal copies_ As Integer, ByVal dX_ As Double, ByVal dY_ As Double, ByVal dZ_ As Double)
            Dim AryNames() As String = NameStr_.Split(" ")
            For Ind As Integer = 0 To AryNames.Length - 1
                EMod.Links(AryNames(Ind)).Move(EMod.CoordFrames(0), copies_, dX_, dY_, dZ_)
            Next
            User.PrintCmd("link.move_links(" & NameStr_ & ", " & copies_ & ", " & dX_ & ", " & dY_ & ", " & dZ_ & ")", True)
            User.PrintComment("Links < " & NameStr_ & " > moved/copied successfully", False)
        End Sub
        ''' <summary>
        ''' Replaces each named link whose first end is Surface with more than one surface by one
        ''' link per surface, then deletes the original. Other links are left as they are.
        ''' incMultiFuncLevel and decMultiFuncLevel bracket the copies, each of which prints its own
        ''' create command.
        ''' </summary>
        Public Sub split_links(ByVal NameStr_ As String)
            User.incMultiFuncLevel()
            Dim linkAr() As String = NameStr_.Split(" "c)
            For Ind As Integer = 0 To linkAr.Length - 1
                Dim lnk As Link = EMod.Links(linkAr(Ind))
                If lnk.AppReg1 = LnkAR1Enum.Surface AndAlso lnk.Surfaces1.Count > 1 Then
                    For Each surf As Surface In lnk.Surfaces1
                        ' Copy keeps the current coordinates and part. Its argument order is x1,
                        ' x2, y1, y2, z1, z2, not the x, y, z order that create_link uses.
                        Dim newLnk As Link = lnk.Copy(lnk.X1, lnk.X2, lnk.Y1, lnk.Y2, lnk.Z1, lnk.Z2, "", "")
                        ' The copy was listed in every surface of both regions; only this
                        ' region-1 surface keeps it.
                        For Each s As Surface In newLnk.Surfaces1
                            If s IsNot surf Then s.Links.Remove(newLnk)
                        Next
                        newLnk.Surfaces1.Clear()
                        newLnk.Surfaces1.Add(surf)
                        ' A surface second end becomes a point: X2 and Y2 sit at the middle of
                        ' this region-1 surface, and Z2 at the middle of the first region-2
                        ' surface's block. Example: surf X1 = 0 and X2 = 4 give X2 = 2.
                        If newLnk.AppReg2 = LnkAR2Enum.Surface Then
                            Dim surf2 As Surface = newLnk.Surfaces2(0)
                            For Each s As Surface In newLnk.Surfaces2
                                s.Links.Remove(newLnk)
                            Next
                            newLnk.AppReg2 = LnkAR2Enum.XYZ
                            newLnk.X2 = (surf.X1 + surf.X2) / 2.0
                            newLnk.Y2 = (surf.Y1 + surf.Y2) / 2.0
                            newLnk.Z2 = (surf2.Block.Z2 + surf2.Block.Z1) / 2.0
                        End If
                    Next
                    ' Deleted only after its copies exist, so Copy could still read its surfaces and
                    ' settings. A link that was not split is kept.
                    lnk.Delete()
                End If
            Next
            User.decMultiFuncLevel()
            User.PrintCmd("link.split_links(" & NameStr_ & ")", True)
            User.PrintComment("Links < " & NameStr_ & " > split successfully", False)
        End Sub
        ''' <summary>
        ''' Makes a new link with the same settings at the given coordinates by running create_link
        ''' again, with every field turned back into a string. The copy is therefore validated,
        ''' registered, drawn and echoed like any new link. Its name is Name plus "_" and the next
        ''' free index from getNextNameIndexDict. Without newPrtName it joins this link's part and
        ''' assembly.
        ''' </summary>
        Public Function Copy(ByVal x1 As Double, ByVal x2 As Double, ByVal y1 As Double, ByVal y2 As Double, ByVal z1 As Double, ByVal z2 As Double, Optional ByVal newPrtName As String = "", Optional ByVal newAsmName As String = "") As Link
            Dim linkCopy As New Link
            Dim prtName As String = "", asmName As String = ""
            If Not newPrtName = "" Then
                prtName = newPrtName : asmName = newAsmName
            Else
                prtName = PartPtr.Name : asmName = PartPtr.AssemblyPtr.Name
            End If
            Dim matName As String = "", Node1Name As String = "", Node2Name As String = "", Block2Name As String = ""
            If Mat IsNot Nothing Then matName = Mat.Name
            If Node1 IsNot Nothing Then Node1Name = Node1.Name
            If Node2 IsNot Nothing Then Node2Name = Node2.Name
            ' Block2 is passed by its ToString text, which create_link resolves again with
            ' getBlockFromName.
            If Block2 IsNot Nothing Then Block2Name = Block2.ToString
            linkCopy.create_link(Name & "_" & User.getNextNameIndexDict(Name & "_", EMod.Links), Thermal, Electrical, AppReg1, Node1Name, User.getSurfStrFromList(Surfaces1), x1, y1, z1, AppReg2, Node2Name, User.getSurfStrFromList(Surfaces2), x2, y2, z2, VariableTemp, Temperature, User.getFunTabStr(TempFuncts, TempTables), VariableVolt, Voltage, User.getFunTabStr(VoltFuncts, VoltTables), DataConnTypeSW, Length_Opt, Cross_Sect_Area, matName, VariableTherm, ThermCoef, User.getFunTabStr(ThermFuncts, ThermTables), VariableElec, ElecResist, User.getFunTabStr(ElecFuncts, ElecTables), CrdFrm.Name, Hidden, Not Include(), asmName, prtName, User.getBlockStrFromList(Blocks1), Block2Name, blnUseI2R, Side1Pct, Side2Pct)
            Return linkCopy
        End Function
        ''' <summary>
        ''' Acts only when at least one end is XYZ, and then shifts both stored ends; a node or
        ''' surface end keeps its object. The offsets first go through getMoveValuesFromCoordFrame
        ''' with crdfrm. With copies 0 the link moves itself and is not redrawn here. Otherwise the
        ''' original stays and copy n sits n offsets away: dX 5 and copies 3 give X1 + 5, + 10 and +
        ''' 15.
        ''' </summary>
        Public Sub Move(ByVal crdfrm As CoordFrame, ByVal copies As Integer, ByVal dX As Double, ByVal dY As Double, ByVal dZ As Double, Optional ByVal newPrtName As String = "", Optional ByVal newAsmName As String = "")
            If AppReg1 = LnkAR1Enum.XYZ Or AppReg2 = LnkAR2Enum.XYZ Then
                Dim blk As New Block
                blk.getMoveValuesFromCoordFrame(dX, dY, dZ, crdfrm)
                If copies = 0 Then
                    X1 += dX : Y1 += dY : Z1 += dZ
                    X2 += dX : Y2 += dY : Z2 += dZ
                Else
                    Dim x1_ As Single = X1, x2_ As Single = X2, y1_ As Single = Y1, y2_ As Single = Y2, z1_ As Single = Z1, z2_ As Single = Z2
                    For Ind As Integer = 1 To copies
                        Copy(x1_ + (Ind * dX), x2_ + (Ind * dX), y1_ + (Ind * dY), y2_ + (Ind * dY), z1_ + (Ind * dZ), z2_ + (Ind * dZ), newPrtName, newAsmName)
                    Next
                End If
            End If
        End Sub

        ''' <summary>
        ''' The origin is converted from crdfrm to global and the axis is mapped to a global
        ''' direction before any rotation. Each copy is rotated from the original by Rotangle times
        ''' its number: Rotangle 90 with copies 3 gives copies at 90, 180 and 270, and the original
        ''' stays in place.
        ''' </summary>
        Public Sub Rotate(ByVal crdfrm As CoordFrame, ByVal copies As Integer, ByVal idirect As Byte, ByVal origX As Double, ByVal origY As Double, ByVal origZ As Double, ByVal Rotangle As Integer, Optional ByVal newPrtName As String = "", Optional ByVal newAsmName As String = "")
            If AppReg1 = LnkAR1Enum.XYZ Or AppReg2 = LnkAR2Enum.XYZ Then
                Dim blk As New Block
                idirect = User.getGlobalRotationOrMirrorDirection(idirect, crdfrm)
                blk.getGlobalValuesFromSolidCoordsAndCrdFrm(origX, origY, origZ, crdfrm, origX, origY, origZ)
                Dim x1_ As Single = X1, y1_ As Single = Y1, z1_ As Single = Z1, x2_ As Single = X2, y2_ As Single = Y2, z2_ As Single = Z2
                If copies = 0 Then
                    User.Rotate_Point(idirect, x1_, y1_, z1_, origX, origY, origZ, Rotangle)
                    User.Rotate_Point(idirect, x2_, y2_, z2_, origX, origY, origZ, Rotangle)
                    X1 = x1_ : X2 = x2_ : Y1 = y1_ : Y2 = y2_ : Z1 = z1_ : Z2 = z2_
                Else
                    Dim temp_x1 As Single, temp_x2 As Single, temp_y1 As Single, temp_y2 As Single, temp_z1 As Single, temp_z2 As Single
                    For Ind As Integer = 1 To copies
                        ' Each pass starts again from the original coordinates, so the angles do
                        ' not add up across passes.
                        temp_x1 = X1 : temp_x2 = X2 : temp_y1 = Y1 : temp_y2 = Y2
                        temp_z1 = Z1 : temp_z2 = Z2
                        User.Rotate_Point(idirect, temp_x1, temp_y1, temp_z1, origX, origY, origZ, Rotangle * Ind)
                        User.Rotate_Point(idirect, temp_x2, temp_y2, temp_z2, origX, origY, origZ, Rotangle * Ind)
                        Copy(temp_x1, temp_x2, temp_y1, temp_y2, temp_z1, temp_z2, newPrtName, newAsmName)
                    Next
                End If
            End If
        End Sub

        ''' <summary>
        ''' The mirror value is converted to global along the chosen axis only: direction 1 keeps
        ''' the converted x, 2 the y, and any other value the z. In copy mode x1_ to z2_ carry over
        ''' between passes, so each copy is mirrored from the previous copy's position rather than
        ''' from the original.
        ''' </summary>
        Public Sub Mirror(ByVal crdfrm As CoordFrame, ByVal copies As Integer, ByVal idirect As Byte, ByVal mirV As Double, Optional ByVal newPrtName As String = "", Optional ByVal newAsmName As String = "")
            If AppReg1 = LnkAR1Enum.XYZ Or AppReg2 = LnkAR2Enum.XYZ Then
                Dim blk As New Block
                idirect = User.getGlobalRotationOrMirrorDirection(idirect, crdfrm)
                Dim xdummy As Double, ydummy As Double, zdummy As Double
                If idirect = 1 Then
                    blk.getGlobalValuesFromSolidCoordsAndCrdFrm(mirV, mirV, mirV, crdfrm, mirV, ydummy, zdummy)
                ElseIf idirect = 2 Then
                    blk.getGlobalValuesFromSolidCoordsAndCrdFrm(mirV, mirV, mirV, crdfrm, xdummy, mirV, zdummy)
                Else
                    blk.getGlobalValuesFromSolidCoordsAndCrdFrm(mirV, mirV, mirV, crdfrm, xdummy, ydummy, mirV)
                End If
                Dim x1_ As Double = X1, y1_ As Double = Y1, z1_ As Double = Z1
                Dim x2_ As Double = X2, y2_ As Double = Y2, z2_ As Double = Z2
                If copies = 0 Then
                    User.Mirror_Point(idirect, x1_, y1_, z1_, mirV)
                    User.Mirror_Point(idirect, x2_, y2_, z2_, mirV)
                    X1 = x1_ : X2 = x2_ : Y1 = y1_ : Y2 = y2_ : Z1 = z1_ : Z2 = z2_
                Else
                    For Ind As Integer = 1 To copies
                        User.Mirror_Point(idirect, x1_, y1_, z1_, mirV)
                        User.Mirror_Point(idirect, x2_, y2_, z2_, mirV)
                        Copy(x1_, x2_, y1_, y2_, z1_, z2_, newPrtName, newAsmName)
                    Next
                End If
            End If
        End Sub

        ''' <summary>
        ''' Converts both ends into crdfrm's solid values, multiplies them and converts them back.
        ''' Copy n uses n times the factor: a factor of 2 with copies 2 gives copies at 2 and 4
        ''' times the solid coordinates.
        ''' </summary>
        Public Sub Scale(ByVal crdfrm As CoordFrame, ByVal copies As Integer, ByVal XYZFactor As Double, Optional ByVal newPrtName As String = "", Optional ByVal newAsmName As String = "")
            If AppReg1 = LnkAR1Enum.XYZ Or AppReg2 = LnkAR2Enum.XYZ Then
                Dim x1_ As Double, y1_ As Double, z1_ As Double, x2_ As Double, y2_ As Double, z2_ As Double
                GlbBlk.Block.getSolidValuesFromBlockValuesAndCoordFrame(X1, Y1, Z1, crdfrm, x1_, y1_, z1_)
                GlbBlk.Block.getSolidValuesFromBlockValuesAndCoordFrame(X2, Y2, Z2, crdfrm, x2_, y2_, z2_)
                If copies = 0 Then
                    x1_ = x1_ * XYZFactor : x2_ = x2_ * XYZFactor : y1_ = y1_ * XYZFactor : y2_ = y2_ * XYZFactor
                    z1_ = z1_ * XYZFactor : z2_ = z2_ * XYZFactor
                    GlbBlk.Block.getGlobalValuesFromSolidCoordsAndCrdFrm(x1_, y1_, z1_, crdfrm, x1_, y1_, z1_)
                    GlbBlk.Block.getGlobalValuesFromSolidCoordsAndCrdFrm(x2_, y2_, z2_, crdfrm, x2_, y2_, z2_)
                    X1 = x1_ : X2 = x2_ : Y1 = y1_ : Y2 = y2_ : Z1 = z1_ : Z2 = z2_
                Else
                    Dim temp_x1 As Double, temp_x2 As Double, temp_y1 As Double, temp_y2 As Double, temp_z1 As Double, temp_z2 As Double
                    For Ind As Integer = 1 To copies
                        temp_x1 = (x1_ * (Ind * XYZFactor)) : temp_x2 = (x2_ * (Ind * XYZFactor))
                        temp_y1 = (y1_ * (Ind * XYZFactor)) : temp_y2 = (y2_ * (Ind * XYZFactor))
                        temp_z1 = (z1_ * (Ind * XYZFactor)) : temp_z2 = (z2_ * (Ind * XYZFactor))
                        GlbBlk.Block.getGlobalValuesFromSolidCoordsAndCrdFrm(temp_x1, temp_y1, temp_z1, crdfrm, temp_x1, temp_y1, temp_z1)
                        GlbBlk.Block.getGlobalValuesFromSolidCoordsAndCrdFrm(temp_x2, temp_y2, temp_z2, crdfrm, temp_x2, temp_y2, temp_z2)
                        Copy(temp_x1, temp_x2, temp_y1, temp_y2, temp_z1, temp_z2, newPrtName, newAsmName)
                    Next
                End If
            End If
        End Sub
        ''' <summary>
        ''' Only a Node end can make the link invisible, and only when that node is hidden; every
        ''' other kind counts as visible. SetHidden and Node.SetHidden draw a link only when both
        ''' ends pass.
        ''' </summary>
        Public Function IsAR1Visible() As Boolean
            Select Case AppReg1
                Case LnkAR1Enum.Block, LnkAR1Enum.BlockCenters, LnkAR1Enum.BlockSurfaces    'originally was always allowed to draw and not hidden but not sure the block existed
                    Return True
                Case LnkAR1Enum.SurfaceCenters, LnkAR1Enum.Surface  'originally did not check if surfaces were hidden or uninclude
                    Return True
                Case LnkAR1Enum.Node
                    If Node1.Hidden Then
                        Return False
                    Else : Return True
                    End If
                Case LnkAR1Enum.XYZ     'originally did not check to see if link is hidden
                    Return True
                Case Else
                    Return True
            End Select
        End Function
        ''' <summary>
        ''' Second-end counterpart, with the same rule applied to Node2.
        ''' </summary>
        Public Function IsAR2Visible() As Boolean
            Select Case AppReg2
                Case LnkAR2Enum.Block
                    Return True
                Case LnkAR2Enum.Surface     'did not originally check if surface is hidden
                    Return True
                Case LnkAR2Enum.Node
                    If Node2.Hidden Then
                        Return False
                    Else : Return True
                    End If
                Case LnkAR2Enum.XYZ
                    Return True
                Case Else
                    Return True
            End Select
        End Function
        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Class
    ''' <summary>
    ''' A named point with thermal and electrical boundary settings. EMod.Nodes is a plain list
    ''' searched by name, and the links that end on a node are listed in its Links. create_networks
    ''' also makes unnamed scratch Nodes, which report themselves as dummies.
    ''' </summary>
    <Serializable()> Class Node
        Public Name As String
        ''' <summary>
        ''' Single-precision position. Link node ends copy these values into their own coordinates
        ''' when they are attached.
        ''' </summary>
        Public X As Single
        Public Y As Single
        Public Z As Single
        Private _Hidden As Boolean
        Public CrdFrm As CoordFrame
        Public CapacitanceSW As Boolean
        Public VolumeMaterialSW As Boolean
        Public Mass As Single
        Public SpecificHeat As Single
        Public Volume As Single
        Public Mat As MaterialE
        Public GroupList As New List(Of Group)
        Public PartPtr As PaRtE
        ''' <summary>
        ''' Links with this node as an end. In scratch nodes made by create_networks it holds the
        ''' temporary links instead.
        ''' </summary>
        Public Links As New List(Of Link)
        Public BCs As New List(Of BC)
        ''' <summary>
        ''' Other objects that refer to the node; delete_node deletes the convection regions among
        ''' them.
        ''' </summary>
        Public OtherObjects As New List(Of Object)
        Public Fixed_Temperature As Boolean
        ''' <summary>
        ''' Each VariableValue holds a constant in Value when its DataSW is 0, and functions and
        ''' tables otherwise.
        ''' </summary>
        Public Temperature As New VariableValue
        Public Heat As New VariableValue
        Public HeatDataSW As Byte
        Public blnSetElectrical As Boolean
        Public blnVoltage As Boolean
        Public Current As New VariableValue
        Public Voltage As New VariableValue
        ''' <summary>
        ''' An external node counts as connected in IsDisconnected even with nothing attached.
        ''' </summary>
        Public blnExternal As Boolean
        Public ndResult As NodeResult

        ''' <summary>
        ''' True only when no link, boundary condition or other object refers to the node and it is
        ''' not external.
        ''' </summary>
        Public Function IsDisconnected() As Boolean
            If Links.Count = 0 AndAlso BCs.Count = 0 AndAlso OtherObjects.Count = 0 AndAlso blnExternal = False Then
                Return True
            Else
                Return False
            End If
        End Function
        ''' <summary>
        ''' Builds a node from command strings, converting each with CType. The switches decide
        ''' which arguments are read. A fixed-temperature node skips heat and capacitance.
        ''' Capacitance uses Volume plus material when VolumeMaterialSW is set, and Mass plus
        ''' SpecificHeat otherwise. The electrical setting is either a voltage or a current. The
        ''' node is added to its part and EMod.Nodes, and nothing is drawn here.
        ''' </summary>
        Public Sub create_node(ByVal Name_ As String, ByVal X_ As String, ByVal Y_ As String, ByVal Z_ As String, ByVal Hidden_ As String, ByVal CrdFrmName_ As String, ByVal CapacitanceSW_ As String, ByVal VolumeMaterialSW_ As String, ByVal Mass_ As String, ByVal SpecificHeat_ As String, ByVal Volume_ As String, ByVal MatName_ As String, ByVal AsmName_ As String, ByVal PartName_ As String,
                               ByVal Fixed_Temperature_ As String, ByVal Temperature_ As String, ByVal Heat_ As String, ByVal TempDataSW_ As String, ByVal TempFunsTabsStr As String, ByVal HeatDataSW_ As String, ByVal HeatFunsTabsStr As String, ByVal blnElectrical_ As String, ByVal blnVoltage_ As String, ByVal Current_ As String, ByVal CurrentSW_ As String, ByVal CurrentFunsTabs As String, ByVal Voltage_ As String, ByVal VoltageSW_ As String, ByVal VoltageFunsTabs As String, ByVal blnExternal_ As String)
            ' The name and part checks run before any field is set.
            If User.ObjectExistsInList(Name_, EMod.Nodes) Then Throw New Exception("Node < " & Name_ & " > already exists")
            If User.errorCheckName Then User.checkValidName(Name_)
            Dim prt As PaRtE = User.getPartFromName(PartName_, AsmName_)
            If prt Is Nothing Then
                Throw New Exception("Invalid Parameter Value PartName, AsmName")
            End If
            Name = Name_
            Me.X = CType(X_, Single)
            Me.Y = CType(Y_, Single)
            Me.Z = CType(Z_, Single)
            _Hidden = CType(Hidden_, Boolean)
            CrdFrm = User.getObjectFromList(CrdFrmName_, EMod.CoordFrames)
            Me.CapacitanceSW = CType(CapacitanceSW_, Boolean)
            Me.VolumeMaterialSW = CType(VolumeMaterialSW_, Boolean)
            Fixed_Temperature = CType(Fixed_Temperature_, Boolean)
            ' Temperature is read whether or not the node is fixed.
            Temperature.DataSW = CType(TempDataSW_, Byte)
            If Temperature.DataSW = 0 Then
                Temperature.Value = CType(Temperature_, Single)
            Else
                User.setTablesAndFunctionsFromString(TempFunsTabsStr, Temperature.Functs, Temperature.Tables)
            End If
            If Me.Fixed_Temperature = False Then
                Heat.DataSW = CType(HeatDataSW_, Byte)
                If Heat.DataSW = 0 Then
                    Heat.Value = CType(Heat_, Single)
                Else
                    User.setTablesAndFunctionsFromString(HeatFunsTabsStr, Heat.Functs, Heat.Tables)
                End If
                If Me.CapacitanceSW = True Then
                    If Me.VolumeMaterialSW = True Then
                        Volume = CType(Volume_, Single)
                        Mat = User.getObjectFromList(MatName_, Materials)
                    Else
                        Mass = CType(Mass_, Single)
                        SpecificHeat = CType(SpecificHeat_, Single)
                    End If
                End If
            End If
            blnSetElectrical = CType(blnElectrical_, Boolean)
            If blnSetElectrical Then
                blnVoltage = CType(blnVoltage_, Boolean)
                If blnVoltage Then
                    Voltage.DataSW = CType(VoltageSW_, Byte)
                    If Voltage.DataSW = 0 Then
                        Voltage.Value = CType(Voltage_, Single)
                    Else
                        User.setTablesAndFunctionsFromString(VoltageFunsTabs, Voltage.Functs, Voltage.Tables)
                    End If
                Else
                    Current.DataSW = CType(CurrentSW_, Byte)
                    If Current.DataSW = 0 Then
                        Current.Value = CType(Current_, Single)
                    Else
                        User.setTablesAndFunctionsFromString(CurrentFunsTabs, Current.Functs, Current.Tables)
                    End If
                End If
            End If
            blnExternal = CType(blnExternal_, Boolean)
            prt.Nodes.Add(Me)
            PartPtr = prt
            EMod.Nodes.Add(Me)
            User.PrintCmd("node.create_node(" & Name_ & ", " & X_ & ", " & Y_ & ", " & Z_ & ", " & Hidden_ & ", " & CrdFrmName_ & ", " & CapacitanceSW_ & ", " & VolumeMaterialSW_ & ", " & Mass_ & ", " & SpecificHeat_ & ", " & Volume_ & ", " & MatName_ & ", " & AsmName_ & ", " & PartName_ & ", " & Fixed_Temperature_ & ", " & Temperature_ & ", " & Heat_ & ", " & TempDataSW_ & ", " & TempFunsTabsStr & ", " & HeatDataSW_ & ", " & HeatFunsTabsStr & ", " & blnElectrical_ & ", " & blnVoltage_ & ", " & Current_ & ", " & CurrentSW_ & ", " & CurrentFunsTabs & ", " & Voltage_ & ", " & VoltageSW_ & ", " & VoltageFunsTabs & ", " & blnExternal_ & ")", True)
            User.PrintComment("Node < " & Name_ & " > created successfully", False)
        End Sub
        ''' <summary>
        ''' Deletes a node together with what depends on it: its links, its boundary conditions and
        ''' any convection regions among its other objects. It then removes the node from groups,
        ''' sensors, its part and EMod.Nodes. incMultiFuncLevel and decMultiFuncLevel bracket the
        ''' nested delete calls, each of which prints its own command.
        ''' </summary>
        Public Sub delete_node(ByVal Name_ As String)
            User.incMultiFuncLevel()
            Dim nod As Node = User.getObjectFromList(Name_, EMod.Nodes)
            'gather lists of objects to be deleted
            Dim linksList As New List(Of Link), bcsList As New List(Of BC), othersList As New List(Of Object)
            ' Links are copied into linksList first because delete_link removes each link from
            ' nod.Links, which would disturb a loop over that list. The Contains test stops a link
            ' with both ends on this node from being deleted twice.
            For Each lnk As Link In nod.Links
                If linksList.Contains(lnk) = False Then linksList.Add(lnk)
            Next
            For lnkcnt As Integer = linksList.Count - 1 To 0 Step -1
                Dim lnk As Link = linksList(lnkcnt)
                lnk.delete_link(lnk.Name)
            Next
            nod.Links.Clear()
            ' BCs are copied into bcsList in the same way before each one is deleted.
            For Each bc As BC In nod.BCs
                If bcsList.Contains(bc) = False Then bcsList.Add(bc)
            Next
            For bccnt As Integer = bcsList.Count - 1 To 0 Step -1
                bcsList.Item(bccnt).Delete()
            Next
            nod.BCs.Clear()
            ' Only convection regions are deleted. Other objects are simply dropped when the list
            ' is cleared.
            For Each other As Object In nod.OtherObjects
                If othersList.Contains(other) = False Then othersList.Add(other)
            Next
            For othercnt As Integer = othersList.Count - 1 To 0 Step -1
                Dim obj As Object = othersList(othercnt)
                If TypeOf obj Is BCConvectionRegion.ConvectionRegion Then
                    Dim cnvreg As BCConvectionRegion.ConvectionRegion = obj
                    cnvreg.delete_convection_region(cnvreg.Name)
                End If
            Next
            nod.OtherObjects.Clear()
            ' Groups are found by scanning EMod.Groups, not through nod.GroupList.
            For Each grp As Group In EMod.Groups
                If grp.Nodes.Contains(nod) Then
                    grp.Nodes.Remove(nod)
                End If
            Next
            nod.GroupList.Clear()
            If EMod.SensorsNodes.Contains(nod) Then EMod.SensorsNodes.Remove(nod)
            nod.PartPtr.Nodes.Remove(nod)
            'get rid of the node from EMod
            EMod.Nodes.Remove(nod)
            User.decMultiFuncLevel()
            User.PrintCmd("node.delete_node(" & Name_ & ")", True)
            User.PrintComment("Node < " & Name_ & " > deleted successfully", False)
        End Sub
        ''' <summary>
        ''' Sets only the node's own fields, including blnExternal. Links attached to the node keep
        ''' the X1 to Z2 values they copied when they were attached.
        ''' </summary>
        Public Sub modify_node_location(ByVal Name_ As String, ByVal X_ As String, ByVal Y_ As String, ByVal Z_ As String, ByVal blnExternal_ As String)
            Dim nod As Node = User.getObjectFromList(Name_, EMod.Nodes)
            nod.X = CType(X_, Single)
            nod.Y = CType(Y_, Single)
            nod.Z = CType(Z_, Single)
            nod.blnExternal = CType(blnExternal_, Boolean)
            User.PrintCmd("node.modify_node_location(" & Name_ & ", " & X_ & ", " & Y_ & ", " & Z_ & ", " & blnExternal_ & ")", True)
            User.PrintComment("Node < " & Name_ & " > modified successfully", False)
        End Sub
        ''' <summary>
        ''' Follows the same switch rules as create_node. CapacitanceSW and VolumeMaterialSW are
        ''' updated only for a node that is not fixed, so fixing a node's temperature leaves its
        ''' earlier capacitance settings in place.
        ''' </summary>
        Public Sub modify_node_capacitance(ByVal Name_ As String, ByVal CapacitanceSW_ As String, ByVal VolumeMaterialSW_ As String, ByVal Mass_ As String, ByVal SpecificHeat_ As String, ByVal Volume_ As String, ByVal MatName_ As String,
             ByVal Fixed_Temperature_ As String, ByVal Temperature_ As String, ByVal Heat_ As String, ByVal TempDataSW_ As String, ByVal TempFunsTabsStr As String, ByVal HeatDataSW_ As String, ByVal HeatFunsTabsStr As String)
            Dim nod As Node = User.getObjectFromList(Name_, EMod.Nodes)
            nod.Fixed_Temperature = CType(Fixed_Temperature_, Boolean)
            nod.Temperature.DataSW = CType(TempDataSW_, Byte)
            If nod.Temperature.DataSW = 0 Then
                nod.Temperature.Value = CType(Temperature_, Single)
            Else
                User.setTablesAndFunctionsFromString(TempFunsTabsStr, nod.Temperature.Functs, nod.Temperature.Tables)
            End If
            If nod.Fixed_Temperature = False Then
                nod.CapacitanceSW = CType(CapacitanceSW_, Boolean)
                nod.Heat.DataSW = CType(HeatDataSW_, Byte)
                If nod.Heat.DataSW = 0 Then
                    nod.Heat.Value = CType(Heat_, Single)
                Else
                    User.setTablesAndFunctionsFromString(HeatFunsTabsStr, nod.Heat.Functs, nod.Heat.Tables)
                End If
                If nod.CapacitanceSW = True Then
                    nod.VolumeMaterialSW = CType(VolumeMaterialSW_, Boolean)
                    If nod.VolumeMaterialSW = True Then
                        nod.Volume = CType(Volume_, Single)
                        nod.Mat = User.getObjectFromList(MatName_, Materials)
                    Else
                        nod.Mass = CType(Mass_, Single)
                        nod.SpecificHeat = CType(SpecificHeat_, Single)
                    End If
                End If
            End If
            User.PrintCmd("node.modify_node_capacitance(" & Name_ & ", " & CapacitanceSW_ & ", " & VolumeMaterialSW_ & ", " & Mass_ & ", " & SpecificHeat_ & ", " & Volume_ & ", " & MatName_ & ", " & Fixed_Temperature_ & ", " & Temperature_ & ", " & Heat_ & ", " & TempDataSW_ & ", " & TempFunsTabsStr & ", " & HeatDataSW_ & ", " & HeatFunsTabsStr & ")", True)
            User.PrintComment("Node < " & Name_ & " > modified successfully", False)
        End Sub
        Public Sub modify_node_crdfrm(ByVal Name_ As String, ByVal CrdFrm_ As String)
            Dim node As Node = User.getObjectFromList(Name_, EMod.Nodes)
            ' Looks the frame up by name; the node's X, Y, Z are kept unchanged.
            node.CrdFrm = User.getObjectFromList(CrdFrm_, EMod.CoordFrames)
            User.PrintCmd("node.modify_node_crdfrm(" & Name_ & ", " & CrdFrm_ & ")", True)
            User.PrintComment("Node < " & Name_ & " > modified successfully", False)
        End Sub
        ''' <summary>
        ''' Turning electrical off leaves the stored voltage and current as they were. They are
        ''' written only while electrical is set.
        ''' </summary>
        Public Sub modify_node_elecbc(ByVal Name_ As String, ByVal blnElectrical_ As String, ByVal blnVoltage_ As String, ByVal VoltageSW_ As String, ByVal Voltage_ As String, ByVal VoltageFunsTabs As String, ByVal CurrentSW_ As String, ByVal Current_ As String, ByVal CurrentFunsTabs As String)
            Dim nod As Node = User.getObjectFromList(Name_, EMod.Nodes)
            nod.blnSetElectrical = CType(blnElectrical_, Boolean)
            If nod.blnSetElectrical Then
                nod.blnVoltage = CType(blnVoltage_, Boolean)
                If nod.blnVoltage Then
                    nod.Voltage.DataSW = CType(VoltageSW_, Byte)
                    If nod.Voltage.DataSW = 0 Then
                        nod.Voltage.Value = CType(Voltage_, Single)
                    Else
                        User.setTablesAndFunctionsFromString(VoltageFunsTabs, nod.Voltage.Functs, nod.Voltage.Tables)
                    End If
                Else
                    nod.Current.DataSW = CType(CurrentSW_, Byte)
                    If nod.Current.DataSW = 0 Then
                        nod.Current.Value = CType(Current_, Single)
                    Else
                        User.setTablesAndFunctionsFromString(CurrentFunsTabs, nod.Current.Functs, nod.Current.Tables)
                    End If
                End If
            End If
            User.PrintCmd("node.modify_node_elecbc(" & Name_ & ", " & blnElectrical_ & ", " & blnVoltage_ & ", " & VoltageSW_ & ", " & Voltage_ & ", " & VoltageFunsTabs & ", " & CurrentSW_ & ", " & Current_ & ", " & CurrentFunsTabs & ")", True)
            User.PrintComment("Node < " & Name_ & " > modified successfully", False)
        End Sub
        ''' <summary>
        ''' Node names are found with getObjectFromList. SetHidden also hides or redraws the links
        ''' attached to each node.
        ''' </summary>
        Public Sub modify_nodes_hidden(ByVal NameStr_ As String, ByVal Hidden_ As String)
            Dim splitNamesAr() As String = NameStr_.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
            For namIndex As Integer = 0 To splitNamesAr.Length - 1
                User.getObjectFromList(splitNamesAr(namIndex), EMod.Nodes).SetHidden(CType(Hidden_, Boolean))
            Next
            User.PrintCmd("node.modify_nodes_hidden(" & NameStr_ & ", " & Hidden_ & ")", True)
            User.PrintComment("Nodes < " & NameStr_ & " > hidden modified successfully", False)
        End Sub
        ''' <summary>
        ''' Nodes carry no include state: every node is written to the input file.
        ''' </summary>
        Public Sub modify_nodes_include(ByVal NameStr_ As String, ByVal Include_ As String)
            If Not CType(Include_, Boolean) Then User.PrintWarn("Nodes < " & NameStr_ & " > are always included.")
        End Sub
        ''' <summary>
        ''' Only Name changes: EMod.Nodes is a list and links hold the node object, so nothing needs
        ''' re-keying. The checks run only when the name actually differs.
        ''' </summary>
        Public Sub modify_node_name(ByVal Name_ As String, ByVal NewName_ As String)
            If Name_ <> NewName_ Then
                Dim nod As Node = User.getObjectFromList(Name_, EMod.Nodes)
                If NewName_ = "" Then Throw New Exception("Node name cannot be blank.")
                If User.ObjectExistsInList(NewName_, EMod.Nodes) Then Throw New Exception("Node name < " & NewName_ & " > already exists.")
                If User.errorCheckName Then User.checkValidName(NewName_)
                nod.Name = NewName_
            End If
            User.PrintCmd("node.modify_node_name(" & Name_ & ", " & NewName_ & ")", True)
            User.PrintComment("Node < " & Name_ & " > name changed to < " & NewName_ & " > successfully", False)
        End Sub
        ''' <summary>
        ''' Creates a missing part or assembly the same way as Link.modify_link_part, then moves the
        ''' node from its old part's Nodes list to the new part's.
        ''' </summary>
        Public Sub modify_node_part(ByVal name As String, ByVal prtName As String, ByVal asmName As String)
            Dim prt As PaRtE = User.getPartFromName(prtName, asmName)
            If prt Is Nothing Then
                'see if the assembly exists
                If User.ObjectExistsInList(asmName, EMod.Assemblies) Then
                    'create new part
                    Dim newPart As New PaRtE
                    newPart.create_part(prtName, asmName, "")
                    prt = newPart
                Else
                    'create new assembly with part named prtName
                    Dim newPart As PaRtE, newAsm As New Assembly
                    newAsm.create_assembly_and_part(asmName, "")
                    If Not prtName = "Default" Then
                        'create new part named prtName
                        newPart = New PaRtE
                        newPart.create_part(prtName, asmName, "")
                    Else
                        'set part to default part since assembly was just created with it
                        newPart = User.getPartFromName("Default", asmName)
                    End If
                    prt = newPart
                End If
            End If
            Dim nod As Node = User.getObjectFromList(name, EMod.Nodes)
            'remove previous part and add node to new part
            nod.PartPtr.Nodes.Remove(nod)
            nod.PartPtr = prt
            prt.Nodes.Add(nod)
            User.PrintCmd("node.modify_node_part(" & name & ", " & prtName & ", " & asmName & ")", True)
            User.PrintComment("Node < " & name & " > modified successfully.", False)
        End Sub
        Public Function Hidden() As Boolean
            Return _Hidden
        End Function

        ''' <summary>
        ''' Hiding a node hides every attached link's 3D object. Showing it draws each attached link
        ''' whose two ends are then visible. No 3D object for the node itself is touched here.
        ''' </summary>
        Public Sub SetHidden(ByVal hidden As Boolean)
            If _Hidden <> hidden Then
                _Hidden = hidden
                If hidden Then
                    For Each link As Link In Links
                        frmDraw3D.OGLControl.HideLinkObject(link.Name)
                    Next
                Else
                    For Each link As Link In Links
                        If link.IsAR1Visible AndAlso link.IsAR2Visible Then
                            frmDraw3D.OGLControl.DrawLinkObject(link.Name)
                        End If
                    Next
                End If
            End If
        End Sub
        ''' <summary>
        ''' Creates a plain node at the given point in the frame named Global and the Default part
        ''' of assembly Model. The node is visible, not fixed, has no heat, capacitance or
        ''' electrical setting, is not external, and its temperature is the constant
        ''' EMod.ModelVars.Temp. The Double coordinates convert implicitly to the string parameters.
        ''' </summary>
        Public Sub CreateBridgeNode(ByVal Name_ As String, ByVal X_ As Double, ByVal Y_ As Double, ByVal Z_ As Double)
            Me.create_node(Name_, X_, Y_, Z_, False, "Global", "0", "0", "0", "0", "0", "", "Model", "Default",
                          False, EMod.ModelVars.Temp, "0", "0", "", "0", "", False, False, "0", "0", "", "0", "0", "", False)
        End Sub
        ''' <summary>
        ''' The scratch nodes that create_networks builds for surface and XYZ ends are never named,
        ''' so they report True.
        ''' </summary>
        Public ReadOnly Property isDummy As Boolean    'Specifies it is a dummy nodeObj (used to find locations only)
            Get
                If Name = "" Then Return True Else Return False
            End Get
        End Property

        ''' <summary>
        ''' Runs create_node again with every setting turned back into a string. The name is Name
        ''' plus "_" and the next free index from getNextNameIndex. Without newPrtName the copy
        ''' joins this node's own part and assembly.
        ''' </summary>
        Public Sub Copy(ByVal X1_ As Single, ByVal Y1_ As Single, ByVal Z1_ As Single, Optional ByVal newPrtName As String = "", Optional ByVal newAsmName As String = "")
            Dim nodCopy As New Node
            Dim prtName As String = "", asmName As String = ""
            If Not newPrtName = "" Then
                prtName = newPrtName : asmName = newAsmName
            Else
                prtName = PartPtr.Name : asmName = PartPtr.AssemblyPtr.Name
            End If
            Dim matName As String = ""
            If Mat IsNot Nothing Then
                matName = Mat.Name
            End If
            nodCopy.create_node(Name & "_" & User.getNextNameIndex(Name & "_", EMod.Nodes), X1_, Y1_, Z1_, Hidden, CrdFrm.Name, CapacitanceSW, VolumeMaterialSW, Mass, SpecificHeat, Volume, matName, asmName, prtName, Fixed_Temperature, Temperature.Value, Heat.Value, Temperature.DataSW, User.getFunTabStr(Temperature.Functs, Temperature.Tables), Heat.DataSW, User.getFunTabStr(Heat.Functs, Heat.Tables), blnSetElectrical, blnVoltage, Current.Value, Current.DataSW, User.getFunTabStr(Current.Functs, Current.Tables), Voltage.Value, Voltage.DataSW, User.getFunTabStr(Voltage.Functs, Voltage.Tables), blnExternal)
        End Sub

        ''' <summary>
        ''' Same scheme as Link.Move but without the XYZ condition. With copies 0 the node moves;
        ''' otherwise copy n sits n offsets from the original.
        ''' </summary>
        Public Sub Move(ByVal crdfrm As CoordFrame, ByVal copies As Integer, ByVal dX As Single, ByVal dY As Single, ByVal dZ As Single, Optional ByVal newPrtName As String = "", Optional ByVal newAsmName As String = "")
            Dim blk As New Block
            blk.getMoveValuesFromCoordFrame(dX, dY, dZ, crdfrm)
            If copies = 0 Then
                X += dX : Y += dY : Z += dZ
            Else
                Dim x_ As Single = X, y_ As Single = Y, z_ As Single = Z
                For Ind As Integer = 1 To copies
                    Copy(x_ + (Ind * dX), y_ + (Ind * dY), z_ + (Ind * dZ), newPrtName, newAsmName)
                Next

            End If
        End Sub
        ''' <summary>
        ''' The origin and axis are converted as in Link.Rotate. Each copy is rotated from the
        ''' original by Rotangle times its number.
        ''' </summary>
        Public Sub Rotate(ByVal crdfrm As CoordFrame, ByVal copies As Integer, ByVal idirect As Byte, ByVal origX As Single, ByVal origY As Single, ByVal origZ As Single, ByVal Rotangle As Integer, Optional ByVal newPrtName As String = "", Optional ByVal newAsmName As String = "")
            Dim blk As New Block
            idirect = User.getGlobalRotationOrMirrorDirection(idirect, crdfrm)
            blk.getGlobalValuesFromSolidCoordsAndCrdFrm(origX, origY, origZ, crdfrm, origX, origY, origZ)
            Dim x_ As Single = X, y_ As Single = Y, z_ As Single = Z
            If copies = 0 Then
                User.Rotate_Point(idirect, x_, y_, z_, origX, origY, origZ, Rotangle)
                X = x_ : Y = y_ : Z = z_
            Else
                Dim x1_ As Single, y1_ As Single, z1_ As Single
                For Ind As Integer = 1 To copies
                    x1_ = x_ : y1_ = y_ : z1_ = z_
                    User.Rotate_Point(idirect, x1_, y1_, z1_, origX, origY, origZ, Rotangle * Ind)
                    Copy(x1_, y1_, z1_, newPrtName, newAsmName)
                Next
            End If
        End Sub

        ''' <summary>
        ''' As in Link.Mirror, only the converted coordinate along the chosen axis is kept. In copy
        ''' mode x_, y_ and z_ carry over, so each copy mirrors the previous one.
        ''' </summary>
        Public Sub Mirror(ByVal crdfrm As CoordFrame, ByVal copies As Integer, ByVal idirect As Byte, ByVal mirV As Single, Optional ByVal newPrtName As String = "", Optional ByVal newAsmName As String = "")
            idirect = User.getGlobalRotationOrMirrorDirection(idirect, crdfrm)
            Dim xdummy As Double, ydummy As Double, zdummy As Double
            If idirect = 1 Then
                GlbBlk.Block.getGlobalValuesFromSolidCoordsAndCrdFrm(mirV, mirV, mirV, crdfrm, mirV, ydummy, zdummy)
            ElseIf idirect = 2 Then
                GlbBlk.Block.getGlobalValuesFromSolidCoordsAndCrdFrm(mirV, mirV, mirV, crdfrm, xdummy, mirV, zdummy)
            Else
                GlbBlk.Block.getGlobalValuesFromSolidCoordsAndCrdFrm(mirV, mirV, mirV, crdfrm, xdummy, ydummy, mirV)
            End If
            Dim x_ As Single = X, y_ As Single = Y, z_ As Single = Z
            If copies = 0 Then
                User.Mirror_Point(idirect, x_, y_, z_, mirV)
                X = x_ : Y = y_ : Z = z_
            Else
                For Ind As Integer = 1 To copies
                    User.Mirror_Point(idirect, x_, y_, z_, mirV)
                    Copy(x_, y_, z_, newPrtName, newAsmName)
                Next
            End If
        End Sub

        ''' <summary>
        ''' Scales the node's solid values in crdfrm and converts them back. Copy n uses n times the
        ''' factor, as in Link.Scale.
        ''' </summary>
        Public Sub Scale(ByVal crdfrm As CoordFrame, ByVal copies As Integer, ByVal XYZFactor As Single, Optional ByVal newPrtName As String = "", Optional ByVal newAsmName As String = "")
            Dim x_ As Single, y_ As Single, z_ As Single
            GlbBlk.Block.getSolidValuesFromBlockValuesAndCoordFrame(X, Y, Z, crdfrm, x_, y_, z_)
            If copies = 0 Then
                x_ = x_ * XYZFactor : y_ = y_ * XYZFactor : z_ = z_ * XYZFactor
                GlbBlk.Block.getGlobalValuesFromSolidCoordsAndCrdFrm(x_, y_, z_, crdfrm, x_, y_, z_)
                X = x_ : Y = y_ : Z = z_
            Else
                Dim temp_x As Single, temp_y As Single, temp_z As Single
                For Ind As Integer = 1 To copies
                    temp_x = (x_ * (Ind * XYZFactor))
                    temp_y = (y_ * (Ind * XYZFactor))
                    temp_z = (z_ * (Ind * XYZFactor))
                    GlbBlk.Block.getGlobalValuesFromSolidCoordsAndCrdFrm(temp_x, temp_y, temp_z, crdfrm, temp_x, temp_y, temp_z)
                    Copy(temp_x, temp_y, temp_z, newPrtName, newAsmName)
                Next
            End If
        End Sub
        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Class
    ''' <summary>
    ''' A connected group of scratch nodes and links. One instance runs create_networks as the
    ''' builder: it gathers every end node and temporary link in its own Nodes and Links. checkNode
    ''' then spreads them into new Network instances held in the module's Networks list. The
    ''' builder's lists are not cleared here, so a fresh instance gives the graph of one run.
    ''' </summary>
    <Serializable()> Class Network
        Public Nodes As New List(Of Node)
        Public Links As New List(Of Link)
        ''' <summary>
        ''' Visited flags indexed like the builder's Nodes list, sized just before the search.
        ''' </summary>
        Public NodesChecked() As Boolean
        ''' <summary>
        ''' Builds the thermal graph from included links. Type-0 links always count; others count
        ''' only when IncludeResistLinks_ is True, and non-thermal links are skipped. CalcMatGrid
        ''' runs first, and the global Networks and FixedNodes are cleared. Any exception is
        ''' reported through PrintErr and thrown again.
        ''' </summary>
        Public Sub create_networks(Optional ByVal IncludeResistLinks_ As Boolean = False)
            Try
                CalcMatGrid(False)
                Networks.Clear()
                FixedNodes.Clear()
                For Each lnk As Link In EMod.Links.Values
                    If lnk.Include = True Then
                        If IncludeResistLinks_ OrElse lnk.DataConnTypeSW = 0 Then
                            'get nodes for given link
                            If lnk.Thermal Then
                                Dim nod1ary As New List(Of Node), nod2ary As New List(Of Node)
                                ' A Surface end becomes one unnamed node per surface whose solid
                                ' is included, placed by getSurfacePointLocation; surfaces of
                                ' excluded solids add nothing. Kinds such as SurfaceCenters or
                                ' blocks add no nodes, so such a link yields no temporary links.
                                If lnk.AppReg1 = LnkAR1Enum.Surface Then
                                    For Each surf As Surface In lnk.Surfaces1
                                        If surf.Block.Solid.Include = True Then
                                            'place node at centroid of surface
                                            Dim surfNode As New Node
                                            surf.getSurfacePointLocation(surf, surfNode.X, surfNode.Y, surfNode.Z)

                                            Nodes.Add(surfNode)
                                            nod1ary.Add(surfNode)
                                        End If
                                    Next
                                ElseIf lnk.AppReg1 = LnkAR1Enum.XYZ Then
                                    ' An XYZ end becomes an unnamed node at the link's global
                                    ' point.
                                    Dim xyzNode As New Node
                                    xyzNode.X = lnk.GetGlbX1() : xyzNode.Y = lnk.GetGlbY1() : xyzNode.Z = lnk.GetGlbZ1()
                                    Nodes.Add(xyzNode)
                                    nod1ary.Add(xyzNode)
                                ElseIf lnk.AppReg1 = LnkAR1Enum.Node Then
                                    ' A Node end reuses the builder node with the same name, so
                                    ' links that share a model node meet at one graph node. The
                                    ' first time a name is seen, a copy with the node's position,
                                    ' material and volume is made.
                                    Dim Node1 As Node = Nothing
                                    For Each node As Node In Nodes
                                        If node.Name = lnk.Node1.Name Then
                                            Node1 = node : Exit For
                                        End If
                                    Next
                                    If Node1 Is Nothing Then

                                        Node1 = New Node : Node1.Name = lnk.Node1.Name : Node1.X = lnk.Node1.X
                                        Node1.Y = lnk.Node1.Y : Node1.Z = lnk.Node1.Z : Node1.Mat = lnk.Node1.Mat
                                        Node1.Volume = lnk.Node1.Volume   'may need to input area if links gets region 2 of surfaces
                                        Nodes.Add(Node1)
                                    End If
                                    nod1ary.Add(Node1)
                                End If
                                If lnk.AppReg2 = LnkAR2Enum.Surface Then
                                    For Each surf As Surface In lnk.Surfaces2
                                        If surf.Block.Solid.Include = True Then
                                            'place node at centroid of surface
                                            Dim surfNode As New Node

                                            surf.getSurfacePointLocation(surf, surfNode.X, surfNode.Y, surfNode.Z)

                                            Nodes.Add(surfNode)
                                            nod2ary.Add(surfNode)
                                        End If
                                    Next
                                ElseIf lnk.AppReg2 = LnkAR2Enum.XYZ Then
                                    Dim xyzNode As New Node
                                    xyzNode.X = lnk.GetGlbX2() : xyzNode.Y = lnk.GetGlbY2() : xyzNode.Z = lnk.GetGlbZ2()
                                    Nodes.Add(xyzNode)
                                    nod2ary.Add(xyzNode)
                                ElseIf lnk.AppReg2 = LnkAR2Enum.Node Then
                                    Dim Node2 As Node = Nothing
                                    For Each node As Node In Nodes
                                        If node.Name = lnk.Node2.Name Then
                                            Node2 = node : Exit For
                                        End If
                                    Next
                                    If Node2 Is Nothing Then
                                        Node2 = New Node : Node2.Name = lnk.Node2.Name : Node2.X = lnk.Node2.X
                                        Node2.Y = lnk.Node2.Y : Node2.Z = lnk.Node2.Z : Node2.Mat = lnk.Node2.Mat
                                        Node2.Volume = lnk.Node2.Volume   'may need to input area if links gets region 2 of surfaces
                                        Nodes.Add(Node2)
                                    End If
                                    nod2ary.Add(Node2)
                                End If
                                ' Every end-1 node is joined to every end-2 node, so 3 surfaces
                                ' against 2 surfaces give 6 temporary links, all named after the
                                ' model link. A new Link leaves AppReg1 and AppReg2 at 0, which is
                                ' Node, so checkNode follows these links. Both scratch nodes list
                                ' the link, so the search can step from either side.
                                For Each nod1 As Node In nod1ary
                                    For Each nod2 As Node In nod2ary
                                        Dim temp_link As New Link
                                        nod1.Links.Add(temp_link) : nod2.Links.Add(temp_link)
                                        temp_link.Name = lnk.Name : temp_link.Node1 = nod1
                                        temp_link.Node2 = nod2 : temp_link.Mat = lnk.Mat
                                        temp_link.Cross_Sect_Area = lnk.Cross_Sect_Area
                                        Links.Add(temp_link)
                                    Next
                                Next
                            End If
                        End If
                    End If
                Next
                ' The flags all start False. Each node not yet reached starts a search, so every
                ' connected group is found once.
                If Nodes.Count > 0 Then
                    ReDim NodesChecked(0 To Nodes.Count - 1)
                    For Each nod As Node In Nodes
                        checkNode(nod)
                    Next
                End If

            Catch ex As Exception
                User.PrintErr(ex, False, "")
                Throw ex
            End Try
        End Sub
        ''' <summary>
        ''' Registers this instance in the global Networks list, where checkNode finds it through
        ''' its links.
        ''' </summary>
        Public Sub create_network()
            Networks.Add(Me)
        End Sub
        ''' <summary>
        ''' Depth-first search from nod. For a node with links, the network holding any of those
        ''' links is reused, the last match if several; otherwise a new one is made. Each
        ''' node-to-node link is added before recursing into its other end, so the neighbour finds
        ''' the same network. A node with no links joins none. Example: with A–B and B–C, checking A
        ''' creates N1 holding A and AB, then reaches B and C.
        ''' </summary>
        Private Sub checkNode(ByVal nod As Node)
            ' IndexOf finds the node by reference, so the flag array must stay aligned with Nodes.
            If NodesChecked(Nodes.IndexOf(nod)) = False Then       'nodes needed to be checked
                NodesChecked(Nodes.IndexOf(nod)) = True
                If nod.Links.Count <> 0 Then    'there exists links in network
                    Dim ntw As Network = Nothing
                    For Each link As Link In nod.Links
                        For Each netwk As Network In Networks
                            If netwk.Links.Contains(link) Then
                                ntw = netwk
                            End If
                        Next
                    Next
                    If ntw Is Nothing Then
                        'create new network
                        ntw = New Network : ntw.create_network()
                    End If
                    ntw.Nodes.Add(nod)
                    For Each lnk As Link In nod.Links
                        If lnk.AppReg1 = LnkAR1Enum.Node And lnk.AppReg2 = LnkAR2Enum.Node Then
                            If Not ntw.Links.Contains(lnk) Then ntw.Links.Add(lnk)
                            ' The recursion goes to whichever end is not nod. A link from a node
                            ' to itself adds no step.
                            If Not lnk.Node1 Is nod Then
                                checkNode(lnk.Node1)
                            ElseIf Not lnk.Node2 Is nod Then
                                checkNode(lnk.Node2)
                            End If
                        End If
                    Next
                End If
            End If
        End Sub
    End Class
End Module
