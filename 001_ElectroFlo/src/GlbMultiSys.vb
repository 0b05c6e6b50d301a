' Builds a mesh of four-sided faces around a model's shadow regions and writes it, along with rows
' of conductivity and half cell length, to fixed-column text files. ExportModelToMuses drives the
' mesh: it takes regions from the solid grid, turns their bounds and the planes where two solid
' materials meet into ShadowKeys, and refines the key lists in CreateMuSESMesh. Create_Nodes_Elts
' then places a node at every key crossing and one Element for each region face that no other
' region shares, and cuts each Element into EFloMeshElt pieces along the model's own mesh.
' Export_MuSES_File and Create_MuSES_Interface_File_withoutSubBry2 read projE.MSData, so they must
' run after that build, and both number elements by their position in lstElts. SubBry2 scans the
' pid grid line by line to fill the module-level SubBry arrays, which Create_MuSES_Interface_File
' and Create_Interface_Info_Lines turn into rows, and it swaps the global model while doing so.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports System.IO
Imports ElectroFlo.Utilities
''' <summary>
''' The module-level fields below are shared by every caller: SubBry2 overwrites the SubBry arrays
''' and Create_Interface_Info_Lines replaces the intFace lists, so two exports cannot be
''' interleaved.
''' </summary>
Module GlbMultiSys
    '---------------------------------------------------------------------------------------------------
    Public Structure Extent
        ''' <summary>
        ''' Six side flags. Create_Interface_Info_Lines sets a flag when pMdl reaches past cMdl on
        ''' that side by more than EMod.Tolerance. SubBry2 reads only the three Pos members.
        ''' </summary>
        Dim PosX As Boolean
        Dim NegX As Boolean
        Dim PosY As Boolean
        Dim NegY As Boolean
        Dim PosZ As Boolean
        Dim NegZ As Boolean

    End Structure

    ''' <summary>
    ''' Holds the shadow mesh: the key planes on each axis, the regions, the nodes at key crossings
    ''' and the face elements, all linked by object references.
    ''' </summary>
    Public Class MultiSysData
        ''' <summary>
        ''' Keyed by the plane's coordinate, so enumeration runs in ascending order, and
        ''' create_Elts_For_Region relies on that order to collect the keys between two region
        ''' bounds. Lookups need exact Double equality.
        ''' </summary>
        Public ShadowKeysX As SortedDictionary(Of Double, ShadowKey)
        Public ShadowKeysY As SortedDictionary(Of Double, ShadowKey)
        Public ShadowKeysZ As SortedDictionary(Of Double, ShadowKey)
        ''' <summary>
        ''' Boxes from getShadowBlocksFromModel. Each gets six faces in Create_Nodes_Elts, and all
        ''' six bounds of every box must be present as keys in the three dictionaries.
        ''' </summary>
        Public MuSESRegions As List(Of Region)
        ''' <summary>
        ''' Faces kept for export. Export numbering is a face's 1-based position in this list, so
        ''' its order when written matters.
        ''' </summary>
        Public lstElts As List(Of Element)
        ''' <summary>
        ''' After Create_Nodes_Elts this holds only nodes that at least one element uses, and export
        ''' numbers nodes by their position here.
        ''' </summary>
        Public lstEltNodes As List(Of EltNode)
        ''' <summary>
        ''' Nested x, then y, then z lookup of nodes by key value, filled by Add_EltNode. A
        ''' coordinate with no key makes Get_EltNode throw KeyNotFoundException.
        ''' </summary>
        Public dicsNodes As Dictionary(Of Double, Dictionary(Of Double, Dictionary(Of Double, EltNode)))

        ''' <summary>
        ''' All collections start empty. ExportModelToMuses fills the keys and regions, and
        ''' Create_Nodes_Elts fills the nodes and elements.
        ''' </summary>
        Public Sub New()
            ShadowKeysX = New SortedDictionary(Of Double, ShadowKey)
            ShadowKeysY = New SortedDictionary(Of Double, ShadowKey)
            ShadowKeysZ = New SortedDictionary(Of Double, ShadowKey)
            MuSESRegions = New List(Of Region)
            lstElts = New List(Of Element)
            lstEltNodes = New List(Of EltNode)
            dicsNodes = New Dictionary(Of Double, Dictionary(Of Double, Dictionary(Of Double, EltNode)))
        End Sub

        ''' <summary>
        ''' A key plane on one axis. lstNodes gathers every EltNode built on the plane, and the
        ''' EltNode constructor fills it, not this class.
        ''' </summary>
        Public Class ShadowKey
            Inherits UserKey
            Public lstNodes As List(Of EltNode)

            Public Sub New()
                MyBase.New()
                lstNodes = New List(Of EltNode)
            End Sub

        End Class

        ''' <summary>
        ''' Creates the inner dictionaries on demand. If a node already sits at (x, y, z), the new
        ''' one is ignored without error and the first one stays.
        ''' </summary>
        Public Sub Add_EltNode(ByVal x As Double, ByVal y As Double, ByVal z As Double, ByVal nod As EltNode)
            Dim dx As Dictionary(Of Double, Dictionary(Of Double, EltNode))
            If dicsNodes.ContainsKey(x) Then
                dx = dicsNodes(x)
            Else
                dx = New Dictionary(Of Double, Dictionary(Of Double, EltNode))
                dicsNodes.Add(x, dx)
            End If

            Dim dy As Dictionary(Of Double, EltNode)
            If dx.ContainsKey(y) Then
                dy = dx(y)
            Else
                dy = New Dictionary(Of Double, EltNode)
                dx.Add(y, dy)
            End If

            If Not dy.ContainsKey(z) Then
                dy.Add(z, nod)
            End If
            End Sub

        ''' <summary>
        ''' Indexes all three levels by exact value, so callers must pass values taken from
        ''' ShadowKey.ValNK, not recomputed ones, or KeyNotFoundException is raised.
        ''' </summary>
        Public Function Get_EltNode(ByVal x As Double, ByVal y As Double, ByVal z As Double) As EltNode
            Return dicsNodes(x)(y)(z)
        End Function

        Public Function get_Node(ByVal x As Double, ByVal y As Double, ByVal z As Double) As EltNode
            Return Get_EltNode(x, y, z)
        End Function

        ''' <summary>
        ''' Looks the node up by the keys' ValNK values, so other ShadowKey objects with equal
        ''' values find the same node.
        ''' </summary>
        Public Function get_Node(ByVal skyX As ShadowKey, ByVal skyY As ShadowKey, ByVal skyZ As ShadowKey) As EltNode
            Return Get_EltNode(skyX.ValNK, skyY.ValNK, skyZ.ValNK)
        End Function

        ''' <summary>
        ''' A mesh corner at one X, Y and Z key crossing. lstElts lists every Element that uses it
        ''' as any of its four nodes, and Create_Elts_Of_Lists searches that list to detect a face
        ''' built twice.
        ''' </summary>
        Public Class EltNode
            ''' <summary>
            ''' The ValNK values of these three keys are the node's coordinates, read by
            ''' set_elt_material, set_elt_eflomeshelts and Export_MuSES_File.
            ''' </summary>
            Public skeyX As ShadowKey
            Public skeyY As ShadowKey
            Public skeyZ As ShadowKey
            Public lstElts As List(Of Element)

            ''' <summary>
            ''' Create_Nodes_Elts calls this once for each key triple. All three keys are
            ''' dereferenced, so none may be Nothing.
            ''' </summary>
            Public Sub New(ByVal kyX As ShadowKey, ByVal kyY As ShadowKey, ByVal kyZ As ShadowKey)
                lstElts = New List(Of Element)
                Me.skeyX = kyX
                Me.skeyY = kyY
                Me.skeyZ = kyZ
                'ADD THE NODE TO THE NODELIST IN THOSE 3 KEY PLANES
                kyX.lstNodes.Add(Me)
                kyY.lstNodes.Add(Me)
                kyZ.lstNodes.Add(Me)
            End Sub

            ''' <summary>
            ''' Leaves the three keys as Nothing and registers on no plane. Code that reads skeyX
            ''' from such a node, such as set_elt_material, needs the keys set first.
            ''' </summary>
            Public Sub New()
                lstElts = New List(Of Element)
            End Sub

        End Class

        ''' <summary>
        ''' Builds the elements of one face of reg. The two axes in the face's plane give the keys
        ''' from the region's lower bound to its upper bound, inclusive. The normal axis gives one
        ''' key: the lower bound for a negative face, the upper for a positive one. Example: an Xpos
        ''' face of a region from X 0 to 2, with Y keys 0, 1, 3 and Z keys 0, 2 in its range, lies
        ''' on X = 2 and makes two quads. Bounds are read through GlbProjectE.projE.MSData but keys
        ''' come from this instance, so both must be the same object.
        ''' </summary>
        Public Sub create_Elts_For_Region(ByVal direction As PlnDirEnum, ByVal reg As Region)
            Try

                Select Case direction
                    Case PlnDirEnum.Xneg, PlnDirEnum.Xpos
                        'Define Surfaces for Collecting Keys in Z and Y direction
                        Dim kySurfY1 As ShadowKey = GlbProjectE.projE.MSData.ShadowKeysY(reg.Y1)
                        Dim kySurfY2 As ShadowKey = GlbProjectE.projE.MSData.ShadowKeysY(reg.Y2)
                        Dim kySurfZ1 As ShadowKey = GlbProjectE.projE.MSData.ShadowKeysZ(reg.Z1)
                        Dim kySurfZ2 As ShadowKey = GlbProjectE.projE.MSData.ShadowKeysZ(reg.Z2)

                        'Mark the Keys that will be used to create the elements
                        Dim kaY As SortedDictionary(Of Double, ShadowKey).Enumerator = ShadowKeysY.GetEnumerator
                        Dim kaZ As SortedDictionary(Of Double, ShadowKey).Enumerator = ShadowKeysZ.GetEnumerator


                        Dim lstKeysY As New List(Of ShadowKey)
                        Dim lstKeysZ As New List(Of ShadowKey)

                        ' Skips the keys below the start key. On a match, the inner Do adds keys
                        ' up to the end key, and Exit While leaves the outer loop from inside the
                        ' Do. If the end key never appears, every key from the start key to the
                        ' last one is taken.
                        While kaY.MoveNext
                            If kySurfY1 Is kaY.Current.Value Then
                                Do
                                    Dim kyB As ShadowKey = kaY.Current.Value
                                    lstKeysY.Add(kyB)
                                    If kySurfY2 Is kyB Then Exit While
                                    'Move to the next Y Key
                                Loop While kaY.MoveNext
                            End If

                        End While

                        While kaZ.MoveNext
                            If kySurfZ1 Is kaZ.Current.Value Then

                                Do


                                    Dim kyB As ShadowKey = kaZ.Current.Value
                                    lstKeysZ.Add(kyB)
                                    If kySurfZ2 Is kyB Then Exit While
                                    'Move to the next Z Key
                                Loop While kaZ.MoveNext

                            End If

                        End While

                        ' A negative face lies on the region's lower X plane and a positive face
                        ' on its upper one.
                        Dim kyX As ShadowKey
                        If direction = PlnDirEnum.Xneg Then
                            kyX = GlbProjectE.projE.MSData.ShadowKeysX(reg.X1)
                        Else
                            kyX = GlbProjectE.projE.MSData.ShadowKeysX(reg.X2)
                        End If
                        ' If either list has fewer than two keys, the nested loops in
                        ' Create_Elts_Of_Lists run zero times and no element is made.
                        Create_Elts_Of_Lists(lstKeysY, lstKeysZ, kyX, direction)

                    ' Same collection as for X, with X and Z as the in-plane axes and Y as the
                    ' normal.
                    Case PlnDirEnum.Yneg, PlnDirEnum.Ypos

                        'Define Surfaces for Collecting Keys in X and Z direction
                        Dim kySurfX1 As ShadowKey = GlbProjectE.projE.MSData.ShadowKeysX(reg.X1)
                        Dim kySurfX2 As ShadowKey = GlbProjectE.projE.MSData.ShadowKeysX(reg.X2)
                        Dim kySurfZ1 As ShadowKey = GlbProjectE.projE.MSData.ShadowKeysZ(reg.Z1)
                        Dim kySurfZ2 As ShadowKey = GlbProjectE.projE.MSData.ShadowKeysZ(reg.Z2)

                        'Mark the Keys that will be used to create the elements
                        Dim kaX As SortedDictionary(Of Double, ShadowKey).Enumerator = ShadowKeysX.GetEnumerator
                        Dim kaZ As SortedDictionary(Of Double, ShadowKey).Enumerator = ShadowKeysZ.GetEnumerator


                        Dim lstKeysX As New List(Of ShadowKey)
                        Dim lstKeysZ As New List(Of ShadowKey)

                        While kaX.MoveNext
                            If kySurfX1 Is kaX.Current.Value Then
                                Do
                                    Dim kyB As ShadowKey = kaX.Current.Value
                                    lstKeysX.Add(kyB)
                                    If kySurfX2 Is kyB Then Exit While
                                    'Move to the next X Key
                                Loop While kaX.MoveNext
                            End If

                        End While

                        While kaZ.MoveNext

                            If kySurfZ1 Is kaZ.Current.Value Then

                                Do
                                    Dim kyB As ShadowKey = kaZ.Current.Value
                                    lstKeysZ.Add(kyB)
                                    If kySurfZ2 Is kyB Then Exit While
                                    'Move to the next Z Key
                                Loop While kaZ.MoveNext

                            End If

                        End While

                        ' Yneg uses Y1 and Ypos uses Y2, as X does above.
                        Dim kyY As ShadowKey
                        If direction = PlnDirEnum.Yneg Then
                            kyY = GlbProjectE.projE.MSData.ShadowKeysY(reg.Y1)
                        Else
                            kyY = GlbProjectE.projE.MSData.ShadowKeysY(reg.Y2)
                        End If

                        Create_Elts_Of_Lists(lstKeysX, lstKeysZ, kyY, direction)

                    ' Same collection again, with X and Y in the plane and Z as the normal.
                    Case PlnDirEnum.Zneg, PlnDirEnum.Zpos
                        'Define Surfaces for Collecting Keys in X and Y direction
                        Dim kySurfX1 As ShadowKey = GlbProjectE.projE.MSData.ShadowKeysX(reg.X1)
                        Dim kySurfX2 As ShadowKey = GlbProjectE.projE.MSData.ShadowKeysX(reg.X2)
                        Dim kySurfY1 As ShadowKey = GlbProjectE.projE.MSData.ShadowKeysY(reg.Y1)
                        Dim kySurfY2 As ShadowKey = GlbProjectE.projE.MSData.ShadowKeysY(reg.Y2)

                        'Mark the Keys that will be used to create the elements
                        Dim kaX As SortedDictionary(Of Double, ShadowKey).Enumerator = ShadowKeysX.GetEnumerator
                        Dim kaY As SortedDictionary(Of Double, ShadowKey).Enumerator = ShadowKeysY.GetEnumerator


                        Dim lstKeysX As New List(Of ShadowKey)
                        Dim lstKeysY As New List(Of ShadowKey)

                        While kaX.MoveNext
                            If kySurfX1 Is kaX.Current.Value Then
                                Do
                                    Dim kyB As ShadowKey = kaX.Current.Value
                                    lstKeysX.Add(kyB)
                                    If kySurfX2 Is kyB Then Exit While
                                    'Move to the next X Key
                                Loop While kaX.MoveNext
                            End If

                        End While

                        While kaY.MoveNext
                            If kySurfY1 Is kaY.Current.Value Then

                                Do
                                    Dim kyB As ShadowKey = kaY.Current.Value
                                    lstKeysY.Add(kyB)
                                    If kySurfY2 Is kyB Then Exit While
                                    'Move to the next Y Key
                                Loop While kaY.MoveNext

                            End If

                        End While

                        Dim kyZ As ShadowKey
                        If direction = PlnDirEnum.Zneg Then
                            kyZ = GlbProjectE.projE.MSData.ShadowKeysZ(reg.Z1)
                        Else
                            kyZ = GlbProjectE.projE.MSData.ShadowKeysZ(reg.Z2)
                        End If
                        Create_Elts_Of_Lists(lstKeysX, lstKeysY, kyZ, direction)
                End Select
            Catch ex As Exception
                Throw ex

            End Try


        End Sub

        ''' <summary>
        ''' Takes each pair of neighbouring A keys against each pair of neighbouring B keys and
        ''' makes a quad on plane Ckey from the four nodes there. Node1 is the (A, B) corner and
        ''' Node3 the (A+1, B+1) diagonal, while Node2 and Node4 swap with direction so the two
        ''' faces of one plane run opposite ways. A quad already listed on eA with the same Node3
        ''' came from another region's face on this plane. It is queued in lstE and no new quad is
        ''' built, and every queued quad is removed from lstElts at the end, so a cell shared by two
        ''' region faces yields no element.
        ''' </summary>
        Public Sub Create_Elts_Of_Lists(ByVal lstAkeys As List(Of ShadowKey), ByVal lstBKeys As List(Of ShadowKey), ByVal Ckey As ShadowKey, ByVal dir As PlnDirEnum)

            'Create Temporary List of Elements that are not included in this elements 
            Dim lstE As New List(Of Element)
            Dim eA As EltNode


            ' Count - 2 stops one short so that jj + 1 stays in range. Three A keys and two B keys
            ' give 2 × 1 = 2 quads.
            For jj As Integer = 0 To lstAkeys.Count - 2
                Dim kyA As ShadowKey = lstAkeys(jj)
                Dim kyASucc As ShadowKey = lstAkeys(jj + 1)
                For kk As Integer = 0 To lstBKeys.Count - 2
                    Dim kyB As ShadowKey = lstBKeys(kk)
                    Dim kyBSucc As ShadowKey = lstBKeys(kk + 1)
                    ' Node lookups and the element list go through GlbProjectE.projE.MSData, while
                    ' lstE is removed from Me.lstElts at the end, so this must be called on that
                    ' same object.
                    With GlbProjectE.projE.MSData
                        Dim elt As Element = Nothing
                        Select Case dir
                            Case PlnDirEnum.Xneg, PlnDirEnum.Xpos
                                eA = .get_Node(Ckey, kyA, kyB)
                                Dim eAP1, eBP1, eCP1 As EltNode
                                eBP1 = .get_Node(Ckey, kyASucc, kyBSucc)
                                ' Xpos takes (A+1, B) as Node2 and Xneg takes (A, B+1), which
                                ' reverses the order of the corners between the two faces of a
                                ' plane.
                                If dir = PlnDirEnum.Xpos Then
                                    eAP1 = .get_Node(Ckey, kyASucc, kyB)
                                    eCP1 = .get_Node(Ckey, kyA, kyBSucc)
                                Else
                                    eAP1 = .get_Node(Ckey, kyA, kyBSucc)
                                    eCP1 = .get_Node(Ckey, kyASucc, kyB)
                                End If

                                ' Node3 of every quad built here is its diagonal corner eBP1. An
                                ' element that lists eA and has eBP1 as Node3 therefore covers
                                ' this same cell of this plane, whichever direction built it.
                                For Each ele As Element In eA.lstElts
                                    If eBP1 Is ele.Node3 Then
                                        lstE.Add(ele)
                                        ' Jumps past element creation and the list add to the
                                        ' label at the end of the With block. The element found
                                        ' stays in its nodes' lstElts, so those nodes survive
                                        ' pruning, and a later face on the plane would find it
                                        ' again.
                                        GoTo nextj
                                    End If

                                Next
                                elt = New Element(dir, eA, eAP1, eBP1, eCP1)

                            ' For Y the corner order of the sides is the reverse of X and Z: here
                            ' Yneg takes (A+1, B) as Node2.
                            Case PlnDirEnum.Yneg, PlnDirEnum.Ypos
                                eA = .get_Node(kyA, Ckey, kyB)
                                Dim eAP1, eBP1, eCP1 As EltNode
                                eBP1 = .get_Node(kyASucc, Ckey, kyBSucc)
                                If dir = PlnDirEnum.Yneg Then
                                    eAP1 = .get_Node(kyASucc, Ckey, kyB)
                                    eCP1 = .get_Node(kyA, Ckey, kyBSucc)
                                Else
                                    eAP1 = .get_Node(kyA, Ckey, kyBSucc)
                                    eCP1 = .get_Node(kyASucc, Ckey, kyB)
                                End If

                                For Each ele As Element In eA.lstElts
                                    If eBP1 Is ele.Node3 Then
                                        lstE.Add(ele)
                                        GoTo nextj
                                    End If
                                Next
                                elt = New Element(dir, eA, eAP1, eBP1, eCP1)


                            ' Z faces follow the X pattern, with Zpos taking (A+1, B) as Node2.
                            Case PlnDirEnum.Zneg, PlnDirEnum.Zpos
                                eA = .get_Node(kyA, kyB, Ckey)
                                Dim eAP1, eBP1, eCP1 As EltNode
                                eBP1 = .get_Node(kyASucc, kyBSucc, Ckey)
                                If dir = PlnDirEnum.Zpos Then
                                    eAP1 = .get_Node(kyASucc, kyB, Ckey)
                                    eCP1 = .get_Node(kyA, kyBSucc, Ckey)
                                Else
                                    eAP1 = .get_Node(kyA, kyBSucc, Ckey)
                                    eCP1 = .get_Node(kyASucc, kyB, Ckey)
                                End If

                                For Each ele As Element In eA.lstElts
                                    If eBP1 Is ele.Node3 Then
                                        lstE.Add(ele)
                                        GoTo nextj
                                    End If

                                Next
                                elt = New Element(dir, eA, eAP1, eBP1, eCP1)

                        End Select

                        'ADD THE ELEMENT TO THE ELT LIST
                        set_elt_eflomeshelts(elt)
                        set_elt_material(elt)
                        .lstElts.Add(elt)

