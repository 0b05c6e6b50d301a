' Packages flow bars, inlets and outlets, and external nodes of a model into serializable records.
' EFlowBarInfo and EFloModel4ADFlo both turn each model flow bar into a DBFlowbar, which in turn
' builds DBFBPoint and DBFBSeg entries and replaces the object references between points and
' segments with integer positions. EFloModel4ADFlo reads everything from the global
' GlbModelE.EMod, so that model must be loaded before one is constructed.
Partial Public Module GlbXML
    Partial Public Class DBModel
        ''' <summary>
        ''' New(mdl) takes the flow bars of a model. XmlSerializer rebuilds this type through the
        ''' empty New(), so EFlowBars then holds only the stored flow bars.
        ''' </summary>
        <Serializable()> _
         Public Class EFlowBarInfo
            Public EFlowBars As New List(Of DBFlowbar)
            Public Sub New()

            End Sub
            Friend Sub New(ByVal mdl As GlbModelE.EModel)
                For Each eFB In mdl.lstFlowBars
                    Dim dbEFB As New DBFlowbar(eFB)
                    EFlowBars.Add(dbEFB)
                Next
            End Sub
        End Class
        ''' <summary>
        ''' Even the parameterless constructor reads the global model, so GlbModelE.EMod must be set
        ''' whenever an instance is created, including when a serializer creates one.
        ''' </summary>
        <Serializable>
        Public Class EFloModel4ADFlo
            Public modelFileName As String
            Public EFlowBars As List(Of DBFlowbar)
            Public EInletsOutlets As List(Of DBInletOutlet)
            Public ENodes As List(Of DBNode)
            Public Sub New()
                'Insert the model file path and name for EFlo so ADFlo can open this model to update the BC with the results for ADFlo.
                modelFileName = GlbModelE.EMod.FileName
                'Package flowbars for ADF:
                EFlowBars = New List(Of DBFlowbar)
                For Each eFB In GlbModelE.EMod.lstFlowBars
                    Dim dbEFB As New DBFlowbar(eFB)
                    EFlowBars.Add(dbEFB)
                Next
                'Package Inlets/outlets for ADF:
                EInletsOutlets = New List(Of DBInletOutlet)
                For Each eInoutlt In GlbModelE.EMod.BCInletOulets_List
                    Dim dbEInout = New DBInletOutlet(eInoutlt)
                    EInletsOutlets.Add(dbEInout)
                Next
                ENodes = New List(Of DBNode)
                For Each nod In GlbModelE.EMod.Nodes
                    ' Only nodes flagged external are packaged; internal nodes are left out.
                    If nod.blnExternal = True Then
                        Dim dbNod = New DBNode(nod)
                        ENodes.Add(dbNod)
                    End If
                Next
            End Sub
        End Class
        <Serializable()> _
        Public Class DBFlowbar
            Public name As String
            Public hidden As Boolean
            Public include As Boolean
            Public points As List(Of DBFBPoint)
            Public segments As List(Of DBFBSeg)
            Public partName As String
            Public assemblyName As String
            Public coordName As String

            Public Sub New()

            End Sub
            ''' <summary>
            ''' Points get ids 0, 1, 2, ... in lstPts order, and segments get their own ids starting
            ''' again at 0; each segment names its end points by their index in lstPts. For points
            ''' A, B, C and segments A-B and B-C, the segments become (id 0, pt1ID 0, pt2ID 1) and
            ''' (id 1, pt1ID 1, pt2ID 2).
            ''' </summary>
            Friend Sub New(ByVal fb As BCFlowBarE.EFlowBarE)
                Me.name = fb.Name
                Me.hidden = fb.Hidden
                Me.include = fb.Include
                Dim pointID As Integer = 0
                Me.points = New List(Of DBFBPoint)
                For Each pt In fb.lstPts
                    Dim dbFBPt As New DBFBPoint(pt, pointID)
                    Me.points.Add(dbFBPt)
                    pointID += 1
                Next
                ' The same counter is reused as the segment id, so it must restart at 0 here.
                pointID = 0
                Me.segments = New List(Of DBFBSeg)
                For Each seg In fb.lstFBSegments
                    ' IndexOf returns -1 if a segment end is not in lstPts, and the position of
                    ' the first match if the point appears more than once.
                    Dim dbFBSeg As New DBFBSeg(seg, pointID, fb.lstPts.IndexOf(seg.ptStart), fb.lstPts.IndexOf(seg.ptEnd))
                    Me.segments.Add(dbFBSeg)
                    pointID += 1
                Next
                ' The flow bar must have a part, and that part an assembly, or these lines fail
                ' with a null reference.
                Me.partName = fb.PartPtr.Name
                Me.assemblyName = fb.PartPtr.AssemblyPtr.Name
                Me.coordName = fb.CrdFrm
            End Sub
            ''' <summary>
            ''' Point ids are positions in the parent's lstPts list, which segments refer to through
            ''' pt1ID and pt2ID.
            ''' </summary>
            <Serializable()> _
             Public Class DBFBPoint
                Public id As Integer
                Public x As Double
                Public y As Double
                Public z As Double
                Public blnInOut As Boolean
                Public ptName As String
                Public Sub New()

                End Sub
                Friend Sub New(ByVal pt As BCFlowBarE.EFlowBarE.FBPoint, ByVal id_ As Integer)
                    Me.id = id_
                    Me.x = pt.X
                    Me.y = pt.Y
                    Me.z = pt.Z
                    Me.blnInOut = pt.blnInletOutlet
                    Me.ptName = pt.Name
                End Sub
            End Class
            <Serializable()> _
             Public Class DBFBSeg
                Public segID As Integer
                Public pt1ID As Integer
                Public pt2ID As Integer
                Public width As Double
                Public height As Double
                Public shape As Byte
                Public roughness As Single

                Public Sub New()

                End Sub

                Friend Sub New(ByVal seg As BCFlowBarE.EFlowBarE.FBSegment,
                                ByVal id_ As Integer, ByVal pt1ID_ As Integer, ByVal pt2ID_ As Integer)
                    Me.segID = id_
                    Me.pt1ID = pt1ID_
                    Me.pt2ID = pt2ID_

                    Me.width = seg.Width
                    Me.height = seg.Height
                    Me.shape = seg.Shape
                    Me.roughness = seg.Roughness
                End Sub
            End Class
        End Class
    End Class
End Module