nextj:

                    End With

                Next
            Next
            ' List.Remove takes out the first occurrence by reference. An element that is not in
            ' the list is ignored.
            For ii As Integer = lstE.Count - 1 To 0 Step -1
                Me.lstElts.Remove(lstE(ii))
            Next
        End Sub

        ''' <summary>
        ''' A four-node face with its direction, its material and the pieces it is cut into along
        ''' the model's mesh.
        ''' </summary>
        Public Class Element
            Public Node1 As EltNode
            Public Node2 As EltNode
            Public Node3 As EltNode
            Public Node4 As EltNode
            ''' <summary>
            ''' set_elt_material, set_elt_eflomeshelts and both writers branch on this direction.
            ''' </summary>
            Public dir As PlnDirEnum
            Public mat As MaterialE
            ''' <summary>
            ''' Filled by set_elt_eflomeshelts. The writers emit one row for each piece with a
            ''' positive Area.
            ''' </summary>
            Public lstEFLmeshElts As List(Of EFloMeshElt)

            Public Sub New()
                lstEFLmeshElts = New List(Of EFloMeshElt)
            End Sub

            ''' <summary>
            ''' For elements from Create_Elts_Of_Lists, Node1 and Node3 are the lowest and highest
            ''' corners, since both key lists ascend. set_elt_eflomeshelts takes the face's span
            ''' from these two nodes.
            ''' </summary>
            Public ReadOnly Property MinNode() As EltNode
                Get
                    Return Node1
                End Get
            End Property

            Public ReadOnly Property MaxNode() As EltNode
                Get
                    Return Node3
                End Get
            End Property

            ''' <summary>
            ''' Stores the nodes in the order given and adds this element to each node's lstElts.
            ''' That back-link is what the duplicate test in Create_Elts_Of_Lists and the node
            ''' pruning in Create_Nodes_Elts read.
            ''' </summary>
            Public Sub New(ByVal direction As PlnDirEnum, ByVal Nd1 As EltNode, ByVal Nd2 As EltNode, ByVal Nd3 As EltNode, ByVal Nd4 As EltNode)
                lstEFLmeshElts = New List(Of EFloMeshElt)
                Me.dir = direction
                'Define Node 1
                Node1 = Nd1
                Nd1.lstElts.Add(Me)
                'Define Node 2
                Node2 = Nd2
                Nd2.lstElts.Add(Me)
                'Define Node 3
                Node3 = Nd3
                Nd3.lstElts.Add(Me)
                'Define Node 4
                Node4 = Nd4
                Nd4.lstElts.Add(Me)


            End Sub

            ''' <summary>
            ''' Builds a face of a ShadowBlock by looking up its corners by value in projE.MSData,
            ''' so every block bound must be a key there. Corners go (low, low), (low, high), (high,
            ''' low), (high, high) on the two in-plane axes. Node1 and Node4 are therefore diagonal
            ''' and Node3 is not the highest corner, unlike in elements from Create_Elts_Of_Lists.
            ''' Negative faces use X1, Y1 or Z1 and positive faces X2, Y2 or Z2.
            ''' </summary>
            Public Sub New(ByVal direction As PlnDirEnum, ByVal blk As ShadowBlock)

                lstEFLmeshElts = New List(Of EFloMeshElt)
                Me.dir = direction

                Select Case direction
                    Case PlnDirEnum.Xneg
                        With GlbProjectE.projE.MSData
                            'Define Node 1
                            Node1 = .get_Node(blk.X1, blk.Y1, blk.Z1)
                            Node1.lstElts.Add(Me)
                            'Define Node 2
                            Node2 = .get_Node(blk.X1, blk.Y1, blk.Z2)
                            Node2.lstElts.Add(Me)
                            'Define Node 3
                            Node3 = .get_Node(blk.X1, blk.Y2, blk.Z1)
                            Node3.lstElts.Add(Me)
                            'Define Node 4
                            Node4 = .get_Node(blk.X1, blk.Y2, blk.Z2)
                            Node4.lstElts.Add(Me)
                        End With
                    Case PlnDirEnum.Xpos
                        With GlbProjectE.projE.MSData
                            'Define Node 1
                            Node1 = .get_Node(blk.X2, blk.Y1, blk.Z1)
                            Node1.lstElts.Add(Me)
                            'Define Node 2
                            Node2 = .get_Node(blk.X2, blk.Y1, blk.Z2)
                            Node2.lstElts.Add(Me)
                            'Define Node 3
                            Node3 = .get_Node(blk.X2, blk.Y2, blk.Z1)
                            Node3.lstElts.Add(Me)
                            'Define Node 4
                            Node4 = .get_Node(blk.X2, blk.Y2, blk.Z2)
                            Node4.lstElts.Add(Me)

                        End With
                    Case PlnDirEnum.Yneg
                        With GlbProjectE.projE.MSData
                            'Define Node 1
                            Node1 = .get_Node(blk.X1, blk.Y1, blk.Z1)
                            Node1.lstElts.Add(Me)
                            'Define Node 2
                            Node2 = .get_Node(blk.X1, blk.Y1, blk.Z2)
                            Node2.lstElts.Add(Me)
                            'Define Node 3
                            Node3 = .get_Node(blk.X2, blk.Y1, blk.Z1)
                            Node3.lstElts.Add(Me)
                            'Define Node 4
                            Node4 = .get_Node(blk.X2, blk.Y1, blk.Z2)
                            Node4.lstElts.Add(Me)

                        End With
                    Case PlnDirEnum.Ypos
                        With GlbProjectE.projE.MSData
                            'Define Node 1
                            Node1 = .get_Node(blk.X1, blk.Y2, blk.Z1)
                            Node1.lstElts.Add(Me)
                            'Define Node 2
                            Node2 = .get_Node(blk.X1, blk.Y2, blk.Z2)
                            Node2.lstElts.Add(Me)
                            'Define Node 3
                            Node3 = .get_Node(blk.X2, blk.Y2, blk.Z1)
                            Node3.lstElts.Add(Me)
                            'Define Node 4
                            Node4 = .get_Node(blk.X2, blk.Y2, blk.Z2)
                            Node4.lstElts.Add(Me)

                        End With
                    Case PlnDirEnum.Zneg
                        With GlbProjectE.projE.MSData
                            'Define Node 1
                            Node1 = .get_Node(blk.X1, blk.Y1, blk.Z1)
                            Node1.lstElts.Add(Me)
                            'Define Node 2
                            Node2 = .get_Node(blk.X1, blk.Y2, blk.Z1)
                            Node2.lstElts.Add(Me)
                            'Define Node 3
                            Node3 = .get_Node(blk.X2, blk.Y1, blk.Z1)
                            Node3.lstElts.Add(Me)
                            'Define Node 4
                            Node4 = .get_Node(blk.X2, blk.Y2, blk.Z1)
                            Node4.lstElts.Add(Me)

                        End With

                    Case PlnDirEnum.Zpos
                        With GlbProjectE.projE.MSData
                            'Define Node 1
                            Node1 = .get_Node(blk.X1, blk.Y1, blk.Z2)
                            Node1.lstElts.Add(Me)
                            'Define Node 2
                            Node2 = .get_Node(blk.X1, blk.Y2, blk.Z2)
                            Node2.lstElts.Add(Me)
                            'Define Node 3
                            Node3 = .get_Node(blk.X2, blk.Y1, blk.Z2)
                            Node3.lstElts.Add(Me)
                            'Define Node 4
                            Node4 = .get_Node(blk.X2, blk.Y2, blk.Z2)
                            Node4.lstElts.Add(Me)

                        End With
                End Select


            End Sub


        End Class


        ''' <summary>
        ''' Gives the element the material of the MatGrid cell that getLowerKeyPtIndexOfLocation
        ''' yields for Node1's coordinates, stepping back one index along the normal for positive
        ''' faces. Example: if Node1 of an Xpos face returns X index 5, the cell read is (4, j, k),
        ''' while an Xneg face on the same plane reads (5, j, k).
        ''' </summary>
        Public Sub set_elt_material(ByVal elt As Element)
            elt.mat = GlbModelE.EMod.Materials_Model(GlbModelE.EMod.Materials_Model.Count - 1)
            Dim x As Double = elt.Node1.skeyX.ValNK
            Dim y As Double = elt.Node1.skeyY.ValNK
            Dim z As Double = elt.Node1.skeyZ.ValNK
            Dim i, j, k As Integer
            i = User.getLowerKeyPtIndexOfLocation(x, EMod.MeshProperties.KeyPntsX)
            j = User.getLowerKeyPtIndexOfLocation(y, EMod.MeshProperties.KeyPntsY)
            k = User.getLowerKeyPtIndexOfLocation(z, EMod.MeshProperties.KeyPntsZ)
            ' A positive face lies on a region's upper plane, so one index is taken off along its
            ' normal. It then reads the cell one index lower than a negative face on that plane
            ' would.
            Select Case elt.dir
                Case PlnDirEnum.Xpos
                    i -= 1
                Case PlnDirEnum.Ypos
                    j -= 1
                Case PlnDirEnum.Zpos
                    k -= 1
            End Select
            elt.mat = MatGrid(i, j, k)
        End Sub




        ''' <summary>
        ''' Cuts the face into one EFloMeshElt for each model mesh cell it crosses. The normal index
        ''' comes from getMeshIJKOfLocation with True for negative faces and False for positive
        ''' ones, and the in-plane ranges use True at the low end and False at the high end. Mesh
        ''' cell n spans the face arrays from n - 1 to n. Each piece takes its cell's faces as
        ''' bounds, except that the first and last cells are clipped to the element's own span.
        ''' </summary>
        Public Sub set_elt_eflomeshelts(ByVal elt As Element)
            Select Case elt.dir
                Case PlnDirEnum.Xneg, PlnDirEnum.Xpos
                    Dim i As Integer
                    Dim v As Double
                    v = elt.MinNode.skeyX.ValNK
                    If elt.dir = PlnDirEnum.Xneg Then
                        i = User.getMeshIJKOfLocation(v, EMod.MeshProperties.x1fm, EMod.MeshProperties.imax, True)
                    Else
                        i = User.getMeshIJKOfLocation(v, EMod.MeshProperties.x1fm, EMod.MeshProperties.imax, False)
                    End If

                    Dim j1, j2, k1, k2 As Integer
                    j1 = 0 : j2 = 0 : k1 = 0 : k2 = 0
                    Dim y1 As Double = elt.MinNode.skeyY.ValNK
                    Dim y2 As Double = elt.MaxNode.skeyY.ValNK
                    Dim z1 As Double = elt.MinNode.skeyZ.ValNK
                    Dim z2 As Double = elt.MaxNode.skeyZ.ValNK

                    j1 = User.getMeshIJKOfLocation(y1, EMod.MeshProperties.x2fm, EMod.MeshProperties.jmax, True)
                    j2 = User.getMeshIJKOfLocation(y2, EMod.MeshProperties.x2fm, EMod.MeshProperties.jmax, False)

                    k1 = User.getMeshIJKOfLocation(z1, EMod.MeshProperties.x3fm, EMod.MeshProperties.kmax, True)
                    k2 = User.getMeshIJKOfLocation(z2, EMod.MeshProperties.x3fm, EMod.MeshProperties.kmax, False)

                    ' Example: for y1 = 0.5, y2 = 2.5 and x2fm = 0, 1, 2, 3, if j1 and j2 come
                    ' back as 1 and 3, the pieces span 0.5 to 1, 1 to 2 and 2 to 2.5, covering the
                    ' face with no gap.
                    For jjt As Integer = j1 To j2
                        For kkt As Integer = k1 To k2
                            Dim FloElt As New EFloMeshElt
                            FloElt.i = i
                            FloElt.j = jjt
                            FloElt.k = kkt
                            ' Both X bounds equal the plane, which is how Area recognises an X
                            ' face and multiplies the Y and Z spans.
                            FloElt.XL = v
                            FloElt.XR = v

                            ' Only the first cell is clipped at its low end. Inner cells take the
                            ' mesh face below them.
                            If jjt = j1 Then
                                FloElt.YL = y1
                            Else
                                FloElt.YL = EMod.MeshProperties.x2fm(jjt - 1)
                            End If

                            ' Only the last cell is clipped at its high end. The other cells take
                            ' their own upper mesh face.
                            If jjt = j2 Then
                                FloElt.YR = y2
                            Else
                                FloElt.YR = EMod.MeshProperties.x2fm(jjt)
                            End If

                            If kkt = k1 Then
                                FloElt.ZL = z1
                            Else
                                FloElt.ZL = EMod.MeshProperties.x3fm(kkt - 1)
                            End If

                            If kkt = k2 Then
                                FloElt.ZR = z2
                            Else
                                FloElt.ZR = EMod.MeshProperties.x3fm(kkt)
                            End If
                            elt.lstEFLmeshElts.Add(FloElt)
                        Next

                    Next
                ' Same cut as for X faces, with X and Z as the in-plane axes.
                Case PlnDirEnum.Yneg, PlnDirEnum.Ypos
                    Dim j As Integer
                    Dim v As Double
                    v = elt.MinNode.skeyY.ValNK
                    If elt.dir = PlnDirEnum.Yneg Then
                        j = User.getMeshIJKOfLocation(v, EMod.MeshProperties.x2fm, EMod.MeshProperties.jmax, True)
                    Else
                        j = User.getMeshIJKOfLocation(v, EMod.MeshProperties.x2fm, EMod.MeshProperties.jmax, False)
                    End If

                    Dim i1, i2, k1, k2 As Integer
                    i1 = 0 : i2 = 0 : k1 = 0 : k2 = 0
                    Dim x1 As Double = elt.MinNode.skeyX.ValNK
                    Dim x2 As Double = elt.MaxNode.skeyX.ValNK
                    Dim z1 As Double = elt.MinNode.skeyZ.ValNK
                    Dim z2 As Double = elt.MaxNode.skeyZ.ValNK

                    i1 = User.getMeshIJKOfLocation(x1, EMod.MeshProperties.x1fm, EMod.MeshProperties.imax, True)
                    i2 = User.getMeshIJKOfLocation(x2, EMod.MeshProperties.x1fm, EMod.MeshProperties.imax, False)

                    k1 = User.getMeshIJKOfLocation(z1, EMod.MeshProperties.x3fm, EMod.MeshProperties.kmax, True)
                    k2 = User.getMeshIJKOfLocation(z2, EMod.MeshProperties.x3fm, EMod.MeshProperties.kmax, False)

                    For iit As Integer = i1 To i2
                        For kkt As Integer = k1 To k2
                            Dim FloElt As New EFloMeshElt
                            FloElt.i = iit
                            FloElt.j = j
                            FloElt.k = kkt
                            ' YL equal to YR marks the piece as a Y face for Area, which then
                            ' multiplies the X and Z spans.
                            FloElt.YL = v
                            FloElt.YR = v
                            If iit = i1 Then
                                FloElt.XL = x1
                            Else
                                FloElt.XL = EMod.MeshProperties.x1fm(iit - 1)
                            End If

                            If iit = i2 Then
                                FloElt.XR = x2
                            Else
                                FloElt.XR = EMod.MeshProperties.x1fm(iit)
                            End If

                            If kkt = k1 Then
                                FloElt.ZL = z1
                            Else
                                FloElt.ZL = EMod.MeshProperties.x3fm(kkt - 1)
                            End If

                            If kkt = k2 Then
                                FloElt.ZR = z2
                            Else
                                FloElt.ZR = EMod.MeshProperties.x3fm(kkt)
                            End If
                            elt.lstEFLmeshElts.Add(FloElt)
                        Next
                    Next
                ' Same cut again with X and Y in the plane. Here k is the single index along Z.
                Case PlnDirEnum.Zneg, PlnDirEnum.Zpos
                    Dim k As Integer
                    Dim v As Double
                    v = elt.MinNode.skeyZ.ValNK
                    If elt.dir = PlnDirEnum.Zneg Then
                        k = User.getMeshIJKOfLocation(v, EMod.MeshProperties.x3fm, EMod.MeshProperties.kmax, True)
                    Else
                        k = User.getMeshIJKOfLocation(v, EMod.MeshProperties.x3fm, EMod.MeshProperties.kmax, False)
                    End If

                    Dim i1, i2, j1, j2 As Integer
                    i1 = 0 : i2 = 0 : j1 = 0 : j2 = 0
                    Dim x1 As Double = elt.MinNode.skeyX.ValNK
                    Dim x2 As Double = elt.MaxNode.skeyX.ValNK
                    Dim y1 As Double = elt.MinNode.skeyY.ValNK
                    Dim y2 As Double = elt.MaxNode.skeyY.ValNK

                    i1 = User.getMeshIJKOfLocation(x1, EMod.MeshProperties.x1fm, EMod.MeshProperties.imax, True)
                    i2 = User.getMeshIJKOfLocation(x2, EMod.MeshProperties.x1fm, EMod.MeshProperties.imax, False)

                    j1 = User.getMeshIJKOfLocation(y1, EMod.MeshProperties.x2fm, EMod.MeshProperties.jmax, True)
                    j2 = User.getMeshIJKOfLocation(y2, EMod.MeshProperties.x2fm, EMod.MeshProperties.jmax, False)

                    For iit As Integer = i1 To i2
                        For jjt As Integer = j1 To j2
                            Dim FloElt As New EFloMeshElt
                            FloElt.i = iit
                            FloElt.j = jjt
                            FloElt.k = k
                            ' The YL and YR set from v are overwritten in the loop below. ZL and
                            ' ZR are never set for Z faces and stay zero, so Area falls to its X
                            ' by Y branch for any piece with nonzero X and Y width.
                            FloElt.YL = v
                            FloElt.YR = v
                            If iit = i1 Then
                                FloElt.XL = x1
                            Else
                                FloElt.XL = EMod.MeshProperties.x1fm(iit - 1)
                            End If

                            If iit = i2 Then
                                FloElt.XR = x2
                            Else
                                FloElt.XR = EMod.MeshProperties.x1fm(iit)
                            End If

                            If jjt = j1 Then
                                FloElt.YL = y1
                            Else
                                FloElt.YL = EMod.MeshProperties.x2fm(jjt - 1)
                            End If

                            If jjt = j2 Then
                                FloElt.YR = y2
                            Else
                                FloElt.YR = EMod.MeshProperties.x2fm(jjt)
                            End If

                            elt.lstEFLmeshElts.Add(FloElt)
                        Next
                    Next
            End Select

        End Sub
        ''' <summary>
        ''' One piece of a face inside a single mesh cell (i, j, k), with bounds on all three axes.
        ''' The two bounds on the face's normal axis are equal.
        ''' </summary>
        Public Class EFloMeshElt
            Public i As Integer
            Public j As Integer
            Public k As Integer
            Public XL As Double
            Public XR As Double
            Public YL As Double
            Public YR As Double
            Public ZL As Double
            Public ZR As Double


            ''' <summary>
            ''' Finds the flat axis by testing X, then Y, and otherwise multiplies X by Y. A piece
            ''' with no width on an in-plane axis gives zero, and both writers skip such pieces.
            ''' Example: XL = XR = 2, Y from 0.5 to 1 and Z from 0 to 2 give 0.5 × 2 = 1.
            ''' </summary>
            Public ReadOnly Property Area() As Double
                Get
                    If XR = XL Then
                        Dim dY As Double = YR - YL
                        Dim dZ As Double = ZR - ZL
                        Return dY * dZ
                    ElseIf YR = YL Then
                        Dim dX As Double = XR - XL
                        Dim dZ As Double = ZR - ZL
                        Return dX * dZ
                    Else
                        Dim dX As Double = XR - XL
                        Dim dY As Double = YR - YL
                        Return dX * dY
                    End If

                End Get
            End Property

        End Class
        ''' <summary>
        ''' Rebuilds nodes and elements from the current keys and regions. First every X, Y and Z
        ''' key combination gets a node, so 4, 3 and 2 keys give 24 nodes; element building looks
        ''' corners up by value and needs each one present. Each region then gets its six faces, and
        ''' nodes that no element uses are dropped last.
        ''' </summary>
        Public Sub Create_Nodes_Elts()
            GlbProjectE.projE.MSData.lstEltNodes.Clear()
            GlbProjectE.projE.MSData.dicsNodes.Clear()
            GlbProjectE.projE.MSData.lstElts.Clear()
            'create the nodes
            For Each kyX As MultiSysData.ShadowKey In GlbProjectE.projE.MSData.ShadowKeysX.Values
                For Each kyY As MultiSysData.ShadowKey In GlbProjectE.projE.MSData.ShadowKeysY.Values
                    For Each kyZ As MultiSysData.ShadowKey In GlbProjectE.projE.MSData.ShadowKeysZ.Values

                        Dim nd As New MultiSysData.EltNode(kyX, kyY, kyZ)
                        ' The keys come from sorted dictionaries, so each triple is distinct and
                        ' Add_EltNode stores every node made here.
                        GlbProjectE.projE.MSData.Add_EltNode(kyX.ValNK, kyY.ValNK, kyZ.ValNK, nd)
                        GlbProjectE.projE.MSData.lstEltNodes.Add(nd)
                    Next
                Next
            Next

            'Create the 6 elements for each region


            For Each reg As Region In GlbProjectE.projE.MSData.MuSESRegions
                'create the 6 elements from nodes
                With GlbProjectE.projE.MSData
                    ' Neighbouring regions share planes. The duplicate test in
                    ' Create_Elts_Of_Lists removes such faces whichever region is handled first.
                    .create_Elts_For_Region(PlnDirEnum.Xneg, reg)
                    .create_Elts_For_Region(PlnDirEnum.Xpos, reg)
                    .create_Elts_For_Region(PlnDirEnum.Yneg, reg)
                    .create_Elts_For_Region(PlnDirEnum.Ypos, reg)
                    .create_Elts_For_Region(PlnDirEnum.Zneg, reg)
                    .create_Elts_For_Region(PlnDirEnum.Zpos, reg)

                End With
            Next
            ' Runs backward so that RemoveAt does not shift nodes not yet checked. Nodes of faces
            ' removed as shared still list those faces and are kept.
            For nn As Integer = lstEltNodes.Count - 1 To 0 Step -1
                If lstEltNodes(nn).lstElts.Count = 0 Then
                    lstEltNodes.RemoveAt(nn)
                End If
            Next
        End Sub


    End Class

    ''' <summary>
    ''' Each GetIntFace function takes a 1-based interface number and reads position i - 1 of its
    ''' list. An i of 0 or beyond the count throws ArgumentOutOfRangeException.
    ''' </summary>
    Public Function GetIntFaceI1(ByVal i As Integer) As Long
        Return intFaceI1s.Item(i - 1)
    End Function
    Public Function GetIntFaceI2(ByVal i As Integer) As Long
        Return intFaceI2s.Item(i - 1)
    End Function
    Public Function GetIntFaceJ1(ByVal i As Integer) As Long
        Return intFaceJ1s(i - 1)
    End Function
    Public Function GetIntFaceJ2(ByVal i As Integer) As Long
        Return intFaceJ2s(i - 1)
    End Function
    Public Function GetIntFaceK1(ByVal i As Integer) As Long
        Return intFaceK1s(i - 1)
    End Function
    Public Function GetIntFaceK2(ByVal i As Integer) As Long
        Return intFaceK2s(i - 1)
    End Function
    Public Function GetIntFaceFlg1(ByVal i As Integer) As Long
        Return intFaceFlg1s(i - 1)
    End Function
    Public Function GetIntFaceFlg2(ByVal i As Integer) As Long
        Return intFaceFlg2s(i - 1)
    End Function
    Public Function GetIntFaceL1(ByVal i As Integer) As Double
        Return intFaceL1s(i - 1)
    End Function
    Public Function GetIntFaceL2(ByVal i As Integer) As Double
        Return intFaceL2s(i - 1)
    End Function
    Public Function GetIntFaceCnd1(ByVal i As Integer) As Double
        Return intFaceCnd1s(i - 1)
    End Function
    Public Function GetIntFaceCnd2(ByVal i As Integer) As Double
        Return intFaceCnd2s(i - 1)
    End Function
    Public Function GetIntFaceA(ByVal i As Integer) As Double
        Return intFaceAs(i - 1)
    End Function

    ''' <summary>
    ''' Each SetNextFace appends to one list. An interface is one call to each of the thirteen
    ''' setters, so position n holds interface n + 1 in every list. Skipping a setter for one
    ''' interface shifts the pairing of all later ones.
    ''' </summary>
    Public Sub SetNextFaceI1(ByVal val As Long)
        intFaceI1s.Add(val)
    End Sub
    Public Sub SetNextFaceI2(ByVal val As Long)
        intFaceI2s.Add(val)
    End Sub
    Public Sub SetNextFaceJ1(ByVal val As Long)
        intFaceJ1s.Add(val)
    End Sub
    Public Sub SetNextFaceJ2(ByVal val As Long)
        intFaceJ2s.Add(val)
    End Sub
    Public Sub SetNextFaceK1(ByVal val As Long)
        intFaceK1s.Add(val)
    End Sub
    Public Sub SetNextFaceK2(ByVal val As Long)
        intFaceK2s.Add(val)
    End Sub
    Public Sub SetNextFaceFlg1(ByVal val As Long)
        intFaceFlg1s.Add(val)
    End Sub
    Public Sub SetNextFaceFlg2(ByVal val As Long)
        intFaceFlg2s.Add(val)
    End Sub
    Public Sub SetNextFaceL1(ByVal val As Double)
        intFaceL1s.Add(val)
    End Sub
    Public Sub SetNextFaceL2(ByVal val As Double)
        intFaceL2s.Add(val)
    End Sub
    Public Sub SetNextFaceCnd1(ByVal val As Double)
        intFaceCnd1s.Add(val)
    End Sub
    Public Sub SetNextFaceCnd2(ByVal val As Double)
        intFaceCnd2s.Add(val)
    End Sub
    Public Sub SetNextFaceA(ByVal val As Double)
        intFaceAs.Add(val)
    End Sub
    '---------------------------------------------------------------------------------------------------

    Public SWMS As Short 'sub boundary true type        [O]
    ''' <summary>
    ''' Set by SubBry2 to the number of faces counted in its first pass. The SubBry arrays below are
    ''' filled at indices 1 to this value, and index 0 stays unused.
    ''' </summary>
    Public SubBryMx As Integer 'number of sub-boundaries           [-]
    Public IShadMx As Integer 'number of shadow regions
    Public SubBryAirFlg As Long 'switch to direct code to replace any existing Air materials with "where opening subboundaries are present"  [-]
    ''' <summary>
    ''' Holds ±1, ±2 or ±3 for faces normal to X, Y or Z. The sign is negative where a run of pid-0
    ''' cells starts while scanning up that axis and positive where it ends.
    ''' </summary>
    Public SubBryFlg() As Long 'sub-boundary orientation flags [O]
    Public SubBryI() As Long 'sub-boundary X-index   [V]
    Public SubBryJ() As Long 'sub-boundary Y-index    [V]
    Public SubBryK() As Long 'sub-boundary Z-index    [V]
    Public SubBryXL() As Double 'sub-boundary x-coordinates; left end [V]
    Public SubBryXR() As Double 'sub-boundary x-coordinates; right end [V]
    Public SubBryYL() As Double 'sub-boundary y-coordinates; lower end [V]
    Public SubBryYR() As Double 'sub-boundary y-coordinates; upper end [V]
    Public SubBryZL() As Double 'sub-boundary z-coordinates; rear end [V]
    Public SubBryZR() As Double 'sub-boundary z-coordinates; front end [V]
    Public SubBryL() As Double 'sub-boundary connector length   [V]
    Public SubBryCnd() As Double 'sub-boundary connector conductivity    [V]
    Public SunbBryCnd() As Double
    Public ShadowID(,,) As Long
    ''' <summary>
    ''' Count of interface rows built by Create_Interface_Info_Lines. It equals the length of each
    ''' intFace list.
    ''' </summary>
    Public IntfaceMx As Long
    ''' <summary>
    ''' Parallel lists with one entry per interface. In Create_Interface_Info_Lines, side 1 is the
    ''' pMdl cell and side 2 the cMdl sub-boundary. They stay Nothing until that function creates
    ''' them, so a SetNextFace call before then fails.
    ''' </summary>
    Public intFaceAs As List(Of Double)
    Public intFaceI1s As List(Of Long)
    Public intFaceI2s As List(Of Long)
    Public intFaceJ1s As List(Of Long)
    Public intFaceJ2s As List(Of Long)
    Public intFaceK1s As List(Of Long)
    Public intFaceK2s As List(Of Long)
    Public intFaceFlg1s As List(Of Long)
    Public intFaceFlg2s As List(Of Long)
    Public intFaceL1s As List(Of Double)
    Public intFaceL2s As List(Of Double)

    Public intFaceCnd1s As List(Of Double)
    Public intFaceCnd2s As List(Of Double)

    ''' <summary>
    ''' Writes every sub-boundary of the current model as a row. SubBry2 runs with all extent flags
    ''' set, so runs still open at imax, jmax or kmax get a closing face. Rows are grouped by flag
    ''' in the order -1, 1, -2, 2, -3, 3 and numbered by a running counter. Every flag is one of
    ''' these six, so the count on the first line equals the number of rows written.
    ''' </summary>
    Public Sub Create_MuSES_Interface_File(ByVal fileName As String)
        Dim ext As New GlbMultiSys.Extent
        ext.NegX = True
        ext.NegY = True
        ext.NegZ = True
        ext.PosX = True
        ext.PosY = True
        ext.PosZ = True
        ' SubBry2 installs the model it is given and puts the previous one back, so passing the
        ' current model leaves it current.
        SubBry2("", GlbModelE.EMod, ext)
        ' Uses file number 2, and FileOpen fails if that number is already open.
        FileOpen(2, fileName, OpenMode.Output)
        PrintLine(2, SubBryMx)

        Dim lineMarker As Integer = 0
        Dim jj As Integer = 1
        For jj = 1 To SubBryMx
            If SubBryFlg(jj) = -1 Then
                lineMarker += 1
                Dim l1, l2 As String
                ' The row number appears twice in the first part, and the flag is written with its
                ' sign reversed.
                l1 = CStr(lineMarker) & "   -1 -1 0  0 " & CStr(lineMarker) & "  " & CStr(-SubBryFlg(jj)) & " "
                ' An X face has no X width, so its area is the product of the Y and Z spans. The Y
                ' and Z groups below use X by Z and X by Y.
                Dim areaS As String = CStr(System.Math.Abs(SubBryYR(jj) - SubBryYL(jj)) * System.Math.Abs(SubBryZR(jj) - SubBryZL(jj)))
                l2 = Format(SubBryCnd(jj), "#.00000000e+00") & "  " & Format(SubBryL(jj), "#.00000000e+00") & "   " & SubBryI(jj) & "   " & SubBryJ(jj) & "   " & SubBryK(jj) & "   " & SubBryFlg(jj) & "   " & areaS
                ' Passing l1 and l2 as two items makes PrintLine put them in separate print zones
                ' on one line.
                PrintLine(2, l1, l2)
            End If
        Next

        For jj = 1 To SubBryMx
            If SubBryFlg(jj) = 1 Then
                lineMarker += 1
                Dim l1, l2 As String
                l1 = CStr(lineMarker) & "   -1 -1 0  0 " & CStr(lineMarker) & "  " & CStr(-SubBryFlg(jj)) & " "
                Dim areaS As String = CStr(System.Math.Abs(SubBryYR(jj) - SubBryYL(jj)) * System.Math.Abs(SubBryZR(jj) - SubBryZL(jj)))
                l2 = Format(SubBryCnd(jj), "#.00000000e+00") & "  " & Format(SubBryL(jj), "#.00000000e+00") & "   " & SubBryI(jj) & "   " & SubBryJ(jj) & "   " & SubBryK(jj) & "   " & SubBryFlg(jj) & "   " & areaS
                PrintLine(2, l1, l2)
            End If
        Next

        For jj = 1 To SubBryMx
            If SubBryFlg(jj) = -2 Then
                lineMarker += 1
                Dim l1, l2 As String
                l1 = CStr(lineMarker) & "   -1 -1 0  0 " & CStr(lineMarker) & "  " & CStr(-SubBryFlg(jj)) & " "
                Dim areaS As String = CStr(System.Math.Abs(SubBryXR(jj) - SubBryXL(jj)) * System.Math.Abs(SubBryZR(jj) - SubBryZL(jj)))
                l2 = Format(SubBryCnd(jj), "#.00000000e+00") & "  " & Format(SubBryL(jj), "#.00000000e+00") & "   " & SubBryI(jj) & "   " & SubBryJ(jj) & "   " & SubBryK(jj) & "   " & SubBryFlg(jj) & "   " & areaS
                PrintLine(2, l1, l2)
            End If
        Next
        For jj = 1 To SubBryMx
            If SubBryFlg(jj) = 2 Then
                lineMarker += 1
                Dim l1, l2 As String
                l1 = CStr(lineMarker) & "   -1 -1 0  0 " & CStr(lineMarker) & "  " & CStr(-SubBryFlg(jj)) & " "
                Dim areaS As String = CStr(System.Math.Abs(SubBryXR(jj) - SubBryXL(jj)) * System.Math.Abs(SubBryZR(jj) - SubBryZL(jj)))
                l2 = Format(SubBryCnd(jj), "#.00000000e+00") & "  " & Format(SubBryL(jj), "#.00000000e+00") & "   " & SubBryI(jj) & "   " & SubBryJ(jj) & "   " & SubBryK(jj) & "   " & SubBryFlg(jj) & "   " & areaS
                PrintLine(2, l1, l2)
            End If
        Next

        For jj = 1 To SubBryMx
            If SubBryFlg(jj) = -3 Then
                lineMarker += 1
                Dim l1, l2 As String
                l1 = CStr(lineMarker) & "   -1 -1 0  0 " & CStr(lineMarker) & "  " & CStr(-SubBryFlg(jj)) & " "
                Dim areaS As String = CStr(System.Math.Abs(SubBryXR(jj) - SubBryXL(jj)) * System.Math.Abs(SubBryYR(jj) - SubBryYL(jj)))
                l2 = Format(SubBryCnd(jj), "#.00000000e+00") & "  " & Format(SubBryL(jj), "#.00000000e+00") & "   " & SubBryI(jj) & "   " & SubBryJ(jj) & "   " & SubBryK(jj) & "   " & SubBryFlg(jj) & "   " & areaS
                PrintLine(2, l1, l2)
            End If
        Next jj
        For jj = 1 To SubBryMx
            If SubBryFlg(jj) = 3 Then
                lineMarker += 1
                Dim l1, l2 As String
                l1 = CStr(lineMarker) & "   -1 -1 0  0 " & CStr(lineMarker) & "  " & CStr(-SubBryFlg(jj)) & " "
                Dim areaS As String = CStr(System.Math.Abs(SubBryXR(jj) - SubBryXL(jj)) * System.Math.Abs(SubBryYR(jj) - SubBryYL(jj)))
                l2 = Format(SubBryCnd(jj), "#.00000000e+00") & "  " & Format(SubBryL(jj), "#.00000000e+00") & "   " & SubBryI(jj) & "   " & SubBryJ(jj) & "   " & SubBryK(jj) & "   " & SubBryFlg(jj) & "   " & areaS
                PrintLine(2, l1, l2)
            End If
        Next jj

        FileClose(2)
    End Sub
    '---------------------------------------------------------------------------------------------------
    Private Function getDirAsNum(ByVal dir As PlnDirEnum) As Short
        Select Case dir
            Case PlnDirEnum.Xneg
                Return -1
            Case PlnDirEnum.Xpos
                Return 1
            Case PlnDirEnum.Yneg
                Return -2
            Case PlnDirEnum.Ypos
                Return 2
            Case PlnDirEnum.Zneg
                Return -3
            Case PlnDirEnum.Zpos
                Return 3
        End Select
    End Function

    ''' <summary>
    ''' Creates the shadow elements within ElectroFlo. Does not create shadowblocks through SubBry2
    ''' </summary>
    ''' <param name="fileName"></param>
    ''' <remarks></remarks>
    Public Sub Create_MuSES_Interface_File_withoutSubBry2(ByVal fileName As String)

        ' MatGrid, pid and the DcMT arrays are recomputed from the current model before they are
        ' read below.
        CalcMatGrid(False)
        EMod.MeshProperties.CalcPID()
        EMod.MeshProperties.CalcDcMT123()

        ' The header count is the number of rows written below: the flow mesh pieces with a
        ' positive area over all elements, taken before any rows are written.
        Dim numElts As Long = 0
        For Each elt As GlbMultiSys.MultiSysData.Element In projE.MSData.lstElts
            numElts += elt.lstEFLmeshElts.Where(Function(p) p.Area > 0).Count
        Next
        ' Writes the file as ASCII. The rows follow the layout of Create_MuSES_Interface_File, but
        ' each row is numbered by numRo and carries elNumUsed, the element's position after
        ' sorting, as its second number.
        Dim fs As New FileStream(fileName, FileMode.Create)
        Dim sw As New System.IO.StreamWriter(fs, System.Text.Encoding.ASCII)
        ' The first four lines are a fixed header ending with the row count.
        sw.WriteLine("1")
        sw.WriteLine("1   -1 1") '// Ra0 Ref0
        sw.WriteLine("1")
        sw.WriteLine(numElts)

        Dim eltArea As Double
        Dim elNumUsed As Integer = 0
        Dim numRo As Integer = 0
        Dim dir As Short
        Dim elt1, elt2 As String

        ' Sorts lstElts in place by PlnDirEnum value, so rows come out grouped by direction.
        ' Export_MuSES_File numbers elements by their position in lstElts when it runs, so its
        ' numbers match elNumUsed only if it runs after this sort. List.Sort is not stable, so
        ' elements of the same direction may change order.
        projE.MSData.lstElts.Sort(New MuSESEltComparer)

        For Each elt As MultiSysData.Element In projE.MSData.lstElts
            ' Counts every element, including one whose pieces all have zero area and write no
            ' row.
            elNumUsed += 1
            dir = getDirAsNum(elt.dir)
            For Each smallElt As MultiSysData.EFloMeshElt In elt.lstEFLmeshElts
                eltArea = smallElt.Area
                If eltArea > 0 Then
                    numRo += 1
                    ' Conductivity and half cell width default to the X arrays and are replaced
                    ' for Y and Z faces. Both are read at the piece's own cell.
                    Dim cond As Double = EMod.MeshProperties.DcMT1(smallElt.i, smallElt.j, smallElt.k)
                    Dim l As Double = EMod.MeshProperties.DXM1(smallElt.i) / 2
                    ' Y and Z faces take the conductivity and half cell width of their own direction.
                    If System.Math.Abs(dir) = 2 Then
                        cond = EMod.MeshProperties.DcMT2(smallElt.i, smallElt.j, smallElt.k)
                        l = EMod.MeshProperties.DXM2(smallElt.j) / 2
                    ElseIf System.Math.Abs(dir) = 3 Then
                        cond = EMod.MeshProperties.DcMT3(smallElt.i, smallElt.j, smallElt.k)
                        l = EMod.MeshProperties.DXM3(smallElt.k) / 2
                    End If
                    ' numRo counts only rows written, so it runs from 1 to numElts with no gaps.
                    elt1 = numRo & "   -1 -1 0  0 " & elNumUsed & "  " & CStr(-dir) & " "
                    elt2 = Format(cond, "#.00000000e+00") & "  " & Format(l, "#.00000000e+00") & "   " & smallElt.i & "   " & smallElt.j & "   " & smallElt.k & "   " & dir & "   " & CStr(eltArea)
                    sw.WriteLine(elt1 & elt2)
                Else
                    ' Zero-area pieces are reported and left out of both the count and the rows.
                    User.PrintWarn(smallElt.i & " " & smallElt.j & " " & smallElt.k & " in dir " & elt.dir & " has 0 area")
                End If
            Next
        Next

        sw.Flush()
        sw.Close()
        fs.Close()
    End Sub

    ''' <summary>
    ''' Finds the faces where pid changes along every grid line of mdl and stores them in the SubBry
    ''' arrays. The same three scans run twice: once to count faces and size the arrays, then again
    ''' to fill them. The two passes must stay identical or the indices outrun the arrays. mdl is
    ''' the global model for the duration, and the previous model is put back at the end.
    ''' </summary>
    Public Sub SubBry2(ByVal SubBry_Name As String, ByVal mdl As EModel, ByVal MDLExt As Extent)
        Dim savedMdl As EModel = GlbModelE.EMod
        GlbModelE.EMod = mdl
        CalcMatGrid(False)
        EMod.MeshProperties.CalcPID()
        EMod.MeshProperties.CalcDcMT123()
        ' i1, j1 and k1 hold the state on the current line: 1 inside a run of pid-0 cells, 0
        ' outside one.
        Dim i1, j1, k1 As Short
        i1 = 0 : j1 = 0 : k1 = 0
        Dim NumSubBry As Integer = 0
        Dim iStart As Integer = 1
        Dim jStart As Integer = 1
        Dim kStart As Integer = 1

        With EMod.MeshProperties
            ' Counting pass along X: for each (j, k) line, i steps from 1 to imax.
            For lp1 As Integer = kStart To .kmax
                For lp2 As Integer = jStart To .jmax
                    ' With PosX set, a line starts outside any run. Otherwise a line whose first
                    ' cell is pid 0 starts inside a run, so no negative face is made at that cell.
                    ' NegX is not read in this method, and PosY and PosZ play the same part in the
                    ' other two scans.
                    If MDLExt.PosX Then
                        i1 = 0
                    Else
                        i1 = System.Math.Abs(.pid(1, lp2, lp1) - 1)
                    End If
                    For lp3 As Integer = iStart To .imax
                        If i1 = 0 Then
                            If .pid(lp3, lp2, lp1) = 0 Then
                                i1 = 1
                                NumSubBry += 1
                            End If
                        ElseIf i1 = 1 Then
                            If .pid(lp3, lp2, lp1) = 1 Then
                                i1 = 0
                                NumSubBry += 1
                            End If
                        End If
                        ' With PosX set, a run still open at the last cell gets a closing face on
                        ' the outer plane x1fm(imax).
                        If lp3 = .imax Then
                            If MDLExt.PosX Then
                                If .pid(lp3, lp2, lp1) = 0 Then NumSubBry += 1
                            End If
                        End If
                    Next lp3
                Next lp2
            Next lp1

            ' Counting pass along Y, one line for each (i, k), using the same state rules.
            For lp1 As Integer = kStart To .kmax
                For lp3 As Integer = iStart To .imax
                    If MDLExt.PosY Then
                        j1 = 0
                    Else
                        j1 = System.Math.Abs(.pid(lp3, 1, lp1) - 1)
                    End If
                    For lp2 As Integer = jStart To .jmax
                        If j1 = 0 Then
                            If .pid(lp3, lp2, lp1) = 0 Then
                                j1 = 1
                                NumSubBry += 1
                            End If
                        ElseIf j1 = 1 Then
                            If .pid(lp3, lp2, lp1) = 1 Then
                                j1 = 0
                                NumSubBry += 1
                            End If
                        End If
                        If lp2 = .jmax Then
                            If MDLExt.PosY Then
                                If .pid(lp3, lp2, lp1) = 0 Then NumSubBry += 1
                            End If
                        End If
                    Next
                Next
            Next

            ' Counting pass along Z, one line for each (i, j).
            For lp2 As Integer = jStart To .jmax
                For lp3 As Integer = iStart To .imax
                    If MDLExt.PosZ Then
                        k1 = 0
                    Else
                        k1 = System.Math.Abs(.pid(lp3, lp2, 1) - 1)
                    End If
                    For lp1 As Integer = kStart To .kmax
                        If k1 = 0 Then
                            If .pid(lp3, lp2, lp1) = 0 Then
                                k1 = 1
                                NumSubBry += 1
                            End If
                        ElseIf k1 = 1 Then
                            If .pid(lp3, lp2, lp1) = 1 Then
                                k1 = 0
                                NumSubBry += 1
                            End If
                        End If
                        If lp1 = .kmax Then
                            If MDLExt.PosZ Then
                                If .pid(lp3, lp2, lp1) = 0 Then NumSubBry += 1
                            End If
                        End If
                    Next
                Next
            Next

            ' Each array runs from 0 to SubBryMx. The fill pass writes 1 to SubBryMx.
            SubBryMx = NumSubBry
            ReDim SubBryFlg(SubBryMx)
            ReDim SubBryI(SubBryMx)
            ReDim SubBryJ(SubBryMx)
            ReDim SubBryK(SubBryMx)
            ReDim SubBryXL(SubBryMx)
            ReDim SubBryXR(SubBryMx)
            ReDim SubBryYL(SubBryMx)
            ReDim SubBryYR(SubBryMx)
            ReDim SubBryZL(SubBryMx)
            ReDim SubBryZR(SubBryMx)
            ReDim SubBryL(SubBryMx)
            ReDim SubBryCnd(SubBryMx)
            ' Lets the form handle pending window messages between the two passes.
            System.Windows.Forms.Application.DoEvents()

            ' Only NumSubBry needs resetting, since every line sets its state variable again at
            ' its start.
            i1 = 0
            NumSubBry = 0
            For lp1 As Integer = kStart To .kmax
                For lp2 As Integer = jStart To .jmax
                    If MDLExt.PosX Then
                        i1 = 0
                    Else
                        i1 = System.Math.Abs(.pid(1, lp2, lp1) - 1)
                    End If
                    ' Example with imax = 5, pid 1, 0, 0, 1, 0 and PosX set: -1 at x1fm(1) for
                    ' cell 2, +1 at x1fm(3) for cell 3, -1 at x1fm(4) for cell 5 and +1 at x1fm(5)
                    ' for cell 5, four faces in all.
                    For lp3 As Integer = iStart To .imax
                        If i1 = 0 Then
                            If .pid(lp3, lp2, lp1) = 0 Then
                                i1 = 1
                                NumSubBry += 1
                                ' Start of a run: the face is the low side of cell lp3, and the
                                ' cell index, conductivity and half width are those of lp3, the
                                ' first pid-0 cell.
                                SubBryFlg(NumSubBry) = -1
                                SubBryXL(NumSubBry) = .x1fm(lp3 - 1)
                                SubBryXR(NumSubBry) = .x1fm(lp3 - 1)
                                SubBryYL(NumSubBry) = .x2fm(lp2 - 1)
                                SubBryYR(NumSubBry) = .x2fm(lp2)
                                SubBryZL(NumSubBry) = .x3fm(lp1 - 1)
                                SubBryZR(NumSubBry) = .x3fm(lp1)
                                SubBryI(NumSubBry) = lp3
                                SubBryJ(NumSubBry) = lp2
                                SubBryK(NumSubBry) = lp1
                                SubBryCnd(NumSubBry) = .DcMT1(lp3, lp2, lp1)
                                SubBryL(NumSubBry) = .DXM1(lp3) / 2
                            End If
                        ElseIf i1 = 1 Then
                            If .pid(lp3, lp2, lp1) = 1 Then
                                i1 = 0
                                NumSubBry += 1
                                ' End of a run: the face is still x1fm(lp3 - 1), but the cell data
                                ' belong to lp3 - 1, the last pid-0 cell. Each face therefore
                                ' carries the cell on the run's side.
                                SubBryFlg(NumSubBry) = 1
                                SubBryXL(NumSubBry) = .x1fm(lp3 - 1)
                                SubBryXR(NumSubBry) = .x1fm(lp3 - 1)
                                SubBryYL(NumSubBry) = .x2fm(lp2 - 1)
                                SubBryYR(NumSubBry) = .x2fm(lp2)
                                SubBryZL(NumSubBry) = .x3fm(lp1 - 1)
                                SubBryZR(NumSubBry) = .x3fm(lp1)
                                SubBryI(NumSubBry) = CShort(lp3 - 1)
                                SubBryJ(NumSubBry) = lp2
                                SubBryK(NumSubBry) = lp1
                                SubBryCnd(NumSubBry) = .DcMT1(lp3 - 1, lp2, lp1)
                                SubBryL(NumSubBry) = .DXM1(lp3 - 1) / 2
                            End If
                        End If
                        If lp3 = .imax Then
                            If MDLExt.PosX Then
                                If .pid(lp3, lp2, lp1) = 0 Then
                                    NumSubBry += 1
                                    SubBryFlg(NumSubBry) = 1
                                    SubBryXL(NumSubBry) = .x1fm(.imax)
                                    SubBryXR(NumSubBry) = .x1fm(.imax)
                                    SubBryYL(NumSubBry) = .x2fm(lp2 - 1)
                                    SubBryYR(NumSubBry) = .x2fm(lp2)
                                    SubBryZL(NumSubBry) = .x3fm(lp1 - 1)
                                    SubBryZR(NumSubBry) = .x3fm(lp1)
                                    SubBryI(NumSubBry) = .imax
                                    SubBryJ(NumSubBry) = lp2
                                    SubBryK(NumSubBry) = lp1
                                    SubBryCnd(NumSubBry) = .DcMT1(.imax, lp2, lp1)
                                    SubBryL(NumSubBry) = .DXM1(.imax) / 2
                                End If
                            End If
                        End If
                    Next
                Next
            Next
            For lp1 As Integer = kStart To .kmax
                For lp3 As Integer = iStart To .imax
                    If MDLExt.PosY Then
                        j1 = 0
                    Else
                        j1 = System.Math.Abs(.pid(lp3, 1, lp1) - 1)
                    End If
                    For lp2 As Integer = jStart To .jmax
                        If j1 = 0 Then
                            If .pid(lp3, lp2, lp1) = 0 Then
                                j1 = 1
                                NumSubBry += 1
                                ' Same rules along Y. A Y face has YL equal to YR on an x2fm plane
                                ' and carries DcMT2 and DXM2 data.
                                SubBryFlg(NumSubBry) = -2
                                SubBryXL(NumSubBry) = .x1fm(lp3 - 1)
                                SubBryXR(NumSubBry) = .x1fm(lp3)
                                SubBryYL(NumSubBry) = .x2fm(lp2 - 1)
                                SubBryYR(NumSubBry) = .x2fm(lp2 - 1)
                                SubBryZL(NumSubBry) = .x3fm(lp1 - 1)
                                SubBryZR(NumSubBry) = .x3fm(lp1)
                                SubBryI(NumSubBry) = lp3
                                SubBryJ(NumSubBry) = lp2
                                SubBryK(NumSubBry) = lp1
                                SubBryCnd(NumSubBry) = .DcMT2(lp3, lp2, lp1)
                                SubBryL(NumSubBry) = .DXM2(lp2) / 2
                            End If

                        ElseIf j1 = 1 Then
                            If .pid(lp3, lp2, lp1) = 1 Then
                                j1 = 0
                                NumSubBry += 1
                                SubBryFlg(NumSubBry) = 2
                                SubBryXL(NumSubBry) = .x1fm(lp3 - 1)
                                SubBryXR(NumSubBry) = .x1fm(lp3)
                                SubBryYL(NumSubBry) = .x2fm(lp2 - 1)
                                SubBryYR(NumSubBry) = .x2fm(lp2 - 1)
                                SubBryZL(NumSubBry) = .x3fm(lp1 - 1)
                                SubBryZR(NumSubBry) = .x3fm(lp1)
                                SubBryI(NumSubBry) = lp3
                                SubBryJ(NumSubBry) = lp2 - 1
                                SubBryK(NumSubBry) = lp1
                                SubBryCnd(NumSubBry) = .DcMT2(lp3, lp2 - 1, lp1)
                                SubBryL(NumSubBry) = .DXM2(lp2 - 1) / 2
                            End If
                        End If
                        If lp2 = .jmax Then
                            If MDLExt.PosY Then
                                If .pid(lp3, lp2, lp1) = 0 Then
                                    NumSubBry += 1
                                    SubBryFlg(NumSubBry) = 2
                                    SubBryXL(NumSubBry) = .x1fm(lp3 - 1)
                                    SubBryXR(NumSubBry) = .x1fm(lp3)
                                    SubBryYL(NumSubBry) = .x2fm(.jmax)
                                    SubBryYR(NumSubBry) = .x2fm(.jmax)
                                    SubBryZL(NumSubBry) = .x3fm(lp1 - 1)
                                    SubBryZR(NumSubBry) = .x3fm(lp1)
                                    SubBryI(NumSubBry) = lp3
                                    SubBryJ(NumSubBry) = .jmax
                                    SubBryK(NumSubBry) = lp1
                                    SubBryCnd(NumSubBry) = .DcMT2(lp3, .jmax, lp1)
                                    SubBryL(NumSubBry) = .DXM2(.jmax) / 2
                                End If
                            End If
                        End If
                    Next
                Next
            Next
            For lp2 As Integer = jStart To .jmax
                For lp3 As Integer = iStart To .imax
                    If MDLExt.PosZ Then
                        k1 = 0
                    Else
                        k1 = System.Math.Abs(.pid(lp3, lp2, 1) - 1)
                    End If
                    For lp1 As Integer = kStart To .kmax
                        If k1 = 0 Then
                            If .pid(lp3, lp2, lp1) = 0 Then
                                k1 = 1
                                NumSubBry += 1
                                ' Same rules along Z. A Z face has ZL equal to ZR on an x3fm plane
                                ' and carries DcMT3 and DXM3 data.
                                SubBryFlg(NumSubBry) = -3
                                SubBryXL(NumSubBry) = .x1fm(lp3 - 1)
                                SubBryXR(NumSubBry) = .x1fm(lp3)
                                SubBryYL(NumSubBry) = .x2fm(lp2 - 1)
                                SubBryYR(NumSubBry) = .x2fm(lp2)
                                SubBryZL(NumSubBry) = .x3fm(lp1 - 1)
                                SubBryZR(NumSubBry) = .x3fm(lp1 - 1)
                                SubBryI(NumSubBry) = lp3
                                SubBryJ(NumSubBry) = lp2
                                SubBryK(NumSubBry) = lp1
                                SubBryCnd(NumSubBry) = .DcMT3(lp3, lp2, lp1)
                                SubBryL(NumSubBry) = .DXM3(lp1) / 2
                            End If

                        ElseIf k1 = 1 Then
                            If .pid(lp3, lp2, lp1) = 1 Then
                                k1 = 0
                                NumSubBry += 1
                                SubBryFlg(NumSubBry) = 3
                                SubBryXL(NumSubBry) = .x1fm(lp3 - 1)
                                SubBryXR(NumSubBry) = .x1fm(lp3)
                                SubBryYL(NumSubBry) = .x2fm(lp2 - 1)
                                SubBryYR(NumSubBry) = .x2fm(lp2)
                                SubBryZL(NumSubBry) = .x3fm(lp1 - 1)
                                SubBryZR(NumSubBry) = .x3fm(lp1 - 1)
                                SubBryI(NumSubBry) = lp3
                                SubBryJ(NumSubBry) = lp2
                                SubBryK(NumSubBry) = lp1 - 1
                                SubBryCnd(NumSubBry) = .DcMT3(lp3, lp2, lp1 - 1)
                                SubBryL(NumSubBry) = .DXM3(lp1 - 1) / 2
                            End If
                        End If
                        If lp1 = .kmax Then
                            If MDLExt.PosZ Then
                                If .pid(lp3, lp2, lp1) = 0 Then
                                    NumSubBry += 1
                                    SubBryFlg(NumSubBry) = 3
                                    SubBryXL(NumSubBry) = .x1fm(lp3 - 1)
                                    SubBryXR(NumSubBry) = .x1fm(lp3)
                                    SubBryYL(NumSubBry) = .x2fm(lp2 - 1)
                                    SubBryYR(NumSubBry) = .x2fm(lp2)
                                    SubBryZL(NumSubBry) = .x3fm(.kmax)
                                    SubBryZR(NumSubBry) = .x3fm(.kmax)
                                    SubBryI(NumSubBry) = lp3
                                    SubBryJ(NumSubBry) = lp2
                                    SubBryK(NumSubBry) = .kmax
                                    SubBryCnd(NumSubBry) = .DcMT3(lp3, lp2, .kmax)
                                    SubBryL(NumSubBry) = .DXM3(.kmax) / 2
                                End If
                            End If
                        End If
                    Next
                Next
            Next
        End With
        GlbModelE.EMod = savedMdl
    End Sub
    '---------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Create the interface information for MuSES based upon 2 models.  The boundary model is subdivided or minimized.
    ''' This includes calling the function of SubBry2 which reorders the models.
    ''' </summary>
    ''' <param name="pMdl">The smaller model we are exporting.</param>
    ''' <param name="cMdl">The master model which is contained within the pMdl, but tends to be larger</param>
    ''' <returns>The count of the interfaces and then the interface information</returns>
    ''' <remarks></remarks>
    Public Function Create_Interface_Info_Lines(ByVal pMdl As EModel, ByVal cMdl As EModel, ByVal blnIntAir As Boolean) As List(Of String)
        ' Pairs each cMdl sub-boundary with the pMdl mesh cells that face it across the same
        ' plane, and returns a count line followed by one line per pair. cMdl is meshed and
        ' scanned by SubBry2 first; when blnIntAir is set, a temporary solid fills its shadow
        ' regions during that scan. pMdl is then meshed and its grids computed, and its mesh
        ' arrays are matched against cMdl's SubBry arrays.
        Dim lstOut As New List(Of String)

        Dim prevNdx, currNdx, nextNdx As Long
        Dim x0, x1, y0, y1, z0, z1 As Long

        ' GAP is a tenth of the tolerance of the model current at entry, and it is the match
        ' distance between cMdl sub-boundaries and pMdl mesh faces.
        Dim GAP As Double = EMod.Tolerance * 0.1
        Dim atmp As Double
        Dim ll1, ll2 As Double
        Dim kkk As Integer
        Dim tmpSolidName As String = ""
        Dim tmpMdl As EModel = GlbModelE.EMod
        Try
            Dim ext As New GlbMultiSys.Extent
            'Determine
            If pMdl.FirstXkeyVal + EMod.Tolerance < cMdl.FirstXkeyVal Then
                ext.NegX = True
            Else
                ext.NegX = False
            End If
            If pMdl.FirstYkeyVal + EMod.Tolerance < cMdl.FirstYkeyVal Then
                ext.NegY = True
            Else
                ext.NegY = False
            End If
            If pMdl.FirstZkeyVal + EMod.Tolerance < cMdl.FirstZkeyVal Then
                ext.NegZ = True
            Else
                ext.NegZ = False
            End If
            If pMdl.LastXkeyVal > EMod.Tolerance + cMdl.LastXkeyVal Then
                ext.PosX = True
            Else
                ext.PosX = False
            End If
            If pMdl.LastYkeyVal > EMod.Tolerance + cMdl.LastYkeyVal Then
                ext.PosY = True
            Else
                ext.PosY = False
            End If
            If pMdl.LastZkeyVal > EMod.Tolerance + cMdl.LastZkeyVal Then
                ext.PosZ = True
            Else
                ext.PosZ = False
            End If

            Dim SubBryFile As String = pMdl.FilePath & "\SubBry.dat"
            GlbModelE.EMod = cMdl
            If cMdl.MeshProperties.MeshCreated = False Then
                cMdl.MeshProperties.Create_Mesh(0, 0, 0, 0, 0)
            Else
                cMdl.MeshProperties.mesh()
            End If
            Dim shadowRegions As List(Of GlbGeom.Region)

            ' With blnIntAir, the shadow regions of cMdl become blocks of a temporary solid so
            ' that SubBry2 scans them as material. The solid is deleted right after the scan.
            If blnIntAir Then
                shadowRegions = New List(Of GlbGeom.Region)
                shadowRegions = getShadowBlocksFromModel(blnIntAir, False)
                Dim solid As GlbGeom.Solid_Imported = New GlbGeom.Solid_Imported()
                Dim mat As MaterialE = Nothing
                ' The search starts at index 1, so the first material is never chosen, and stops
                ' at the first non-fluid one. If every material from index 1 on is fluid, mat ends
                ' as the last one, so the exception below fires only with fewer than two
                ' materials.
                If GlbModelE.EMod.Materials_Model.Count > 1 Then
                    mat = GlbModelE.EMod.Materials_Model(1)
                    For mtInt As Integer = 1 To GlbModelE.EMod.Materials_Model.Count - 1
                        mat = GlbModelE.EMod.Materials_Model(mtInt)
                        If Not GlbMat.MaterialE.isMaterialFluid(mat) Then Exit For
                    Next
                End If
                If mat Is Nothing Then Throw New Exception("No solid materials exist in the model. Please create geometry with solid materials")
                User.incMultiFuncLevel()

                ' A numbered Delete_Me_ name from getNextNameIndexDict, so the solid can be found
                ' and deleted after the scan.
                tmpSolidName = "Delete_Me_" & User.getNextNameIndexDict("Delete_Me_", EMod.Solids_Dict)

                solid.Create_solid_helper(tmpSolidName, "Global", mat.Name, EMod.CurrentPart.Name, "", EMod.CurrentPart.AssemblyPtr.Name, "True", "False", 0, 0, 0, "True", "0", "", False)

                Dim regCnt As Integer = 0
                For Each reg As Region In shadowRegions
                    Dim bk As Block = New Block
                    ' One block per shadow region, numbered from 0, all on the temporary solid.
                    bk.create_block(tmpSolidName, regCnt, reg.X1, reg.Y1, reg.Z1, reg.X2, reg.Y2, reg.Z2, "False", "Global", "", "0", "0", True)
                    regCnt += 1
                Next
                User.decMultiFuncLevel()
                EMod.Block_Priority()
                ' Both branches end with the same SubBry2 call on cMdl. They differ only in
                ' whether the temporary blocks are present.
                SubBry2(SubBryFile, cMdl, ext)
                If tmpSolidName <> "" Then
                    Dim solid2 As Solid = New Solid
                    User.incMultiFuncLevel()
                    solid2.delete_solid(tmpSolidName)
                    EMod.Block_Priority()
                    User.decMultiFuncLevel()
                End If
            Else
                SubBry2(SubBryFile, cMdl, ext)
            End If

            User.DoEvents()
            ' From here pMdl is the global model. The SubBry arrays still hold cMdl's faces, which
            ' are read below against pMdl's mesh.
            GlbModelE.EMod = pMdl
            If pMdl.MeshProperties.MeshCreated = False Then
                pMdl.MeshProperties.Create_Mesh(0, 0, 0, 0, 0)
            Else
                pMdl.MeshProperties.mesh()
            End If
            CalcMatGrid(False)
            EMod.MeshProperties.CalcPID()
            EMod.MeshProperties.CalcDcMT123()

            With EMod.MeshProperties
                ' The interface lists are made new on every call, so rows from an earlier call are
                ' dropped.
                IntfaceMx = 0
                intFaceAs = New List(Of Double)
                intFaceI1s = New List(Of Long)
                intFaceI2s = New List(Of Long)
                intFaceJ1s = New List(Of Long)
                intFaceJ2s = New List(Of Long)
                intFaceK1s = New List(Of Long)
                intFaceK2s = New List(Of Long)
                intFaceFlg1s = New List(Of Long)
                intFaceFlg2s = New List(Of Long)
                intFaceL1s = New List(Of Double)
                intFaceL2s = New List(Of Double)

                intFaceCnd1s = New List(Of Double)
                intFaceCnd2s = New List(Of Double)

                Dim jj, kk As Short
                Dim rY, rZ, rX As Double

                For kkk = 1 To SubBryMx
                    If Math.Abs(SubBryFlg(kkk)) = 1 Then
                        ' Finds the pMdl X mesh face within GAP of the sub-boundary's plane;
                        ' prevNdx is that face's index. No match throws, and the Catch below
                        ' restores the model and throws the error again.
                        For jj = 0 To .imax
                            If System.Math.Abs(.x1fm(jj) - SubBryXL(kkk)) < GAP Then
                                prevNdx = jj
                                GoTo X_NEGATIVE
                            End If
                        Next jj
                        Throw New Exception("Sub-Boundary does not match any element face (X Dir)")
X_NEGATIVE:
                        'COLLECT SMALLER SIZED ELEMENTS
                        For jj = 0 To .jmax
                            If .x2fm(jj) - GAP > SubBryYL(kkk) Then
                                y0 = jj
                                For kk = y0 To .jmax
                                    If .x2fm(kk) + GAP > SubBryYR(kkk) Then
                                        y1 = kk
                                        GoTo FINISH_X_NEGATIVE_jj
                                    End If
                                Next
                            End If
                        Next
FINISH_X_NEGATIVE_jj:
                        For jj = 0 To .kmax
                            If .x3fm(jj) - GAP > SubBryZL(kkk) Then
                                z0 = jj
                                For kk = z0 To .kmax
                                    If .x3fm(kk) + GAP > SubBryZR(kkk) Then
                                        z1 = kk
                                        GoTo FINISH_X_NEGATIVE_kk
                                    End If
                                Next
                            End If
                        Next
FINISH_X_NEGATIVE_kk:
                        For jj = z0 To z1
                            For kk = y0 To y1
                                ' Overlap of cell kk with the sub-boundary along Y. In the example
                                ' above the three cells give 0.5, 1 and 0.5, which add up to the
                                ' full span of 2.
                                rY = Math.Min(.x2fm(kk), SubBryYR(kkk)) - Math.Max(.x2fm(kk - 1), SubBryYL(kkk))
                                rZ = Math.Min(.x3fm(jj), SubBryZR(kkk)) - Math.Max(.x3fm(jj - 1), SubBryZL(kkk))
                                IntfaceMx += 1

                                ' The pMdl cell indices on the plane go into J1 and K1, and the
                                ' cMdl side comes straight from the SubBry arrays.
                                SetNextFaceA(rY * rZ)
                                SetNextFaceJ1(kk)
                                SetNextFaceK1(jj)


                                SetNextFaceL2(SubBryL(kkk))
                                SetNextFaceI2(SubBryI(kkk))
                                SetNextFaceJ2(SubBryJ(kkk))
                                SetNextFaceK2(SubBryK(kkk))
                                SetNextFaceCnd2(SubBryCnd(kkk))

                                ' A -1 face is where cMdl's run begins. The pMdl cell taken is
                                ' prevNdx, whose upper face is the plane, so it lies on the
                                ' negative side; a +1 face takes prevNdx + 1 on the positive side.
                                ' Example: x1fm = 0, 1, 2, 3 with the plane at 2 gives prevNdx =
                                ' 2, the cell from 1 to 2. Flg1 is the negative of Flg2 in each
                                ' branch.
                                If SubBryFlg(kkk) = -1 Then
                                    SetNextFaceL1(.DXM1(prevNdx) / 2)
                                    SetNextFaceI1(prevNdx)
                                    SetNextFaceCnd1(.DcMT1(prevNdx, kk, jj))
                                    SetNextFaceFlg1(1)
                                    SetNextFaceFlg2(-1)
                                ElseIf SubBryFlg(kkk) = 1 Then
                                    SetNextFaceL1(.DXM1(prevNdx + 1) / 2)
                                    SetNextFaceI1(prevNdx + 1)
                                    SetNextFaceCnd1(.DcMT1(prevNdx + 1, kk, jj))
                                    SetNextFaceFlg1(-1)
                                    SetNextFaceFlg2(1)
                                Else
                                    SetNextFaceL1(0)
                                    SetNextFaceI1(0)
                                    SetNextFaceCnd1(0)
                                    SetNextFaceFlg1(0)
                                    SetNextFaceFlg2(0)
                                End If
                            Next
                        Next
                    ElseIf Math.Abs(SubBryFlg(kkk)) = 2 Then
                        ' Same matching along Y: nextNdx is the index of the pMdl Y face on the
                        ' plane, and pieces span X and Z.
                        For jj = 0 To .jmax
                            If System.Math.Abs(.x2fm(jj) - SubBryYL(kkk)) < GAP Then
                                nextNdx = jj
                                GoTo Y_NEGATIVE
                            End If
                        Next jj
                        Throw New Exception("Sub-Boundary does not match any element face (Y Dir)")

Y_NEGATIVE:
                        'COLLECT SMALLER SIZED ELEMENTS
                        For jj = 0 To .imax
                            If .x1fm(jj) - GAP > SubBryXL(kkk) Then
                                x0 = jj
                                For kk = x0 To .imax
                                    If .x1fm(kk) + GAP > SubBryXR(kkk) Then
                                        x1 = kk
                                        GoTo Finish_Y_negative_jj
                                    End If
                                Next
                            End If
                        Next
Finish_Y_negative_jj:
                        For jj = 0 To .kmax
                            If .x3fm(jj) - GAP > SubBryZL(kkk) Then
                                z0 = jj
                                For kk = z0 To .kmax
                                    If .x3fm(kk) + GAP > SubBryZR(kkk) Then
                                        z1 = kk
                                        GoTo Finish_Y_negative_kk
                                    End If
                                Next
                            End If
                        Next
Finish_Y_negative_kk:
                        For jj = z0 To z1
                            For kk = x0 To x1
                                rX = Math.Min(.x1fm(kk), SubBryXR(kkk)) - Math.Max(.x1fm(kk - 1), SubBryXL(kkk))
                                rZ = Math.Min(.x3fm(jj), SubBryZR(kkk)) - Math.Max(.x3fm(jj - 1), SubBryZL(kkk))
                                IntfaceMx += 1
                                SetNextFaceA(rX * rZ)
                                SetNextFaceI1(kk)
                                SetNextFaceK1(jj)

                                SetNextFaceL2(SubBryL(kkk))
                                SetNextFaceI2(SubBryI(kkk))
                                SetNextFaceJ2(SubBryJ(kkk))
                                SetNextFaceK2(SubBryK(kkk))
                                SetNextFaceCnd2(SubBryCnd(kkk))

                                ' -2 takes the pMdl cell below the plane, nextNdx, and 2 takes the
                                ' cell above it, nextNdx + 1, as for X.
                                If SubBryFlg(kkk) = -2 Then
                                    SetNextFaceL1(.DXM2(nextNdx) / 2)
                                    SetNextFaceJ1(nextNdx)
                                    SetNextFaceCnd1(.DcMT2(kk, nextNdx, jj))
                                    SetNextFaceFlg1(2)
                                    SetNextFaceFlg2(-2)
                                ElseIf SubBryFlg(kkk) = 2 Then
                                    SetNextFaceL1(.DXM2(nextNdx + 1) / 2)
                                    SetNextFaceJ1(nextNdx + 1)
                                    SetNextFaceCnd1(.DcMT2(kk, nextNdx + 1, jj))
                                    SetNextFaceFlg1(-2)
                                    SetNextFaceFlg2(2)
                                Else
                                    SetNextFaceL1(0)
                                    SetNextFaceJ1(0)
                                    SetNextFaceCnd1(0)
                                    SetNextFaceFlg1(0)
                                    SetNextFaceFlg2(0)
                                End If
                            Next

                        Next
                    ElseIf Math.Abs(SubBryFlg(kkk)) = 3 Then
                        ' Same matching along Z: currNdx is the index of the pMdl Z face on the
                        ' plane, and pieces span X and Y.
                        For jj = 0 To .kmax
                            If System.Math.Abs(.x3fm(jj) - SubBryZL(kkk)) < GAP Then
                                currNdx = jj
                                GoTo Z_posITIVE
                            End If
                        Next jj
                        Throw New Exception("Sub-Boundary does not match any element face (Z Dir)")

Z_posITIVE:
                        'COLLECT SMALLER SIZED ELEMENTS
                        For jj = 0 To .imax
                            If .x1fm(jj) - GAP > SubBryXL(kkk) Then
                                x0 = jj
                                For kk = x0 To .imax
                                    If .x1fm(kk) + GAP > SubBryXR(kkk) Then
                                        x1 = kk
                                        GoTo finish_z_positive_jj
                                    End If
                                Next
                            End If
                        Next
finish_z_positive_jj:
                        For jj = 0 To .jmax
                            If .x2fm(jj) - GAP > SubBryYL(kkk) Then
                                y0 = jj
                                For kk = y0 To .jmax
                                    If .x2fm(kk) + GAP > SubBryYR(kkk) Then
                                        y1 = kk
                                        GoTo finish_z_positive_kk
                                    End If
                                Next
                            End If
                        Next
finish_z_positive_kk:
                        For jj = y0 To y1
                            For kk = x0 To x1
                                rX = Math.Min(.x1fm(kk), SubBryXR(kkk)) - Math.Max(.x1fm(kk - 1), SubBryXL(kkk))
                                rY = Math.Min(.x2fm(jj), SubBryYR(kkk)) - Math.Max(.x2fm(jj - 1), SubBryYL(kkk))
                                IntfaceMx += 1
                                SetNextFaceA(rX * rY)
                                SetNextFaceI1(kk)
                                SetNextFaceJ1(jj)

                                SetNextFaceL2(SubBryL(kkk))
                                SetNextFaceI2(SubBryI(kkk))
                                SetNextFaceJ2(SubBryJ(kkk))
                                SetNextFaceK2(SubBryK(kkk))
                                SetNextFaceCnd2(SubBryCnd(kkk))
                                ' -3 takes the pMdl cell below the plane, currNdx, and 3 takes the
                                ' cell above it, currNdx + 1.
                                If SubBryFlg(kkk) = -3 Then
                                    SetNextFaceL1(.DXM3(currNdx) / 2)
                                    SetNextFaceK1(currNdx)
                                    SetNextFaceCnd1(.DcMT3(kk, jj, currNdx))
                                    SetNextFaceFlg1(3)
                                    SetNextFaceFlg2(-3)
                                ElseIf SubBryFlg(kkk) = 3 Then
                                    SetNextFaceL1(.DXM3(currNdx + 1) / 2)
                                    SetNextFaceK1(currNdx + 1)
                                    SetNextFaceCnd1(.DcMT3(kk, jj, currNdx + 1))
                                    SetNextFaceFlg1(-3)
                                    SetNextFaceFlg2(3)
                                Else
                                    SetNextFaceL1(0)
                                    SetNextFaceK1(0)
                                    SetNextFaceCnd1(0)
                                    SetNextFaceFlg1(0)
                                    SetNextFaceFlg2(0)
                                End If
                            Next
                        Next
                    End If 'If Math.Abs(.SubBryFlg(kkk)) = 1
                Next 'Next kkk
                ' The first line is the number of pairs. With Option Strict Off the Long is turned
                ' into its text.
                lstOut.Add(IntfaceMx)

                For kkk = 1 To CInt(IntfaceMx)
                    ll1 = GetIntFaceL1(kkk)
                    ll2 = GetIntFaceL2(kkk)
                    atmp = GetIntFaceA(kkk)
                    ' Lengths are converted in place. Area has units of length squared, so the
                    ' length conversion is applied to it twice.
                    User.Convert_Value_To_SI(ll1, GlbUnitE.EnumUnitE.Length)
                    User.Convert_Value_To_SI(ll2, GlbUnitE.EnumUnitE.Length)
                    User.Convert_Value_To_SI(atmp, GlbUnitE.EnumUnitE.Length)
                    User.Convert_Value_To_SI(atmp, GlbUnitE.EnumUnitE.Length)
                    ' Each row holds the number, then the pMdl side (conductivity, half width, i,
                    ' j, k, flag), then the cMdl side in the same order, and then the area.
                    lstOut.Add(kkk & "  " & Format(GetIntFaceCnd1(kkk), "#.00000000e+00") & "   " & Format(ll1, "#.00000000e+00") & "   " & GetIntFaceI1(kkk) & "   " & GetIntFaceJ1(kkk) & "   " & GetIntFaceK1(kkk) & "   " & GetIntFaceFlg1(kkk) & "     " & Format(GetIntFaceCnd2(kkk), "#.00000000e+00") & "   " & Format(ll2, "#.00000000e+00") & "   " & GetIntFaceI2(kkk) & "   " & GetIntFaceJ2(kkk) & "   " & GetIntFaceK2(kkk) & "   " & GetIntFaceFlg2(kkk) & "     " & Format(atmp, "#.00000000e+00"))
                Next kkk
            End With
            ' The model that was current on entry is restored, here and on failure.
            GlbModelE.EMod = tmpMdl
            Return lstOut
        Catch ex As Exception
            ' Closes file numbers 2 and 1, puts back the model current at entry and throws the
            ' error again.
            FileClose(2)
            FileClose(1)
            GlbModelE.EMod = tmpMdl
            Throw ex
        End Try



    End Function

    ''' <summary>
    ''' Writes the nodes and elements of projE.MSData as fixed-width records: a header with the node
    ''' and element counts, one record per node with its scaled coordinates, one per element with
    ''' the numbers of its four nodes, and a fixed closing block. Numbers are 1-based positions in
    ''' lstEltNodes and lstElts, so neither list may change between this file and the interface file
    ''' that refers to it.
    ''' </summary>
    Public Sub Export_MuSES_File(ByVal fileName As String)

        Dim fs As New FileStream(fileName, FileMode.Create)
        Dim sw As New System.IO.StreamWriter(fs, System.Text.Encoding.ASCII)
        sw.WriteLine("25       0       0       1       0       0       0       0       0")
        sw.WriteLine("ElectroFlo to Muses Translation (Version 1.0)")
        Dim sp7 As String = "       "

        Dim numElts As Integer = projE.MSData.lstElts.Count
        Dim numNodes As Integer = projE.MSData.lstEltNodes.Count
        ' The counts are the list sizes when written, and the loops below write one record per
        ' entry.
        sw.WriteLine("26       0       0       1" & sp7 & numNodes & sp7 & numElts & sp7 & "1       1       0")
        sw.WriteLine(Format(Today, "MM/dd/yy") & "   " & Format(TimeOfDay, "hh:mm:ss") & "   2.5")

        'create a dictionary of nodes and their associating x y z key values.
        GlbModelE.EMod.UnitChange = GlbModelE.EMod.LengthUnit.ConversionMult
        Dim nodNdx As Integer = 0

        Dim qq As String = " "
        Dim Xs, Ys, Zs As String
        For Each kydNode As MultiSysData.EltNode In projE.MSData.lstEltNodes
            ' IndexOf gives the 1-based node number, which the element records below reuse. It
            ' matches them because both read the same list.
            nodNdx = projE.MSData.lstEltNodes.IndexOf(kydNode) + 1

            ' RSet right-aligns the node number in eight characters.
            sw.WriteLine(" 1" & RSet(nodNdx, 8) & "       0       2       0       0       0       0       0")
            ' Coordinates are key values multiplied by UnitChange, which is set above from the
            ' model's length unit.
            Dim val As Double = kydNode.skeyX.ValNK * GlbModelE.EMod.UnitChange
            Xs = Format(val, "#.000000000E+0")
            ' A leading space on non-negative values takes the place of the minus sign, so the
            ' columns line up.
            If val >= 0 Then Xs = " " & Xs
            val = kydNode.skeyY.ValNK * GlbModelE.EMod.UnitChange
            Ys = Format(val, "#.000000000E+0")
            If val >= 0 Then Ys = " " & Ys
            val = kydNode.skeyZ.ValNK * GlbModelE.EMod.UnitChange
            Zs = Format(val, "#.000000000E+0")
            If val >= 0 Then Zs = " " & Zs
            sw.WriteLine(qq & Xs & qq & Ys & qq & Zs)
            sw.WriteLine("1G       6       0       0  000000")
        Next

        Dim eltNum, nodeNdx0 As Integer
        eltNum = 1
        ' nodeNdx0 stays 1 for every element record.
        nodeNdx0 = 1

        For Each elt As MultiSysData.Element In projE.MSData.lstElts
            eltNum = projE.MSData.lstElts.IndexOf(elt) + 1
            sw.WriteLine(" 2" & RSet(eltNum, 8) & "       4       2       0       0       0       0       0")
            sw.WriteLine("       4       0" & RSet(nodeNdx0, 8) & "       0 0.000000000E+00 0.000000000E+00 0.000000000E+00")
            Dim ndNum1, ndNum2, ndNum3, ndNum4 As Integer
            ' Every node of an element in lstElts lists that element, so Create_Nodes_Elts keeps
            ' it and IndexOf finds it. A node missing from the list would be written as 0.
            ndNum1 = projE.MSData.lstEltNodes.IndexOf(elt.Node1) + 1
            ndNum2 = projE.MSData.lstEltNodes.IndexOf(elt.Node2) + 1
            ndNum3 = projE.MSData.lstEltNodes.IndexOf(elt.Node3) + 1
            ndNum4 = projE.MSData.lstEltNodes.IndexOf(elt.Node4) + 1
            sw.WriteLine(RSet(ndNum1, 8) & RSet(ndNum2, 8) & RSet(ndNum3, 8) & RSet(ndNum4, 8))

        Next
        ' Closing block, written unchanged on every export.
        sw.WriteLine(" 3    1001       4      20       0       0       0       0       0")
        Dim txt As String = " 0.000000000E+00 0.000000000E+00 0.000000000E+00 0.000000000E+00 0.000000000E+00"
        sw.WriteLine(txt)
        sw.WriteLine(" 0.000000000E+00 0.000000000E+00 0.400000000E+01 0.000000000E+00 0.000000000E+00")
        sw.WriteLine(" 0.000000000E+00 0.000000000E+00 0.000000000E+00 0.000000000E+00 1.000000000E-03")
        sw.WriteLine(" 0.000000000E+00 0.000000000E+00 1.000000000E-03 0.000000000E+00 1.000000000E-03")
        For k As Integer = 1 To 15
            sw.WriteLine(txt)
        Next
        sw.WriteLine(" 0.000000000E+00")
        sw.WriteLine(" 4       1    1001       2       4       4       0       8       0")
        sw.WriteLine(" " & Format(1001, "#.000000000E+00") & "                                                 0.100000000E+01")
        sw.WriteLine(" 0.100000000E+01 0.100000000E+01 0.100000000E+01")
        sw.WriteLine("99       0       0       1       0       0       0       0       0")

        sw.Flush()
        sw.Close()
        fs.Close()
    End Sub

    ''' <summary>
    ''' Returns boxes covering the cells of SolidGrid equal to -1, after the fluid, grouped-fluid
    ''' and solid grids are recomputed for the current model. With no X key points it returns an
    ''' empty list before touching any grid.
    ''' </summary>
    Public Function getShadowBlocksFromModel(ByVal InternalAir As Boolean, Optional ByVal AssumeHiddenBlocksAreFluid As Boolean = False) As List(Of Region)

        If EMod.MeshProperties.KeyPntsX.Count = 0 Then
            Return New List(Of Region)
        End If
        ' AssumeHiddenBlocksAreFluid selects the visible-only fluid grid.
        If AssumeHiddenBlocksAreFluid Then
            CalcFluidGrid_VisibleOnly()
        Else
            CalcFluidGrid()
        End If

        CalcGroupedFluidGrid()
        CalcSolidGrid(InternalAir)
        Return CreateShadowBlocksFromFluidGrid(SolidGrid, 0, False)
    End Function

    ''' <summary>Creates the shadow blocks assuming that every block has a fluid
    ''' and only takes blocks that are not hidden. This is only utilized for MuSES and
    ''' 3D result exporting.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function getShadowBlocksFor3DResult() As List(Of Region)

        ' Unlike getShadowBlocksFromModel, this skips CalcGroupedFluidGrid and always passes False
        ' to CalcSolidGrid.
        If EMod.MeshProperties.KeyPntsX.Count = 0 Then
            Return New List(Of Region)
        End If
        CalcFluidGrid_VisibleOnly()
        CalcSolidGrid(False)
        Return CreateShadowBlocksFromFluidGrid(SolidGrid, 0, False)
    End Function


    ''' <summary>
    ''' Computes the same grids as getShadowBlocksFromModel with the default fluid grid, but
    ''' collects cells equal to 0 instead of -1.
    ''' </summary>
    Public Function getOuterShadowBlocksFromModel(ByVal InternalAir As Boolean) As List(Of Region)
        If EMod.MeshProperties.KeyPntsX.Count = 0 Then
            Return New List(Of Region)
        End If
        CalcFluidGrid()
        CalcGroupedFluidGrid()
        CalcSolidGrid(InternalAir)
        Return CreateShadowBlocksFromFluidGrid(SolidGrid, 0, True)
    End Function

    ''' <summary>
    ''' Covers every cell holding the searched value with boxes, working greedily in index order.
    ''' From the first unclaimed cell, a box grows along i while cells match, then along j while a
    ''' whole row of that width matches, then along k while a whole slab matches. Its cells are set
    ''' to the running count isrb so no later box takes them. Grid is an array, so passing it ByVal
    ''' still lets this method change the caller's array. Cell n maps to the key point span from n
    ''' to n + 1.
    ''' </summary>
    Public Function CreateShadowBlocksFromFluidGrid(ByVal Grid As Integer(,,), ByVal isrb As Integer, Optional ByVal outerRegion As Boolean = False) As List(Of Region)
        Dim fluidIndx As Short = -1
        ' The searched value is -1, or 0 for outer regions. Box marks start at isrb + 1, which is
        ' 1 for the callers here, so a mark never equals the searched value.
        If outerRegion Then fluidIndx = 0
        'Creats a list of values that are unique for a region
        Dim lst As New List(Of Region)

        'Create a tempory block to represent each contguous sub block within the fluid region
        If Grid.Rank = 3 Then
            ' A grid with an empty dimension yields no boxes.
            If Grid.GetLength(0) <> 0 And Grid.GetLength(1) <> 0 And Grid.GetLength(2) <> 0 Then

                For l As Integer = 0 To Grid.GetLength(0) - 1
                    For m As Integer = 0 To Grid.GetLength(1) - 1
                        For n As Integer = 0 To Grid.GetLength(2) - 1

                            'grab the largest i,j & k values for the contiguous area
                            If Grid(l, m, n) = fluidIndx Then

                                isrb += 1 'counter for how many shadow blocks are created 

                                Dim lx, ly, lz As Integer
                                'figure out the size of the contiguous block starting at pt lx,ly,lz
                                lx = 1
                                ' Example: a row of cells -1, -1, 5 along i starting at l = 0
                                ' gives lx = 2, so the box spans KeyPntsX(0) to KeyPntsX(2).
                                For i As Integer = l + 1 To Grid.GetLength(0) - 1
                                    If Grid(i, m, n) = fluidIndx Then
                                        Grid(i, m, n) = isrb
                                        lx += 1
                                    Else
                                        Exit For
                                    End If
                                Next
                                ly = 1
                                ' Row j joins the box only if every cell from l to l + lx - 1
                                ' matches. The first row that fails ends the growth at
                                ' EndLoopForY.
                                For j As Integer = m + 1 To Grid.GetLength(1) - 1
                                    For i As Integer = l To l + lx - 1
                                        If Grid(i, j, n) = fluidIndx Then

                                        Else
                                            GoTo EndLoopForY
                                        End If
                                    Next
                                    ly += 1
                                Next
EndLoopForY:
                                lz = 1
                                For k As Integer = n + 1 To Grid.GetLength(2) - 1
                                    For j As Integer = m To m + ly - 1
                                        For i As Integer = l To l + lx - 1
                                            If Grid(i, j, k) = fluidIndx Then

                                            Else
                                                GoTo EndLoopForZ
                                            End If
                                        Next
                                    Next
                                    lz += 1
                                Next
EndLoopForZ:
                                'Now fill those values in grid to the new counted value (isrb)
                                For k As Integer = n To n + lz - 1
                                    For j As Integer = m To m + ly - 1
                                        For i As Integer = l To l + lx - 1
                                            Grid(i, j, k) = isrb
                                        Next
                                    Next
                                Next

                                'Now put the area in a shadow block
                                Dim z1s, x1s, y1s As Double
                                Dim z2s, x2s, y2s As Double

                                Dim blk As ShadowBlock = New ShadowBlock()

                                With EMod.MeshProperties
                                    x1s = .KeyPntsX(l).XK
                                    ' l + lx is one past the box's last cell, so it is the key
                                    ' point on the box's upper side.
                                    x2s = .KeyPntsX(l + lx).XK
                                    y1s = .KeyPntsY(m).XK
                                    y2s = .KeyPntsY(m + ly).XK
                                    z1s = .KeyPntsZ(n).XK
                                    z2s = .KeyPntsZ(n + lz).XK

                                End With
                                Dim reg As Region = New Region(x1s, y1s, z1s, x2s, y2s, z2s)


                                lst.Add(reg)

                            End If
                        Next n
                    Next m
                Next l

            End If
        End If
        Return lst
    End Function


    ''' <summary>
    ''' Determines the max value for aspect ratio then creates
    ''' the shadowkeys in x, y, and z for every region
    ''' </summary>
    ''' <param name="aspectRatio">aspect ratio for the longest face of a shadowblock/region</param>
    ''' <remarks></remarks>
    Public Sub ExportModelToMuses(ByVal aspectRatio As Double, ByVal Xmax As Double, ByVal Ymax As Double, ByVal Zmax As Double)
        'First delete all the regions
        projE.MSData.MuSESRegions.Clear()
        ' The regions come from getShadowBlocksFromModel with internal air set.
        ' CreateKeyPlanesForExtEltsMatChange below reads FluidGrid and MatGrid as they stand after
        ' this call.
        projE.MSData.MuSESRegions = getShadowBlocksFromModel(True, False)
        projE.MSData.ShadowKeysX.Clear()
        projE.MSData.ShadowKeysY.Clear()
        projE.MSData.ShadowKeysZ.Clear()

        ' Each region's six bounds become keys, so create_Elts_For_Region can later look them up
        ' by exact value.
        For Each reg As Region In projE.MSData.MuSESRegions
            CreateShadowKeysFromRegion(reg)
        Next
        'The keys have now been set for the regions.  We have yet to unify

        CreateKeyPlanesForExtEltsMatChange()

        ' Splits the key lists and rebuilds the three dictionaries with new ShadowKey objects.
        ' Create_Nodes_Elts must follow, since it builds its nodes on those new keys.
        CreateMuSESMesh(aspectRatio, Xmax, Ymax, Zmax)
        projE.MSData.Create_Nodes_Elts()


        'Hide geometry and mesh so user doesn't see them
        EUtil.hideall()
        Draw_Model(GlbDrawE.DrawEnum.Geometry_Change, True, GlbDrawE.Draw2DWindow.All, False)
        EUtil.showall()
    End Sub

    ''' <summary>
    ''' Refines the key lists in two steps, then replaces the key dictionaries. First, any gap wider
    ''' than Xmax, Ymax or Zmax is split evenly, but only on an axis whose limit is below the
    ''' model's span. Then MuSESmesh is called on the XY, XZ and YZ pairs in turn, starting over at
    ''' XY after every split, until no pair needs one. An aspectRatio of zero or less turns the
    ''' second step off.
    ''' </summary>
    Public Sub CreateMuSESMesh(ByVal aspectRatio As Double, ByVal Xmax As Double, ByVal Ymax As Double, ByVal Zmax As Double)

        ' VB creates a separate new list for each name in a Dim ... As New statement.
        Dim lstX, lstY, lstZ As New List(Of Double)


        'Add to lists

        For Each ky As UserKey In projE.MSData.ShadowKeysX.Values
            lstX.Add(ky.ValNK)
        Next
        For Each ky As UserKey In projE.MSData.ShadowKeysY.Values
            lstY.Add(ky.ValNK)
        Next
        For Each ky As UserKey In projE.MSData.ShadowKeysZ.Values
            lstZ.Add(ky.ValNK)
        Next
        lstX.Sort()
        lstY.Sort()
        lstZ.Sort()

        'BEFORE ANY OF THIS REFINEMENT...
        'ADD THE Max Splits....now
        If Xmax < EMod.LastXkeyVal - EMod.FirstXkeyVal Then
            ' Split points are appended after the existing values and sorted in below.
            MuSESmeshMaxSplit(Xmax, lstX)
        End If
        If Ymax < EMod.LastYkeyVal - EMod.FirstYkeyVal Then
            MuSESmeshMaxSplit(Ymax, lstY)
        End If
        If Zmax < EMod.LastZkeyVal - EMod.FirstZkeyVal Then
            MuSESmeshMaxSplit(Zmax, lstZ)
        End If

        ' Split points were appended at the end, so the lists are sorted again before MuSESmesh
        ' reads neighbouring values.
        lstX.Sort()
        lstY.Sort()
        lstZ.Sort()
        'Then for each shadowblock, make sure XY, XZ, and YZ keys are added as needed
        'FIRST IS XY, THEN XZ, THEN LAST IS YZ
        Dim bln As Boolean = False
        If aspectRatio > 0 Then
            Do


                ' Each MuSESmesh call makes at most one split and returns True when it made one.
                ' The Do loop repeats until a full round of the three pairs makes none.
                bln = MuSESmesh(aspectRatio, lstX, lstY)
                If bln = False Then bln = MuSESmesh(aspectRatio, lstX, lstZ)

                If bln = False Then bln = MuSESmesh(aspectRatio, lstY, lstZ)
            Loop While bln = True
        End If


        'Need to remove the old keys.  They don't yet have an index.  
        projE.MSData.ShadowKeysX.Clear()
        projE.MSData.ShadowKeysY.Clear()
        projE.MSData.ShadowKeysZ.Clear()

        'Add to Shadow Key Dictionaries
        For Each x As Double In lstX
            ' Each value becomes a dictionary key, so equal values would make Add throw
            ' ArgumentException.
            Dim sky As MultiSysData.ShadowKey = New MultiSysData.ShadowKey()
            sky.ValNK = x
            sky.Coord = "X"
            projE.MSData.ShadowKeysX.Add(x, sky)
        Next
        For Each y As Double In lstY
            Dim sky As MultiSysData.ShadowKey = New MultiSysData.ShadowKey()
            sky.ValNK = y
            sky.Coord = "Y"
            projE.MSData.ShadowKeysY.Add(y, sky)
        Next
        For Each z As Double In lstZ
            Dim sky As MultiSysData.ShadowKey = New MultiSysData.ShadowKey()
            sky.ValNK = z
            sky.Coord = "Z"
            projE.MSData.ShadowKeysZ.Add(z, sky)
        Next

    End Sub


    ''' <summary>
    ''' Splits each gap longer than max into the fewest equal parts no longer than max. Example:
    ''' keys 0 and 10 with max 3 give ceil(10 / 3) = 4 parts of 2.5, adding 2.5, 5 and 7.5. New
    ''' points are appended after the scan, so the scan never sees them, and callers sort
    ''' afterwards.
    ''' </summary>
    Public Sub MuSESmeshMaxSplit(ByVal max As Double, ByRef lst As List(Of Double))
        'If a keypoint space is larger than the max, then add it in splitting it into the correct space
        Dim lstRet As New List(Of Double)
        For indx As Integer = 0 To lst.Count - 2
            Dim prev As Double = lst(indx)
            Dim nxt As Double = lst(indx + 1)
            Dim pnNxt As Double = nxt - prev
            Dim lim As Integer = 0
            If pnNxt > max Then
                'then if the current space is larger than the slope allowed

                lim = System.Math.Ceiling(pnNxt / max)
                Dim intsp As Double = pnNxt / lim
                For i As Integer = 1 To lim - 1
                    Dim rd As Double = prev + i * intsp
                    lstRet.Add(rd)
                Next
            End If
        Next

        For Each d As Double In lstRet
            lst.Add(d)
        Next

    End Sub


    Public Function MuSESmesh(ByVal ar As Double, ByRef lstX As List(Of Double), ByRef lstY As List(Of Double)) As Boolean

        ' Looks for the first cell of the lstX by lstY grid whose short side over long side is
        ' below ar. It splits the longer side's interval along the whole axis into ceil(ar /
        ' ratio) equal parts, then returns True. Example with ar = 0.5: dx = 4 and dy = 1 give a
        ' ratio of 0.25, so dx is split into 2 parts of 2; the ratio is then 0.5 and no longer
        ' below ar. A square cell is never split. An ar above 1 is a maximum of long side over
        ' short side and is taken as its inverse, so 5 works as 0.2. A split that would make the
        ' longer side shorter than the other is not made, as the cell would then fail the other
        ' way and be split back without end; such a cell is left as it is.
        If ar > 1 Then ar = 1 / ar
        Dim lstRetX As New List(Of Double)
        Dim lstRetY As New List(Of Double)
        For indxX As Integer = 0 To lstX.Count - 2
            Dim prevX As Double = lstX(indxX)
            Dim nxtX As Double = lstX(indxX + 1)
            Dim pnNxtX As Double = nxtX - prevX
            Dim limX As Integer

            For indxY As Integer = 0 To lstY.Count - 2
                Dim prevY As Double = lstY(indxY)
                Dim nxtY As Double = lstY(indxY + 1)
                Dim pnNxtY As Double = nxtY - prevY
                Dim limY As Integer
                ' asp is the Y gap over the X gap: below 1 the X side is longer, and above 1 the Y
                ' side is.
                Dim asp As Double = pnNxtY / pnNxtX
                'Find aspect ratio of psace
                If asp < 1 AndAlso asp < ar AndAlso System.Math.Ceiling(ar / asp) * asp <= 1 Then
                    limX = System.Math.Ceiling(ar / asp)
                    Dim ln As Double = pnNxtX / limX
                    For i As Integer = 1 To limX - 1
                        Dim rd As Double = prevX + i * ln
                        lstRetX.Add(rd)
                    Next
                    ' Leaves both loops after the first split, so lstRetX or lstRetY holds the
                    ' points of a single gap.
                    GoTo AddVals
                ElseIf asp > 1 Then
                    Dim aspR As Double = 1 / asp
                    If aspR < ar AndAlso System.Math.Ceiling(ar / aspR) * aspR <= 1 Then

                        limY = System.Math.Ceiling(ar / aspR)
                        Dim ln As Double = pnNxtY / limY
                        For i As Integer = 1 To limY - 1
                            Dim rd As Double = prevY + i * ln
                            lstRetY.Add(rd)
                        Next
                        GoTo AddVals

                    End If
                End If
            Next
        Next
        ' No cell failed the test, and the lists are left unchanged.
        Return False
AddVals:
        For Each dX As Double In lstRetX
            lstX.Add(dX)
        Next
        ' The new points lie inside one gap but were appended at the end, so the list is sorted to
        ' keep neighbours in order for the next call.
        lstX.Sort()

        For Each dY As Double In lstRetY
            lstY.Add(dY)
        Next
        lstY.Sort()
        Return True
    End Function


    ''' <summary>
    ''' Adds up to six keys, one per region bound. Each is added only when
    ''' isAtLeastAsBigAsTolerance(existing, bound, tol) holds for every existing key on that axis;
    ''' the first key for which it fails skips the add through the GoTo. Each later check scans the
    ''' keys added before it, so the X2 check already sees the key just added for X1.
    ''' </summary>
    Public Sub CreateShadowKeysFromRegion(ByVal reg As Region)
        Dim tol As Double = 0.0000000001
        For Each ky In projE.MSData.ShadowKeysX.Values
            If Not User.isAtLeastAsBigAsTolerance(ky.ValNK, reg.X1, tol) Then

                GoTo doX2
            End If
        Next
        Dim sky1 As MultiSysData.ShadowKey = New MultiSysData.ShadowKey()
        sky1.ValNK = reg.X1
        sky1.Coord = "X"
        projE.MSData.ShadowKeysX.Add(sky1.ValNK, sky1)
doX2:

        For Each ky In projE.MSData.ShadowKeysX.Values
            If Not User.isAtLeastAsBigAsTolerance(ky.ValNK, reg.X2, tol) Then
                GoTo doY1
            End If
        Next
        Dim sky2 As MultiSysData.ShadowKey = New MultiSysData.ShadowKey()
        sky2.ValNK = reg.X2
        sky2.Coord = "X"
        projE.MSData.ShadowKeysX.Add(sky2.ValNK, sky2)

doY1:

        For Each ky In projE.MSData.ShadowKeysY.Values
            If Not User.isAtLeastAsBigAsTolerance(ky.ValNK, reg.Y1, tol) Then
                GoTo doY2
            End If
        Next
        Dim sky3 As MultiSysData.ShadowKey = New MultiSysData.ShadowKey()

        sky3.ValNK = reg.Y1
        sky3.Coord = "Y"
        projE.MSData.ShadowKeysY.Add(sky3.ValNK, sky3)
doY2:
        For Each ky In projE.MSData.ShadowKeysY.Values
            If Not User.isAtLeastAsBigAsTolerance(ky.ValNK, reg.Y2, tol) Then
                GoTo doz1
            End If
        Next
        Dim sky4 As MultiSysData.ShadowKey = New MultiSysData.ShadowKey()

        sky4.ValNK = reg.Y2
        sky4.Coord = "Y"
        projE.MSData.ShadowKeysY.Add(sky4.ValNK, sky4)

doz1:

        For Each ky In projE.MSData.ShadowKeysZ.Values
            If Not User.isAtLeastAsBigAsTolerance(ky.ValNK, reg.Z1, tol) Then
                GoTo doz2
            End If
        Next
        Dim sky5 As MultiSysData.ShadowKey = New MultiSysData.ShadowKey()
        sky5.ValNK = reg.Z1
        sky5.Coord = "Z"
        projE.MSData.ShadowKeysZ.Add(sky5.ValNK, sky5)
doz2:

        For Each ky In projE.MSData.ShadowKeysZ.Values
            If Not User.isAtLeastAsBigAsTolerance(ky.ValNK, reg.Z2, tol) Then
                GoTo DoneWIthShadowKeysFromRegion
            End If
        Next
        Dim sky6 As MultiSysData.ShadowKey = New MultiSysData.ShadowKey()
        sky6.ValNK = reg.Z2
        sky6.Coord = "Z"
        projE.MSData.ShadowKeysZ.Add(sky6.ValNK, sky6)


DoneWIthShadowKeysFromRegion:

    End Sub

    ''' <summary>
    ''' Adds key planes where two different non-fluid materials meet beside a cell side that touches
    ''' fluid, so such material boundaries get their own mesh lines. Cells with FluidGrid 0 are
    ''' checked on all six sides. For each side that touches fluid or the grid edge,
    ''' setKeyPlnsOfMatChanges compares the neighbours on the other two axes.
    ''' </summary>
    Public Sub CreateKeyPlanesForExtEltsMatChange()
        'For all solid cells in the grid, check if they are open to a fluid region.  Then set the keyplanes for the cells to be added in x, y, and or z
        If EMod.Materials_Model.Count >= 2 Then
            ' Skipped with fewer than two materials, or with exactly two when the first is
            ' Fluid_CurrentMaterial.
            If EMod.Materials_Model.Count >= 3 OrElse EMod.Materials_Model(0) IsNot EMod.Fluid_CurrentMaterial Then
                For l As Integer = 0 To FluidGrid.GetUpperBound(0)
                    For m As Integer = 0 To FluidGrid.GetUpperBound(1)
                        For n As Integer = 0 To FluidGrid.GetUpperBound(2)

                            If FluidGrid(l, m, n) = 0 Then
                                If isTouchingExternalFluid(l, m, n, PlnDirEnum.Xneg) Then setKeyPlnsOfMatChanges(l, m, n, PlnDirEnum.Xneg)
                                If isTouchingExternalFluid(l, m, n, PlnDirEnum.Xpos) Then setKeyPlnsOfMatChanges(l, m, n, PlnDirEnum.Xpos)
                                If isTouchingExternalFluid(l, m, n, PlnDirEnum.Yneg) Then setKeyPlnsOfMatChanges(l, m, n, PlnDirEnum.Yneg)
                                If isTouchingExternalFluid(l, m, n, PlnDirEnum.Ypos) Then setKeyPlnsOfMatChanges(l, m, n, PlnDirEnum.Ypos)
                                If isTouchingExternalFluid(l, m, n, PlnDirEnum.Zneg) Then setKeyPlnsOfMatChanges(l, m, n, PlnDirEnum.Zneg)
                                If isTouchingExternalFluid(l, m, n, PlnDirEnum.Zpos) Then setKeyPlnsOfMatChanges(l, m, n, PlnDirEnum.Zpos)
                            End If
                        Next
                    Next
                Next
            End If
        End If

    End Sub

    ''' <summary>
    ''' True when the neighbour in dir has FluidGrid value 1, or when the cell lies on the grid edge
    ''' in that direction, so the outer boundary counts as fluid. Example: i = 0 with Xneg returns
    ''' True without reading the grid.
    ''' </summary>
    Public Function isTouchingExternalFluid(ByVal i As Integer, ByVal j As Integer, ByVal k As Integer, ByVal dir As PlnDirEnum) As Boolean
        Dim fluidIndx As Integer = 1
        Select Case dir
            Case PlnDirEnum.Xneg
                If i - 1 >= 0 Then
                    If FluidGrid(i - 1, j, k) = fluidIndx Then
                        Return True
                    Else
                        Return False
                    End If
                Else
                    Return True
                End If
            Case PlnDirEnum.Xpos
                If i + 1 <= FluidGrid.GetUpperBound(0) Then
                    If FluidGrid(i + 1, j, k) = fluidIndx Then
                        Return True
                    Else
                        Return False
                    End If
                Else
                    Return True
                End If
            Case PlnDirEnum.Yneg
                If j - 1 >= 0 Then
                    If FluidGrid(i, j - 1, k) = fluidIndx Then
                        Return True
                    Else
                        Return False
                    End If
                Else
                    Return True
                End If
            Case PlnDirEnum.Ypos
                If j + 1 <= FluidGrid.GetUpperBound(1) Then
                    If FluidGrid(i, j + 1, k) = fluidIndx Then
                        Return True
                    Else
                        Return False
                    End If
                Else
                    Return True
                End If
            Case PlnDirEnum.Zneg
                If k - 1 >= 0 Then
                    If FluidGrid(i, j, k - 1) = fluidIndx Then
                        Return True
                    Else
                        Return False
                    End If
                Else
                    Return True
                End If
            Case PlnDirEnum.Zpos
                If k + 1 <= FluidGrid.GetUpperBound(2) Then
                    If FluidGrid(i, j, k + 1) = fluidIndx Then
                        Return True
                    Else
                        Return False
                    End If
                Else
                    Return True
                End If
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' For a non-fluid cell exposed in dir, tests the four neighbours on the two axes other than
    ''' dir's axis. A material change on those sides would cross the exposed face. A cell with no
    ''' material or a fluid one adds nothing.
    ''' </summary>
    Public Sub setKeyPlnsOfMatChanges(ByVal i As Integer, ByVal j As Integer, ByVal k As Integer, ByVal dir As PlnDirEnum)
        'Here we are going to check which direction 
        Dim mat As MaterialE = MatGrid(i, j, k)
        If mat IsNot Nothing Then
            If Not MaterialE.isMaterialFluid(mat) Then
                'Then check which surface is touching fluid

                Select Case dir
                    Case PlnDirEnum.Xneg, PlnDirEnum.Xpos
                        setSkeysIfMatChange(mat, i, j, k, PlnDirEnum.Ypos)
                        setSkeysIfMatChange(mat, i, j, k, PlnDirEnum.Yneg)
                        setSkeysIfMatChange(mat, i, j, k, PlnDirEnum.Zneg)
                        setSkeysIfMatChange(mat, i, j, k, PlnDirEnum.Zpos)
                        'Because the face of the material can be exposed to fluid on the inside



                    Case PlnDirEnum.Yneg, PlnDirEnum.Ypos
                        setSkeysIfMatChange(mat, i, j, k, PlnDirEnum.Xneg)
                        setSkeysIfMatChange(mat, i, j, k, PlnDirEnum.Xpos)
                        setSkeysIfMatChange(mat, i, j, k, PlnDirEnum.Zneg)
                        setSkeysIfMatChange(mat, i, j, k, PlnDirEnum.Zpos)
                    Case PlnDirEnum.Zneg, PlnDirEnum.Zpos
                        setSkeysIfMatChange(mat, i, j, k, PlnDirEnum.Xneg)
                        setSkeysIfMatChange(mat, i, j, k, PlnDirEnum.Xpos)
                        setSkeysIfMatChange(mat, i, j, k, PlnDirEnum.Yneg)
                        setSkeysIfMatChange(mat, i, j, k, PlnDirEnum.Ypos)

                End Select
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds a key at the face between cell (i, j, k) and its neighbour in dir when the neighbour
    ''' has a different non-fluid material, compared by reference. Cell i spans KeyPnts(i) to
    ''' KeyPnts(i + 1), so a negative neighbour adds KeyPnts(i) and a positive one KeyPnts(i + 1).
    ''' Example: steel at i = 3 and copper at i = 4 with Xpos adds KeyPntsX(4).XK. ContainsKey tests
    ''' exact equality, so a value differing from an existing key only by rounding becomes a
    ''' separate plane.
    ''' </summary>
    Private Sub setSkeysIfMatChange(ByVal mat As MaterialE, ByVal i As Integer, ByVal j As Integer, ByVal k As Integer, ByVal dir As PlnDirEnum)
        Dim matNext As MaterialE = Nothing
        Select Case dir
            Case PlnDirEnum.Xneg
                If i - 1 >= 0 Then
                    matNext = MatGrid(i - 1, j, k)
                    If matNext IsNot Nothing AndAlso Not MaterialE.isMaterialFluid(matNext) AndAlso Not mat Is matNext Then
                        Dim val As Double = EMod.MeshProperties.KeyPntsX(i).XK
                        If Not projE.MSData.ShadowKeysX.ContainsKey(val) Then
                            Dim skey As MultiSysData.ShadowKey = New MultiSysData.ShadowKey()
                            skey.ValNK = val
                            skey.Coord = "X"
                            projE.MSData.ShadowKeysX.Add(skey.ValNK, skey)
                        End If
                    End If

                End If

            Case PlnDirEnum.Xpos
                If i + 1 <= MatGridUB(0) Then
                    matNext = MatGrid(i + 1, j, k)
                    If matNext IsNot Nothing AndAlso Not MaterialE.isMaterialFluid(matNext) AndAlso Not mat Is matNext Then
                        Dim val As Double = EMod.MeshProperties.KeyPntsX(i + 1).XK
                        If Not projE.MSData.ShadowKeysX.ContainsKey(val) Then
                            Dim skey As MultiSysData.ShadowKey = New MultiSysData.ShadowKey()
                            skey.ValNK = val
                            skey.Coord = "X"
                            projE.MSData.ShadowKeysX.Add(skey.ValNK, skey)
                        End If
                    End If

                End If

            Case PlnDirEnum.Yneg
                If j - 1 >= 0 Then
                    matNext = MatGrid(i, j - 1, k)
                    If matNext IsNot Nothing AndAlso Not MaterialE.isMaterialFluid(matNext) AndAlso Not mat Is matNext Then
                        Dim val As Double = EMod.MeshProperties.KeyPntsY(j).XK
                        If Not projE.MSData.ShadowKeysY.ContainsKey(val) Then
                            Dim skey As MultiSysData.ShadowKey = New MultiSysData.ShadowKey()
                            skey.ValNK = val
                            skey.Coord = "Y"
                            projE.MSData.ShadowKeysY.Add(skey.ValNK, skey)
                        End If
                    End If

                End If
            Case PlnDirEnum.Ypos
                If j + 1 <= MatGridUB(1) Then
                    matNext = MatGrid(i, j + 1, k)
                    If matNext IsNot Nothing AndAlso Not MaterialE.isMaterialFluid(matNext) AndAlso Not mat Is matNext Then
                        Dim val As Double = EMod.MeshProperties.KeyPntsY(j + 1).XK
                        If Not projE.MSData.ShadowKeysY.ContainsKey(val) Then
                            Dim skey As MultiSysData.ShadowKey = New MultiSysData.ShadowKey()
                            skey.ValNK = val
                            skey.Coord = "Y"
                            projE.MSData.ShadowKeysY.Add(skey.ValNK, skey)
                        End If
                    End If

                End If

            Case PlnDirEnum.Zneg
                If k - 1 >= 0 Then
                    matNext = MatGrid(i, j, k - 1)
                    If matNext IsNot Nothing AndAlso Not MaterialE.isMaterialFluid(matNext) AndAlso Not mat Is matNext Then
                        Dim val As Double = EMod.MeshProperties.KeyPntsZ(k).XK
                        If Not projE.MSData.ShadowKeysZ.ContainsKey(val) Then
                            Dim skey As MultiSysData.ShadowKey = New MultiSysData.ShadowKey()
                            skey.ValNK = val
                            skey.Coord = "Z"
                            projE.MSData.ShadowKeysZ.Add(skey.ValNK, skey)
                        End If
                    End If

                End If

            Case PlnDirEnum.Zpos
                If k + 1 <= MatGridUB(2) Then
                    matNext = MatGrid(i, j, k + 1)
                    If matNext IsNot Nothing AndAlso Not MaterialE.isMaterialFluid(matNext) AndAlso Not mat Is matNext Then
                        Dim val As Double = EMod.MeshProperties.KeyPntsZ(k + 1).XK
                        If Not projE.MSData.ShadowKeysZ.ContainsKey(val) Then
                            Dim skey As MultiSysData.ShadowKey = New MultiSysData.ShadowKey()
                            skey.ValNK = val
                            skey.Coord = "Z"
                            projE.MSData.ShadowKeysZ.Add(skey.ValNK, skey)
                        End If

                    End If

                End If

        End Select
    End Sub

    ''' <summary>
    ''' Orders elements by PlnDirEnum value alone and returns 0 for two of the same direction. It
    ''' serves the sort in Create_MuSES_Interface_File_withoutSubBry2.
    ''' </summary>
    Public Class MuSESEltComparer
        Inherits Comparer(Of GlbMultiSys.MultiSysData.Element)

        Public Overrides Function Compare(ByVal param1 As GlbMultiSys.MultiSysData.Element, ByVal param2 As GlbMultiSys.MultiSysData.Element) As Integer
            If param1.dir < param2.dir Then
                Return -1
            ElseIf param1.dir > param2.dir Then
                Return 1
            Else
                Return 0
            End If
        End Function
    End Class



    '---------------------------------------------------------------------------------------------------

End Module
