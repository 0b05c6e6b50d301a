' Defines flow bars: named chains of points joined by sized segments, owned by a part and also
' listed in EMod.lstFlowBars. Commands take points and segments as bracketed text, build the lists
' through setFBpoints and then setFBsegments, and echo themselves with User.PrintCmd. Points must
' be parsed before segments, because each segment stores references to points looked up by
' zero-based index in lstPts. Move, Rotate, Mirror and Scale either change the points in place
' when copies is 0, or build one transformed point string per copy and hand it to Copy. Copy
' reuses this flow bar's segment string and passes both to create_flowbar on a new instance.
Imports ElectroFlo.GlbAssembly
Imports ElectroFlo.GlbDefinition
Imports ElectroFlo.GlbModelE
Imports ElectroFlo.GlbBlk


Module BCFlowBarE
    <Serializable()>
    Public Class EFlowBarE
        Enum FBTypeEnum
            Rectangular
            Oval
        End Enum
        Enum FBPlnDirEnum
            Xneg
            Yneg
            Zneg
            Xpos
            Ypos
            Zpos
        End Enum
        Public Name As String
        Public lstFBSegments As New List(Of FBSegment)
        Public lstPts As New List(Of FBPoint)
        Public Hidden As Boolean
        Public Include As Boolean = True
        Public PartPtr As PaRtE
        Public CrdFrm As String

        <Serializable()>
        Public Class FBSegment
            Public ptStart As FBPoint
            Public ptEnd As FBPoint
            Public Roughness As Single
            Public Width As Single
            Public Height As Single
            Public Shape As FBTypeEnum

            ''' <summary>
            ''' The axis is chosen by the first coordinate that differs, tested in X, Y, Z order: a
            ''' segment from (0,0,0) to (1,1,0) reports Xpos, and a zero-length segment falls
            ''' through to Zpos. Only the positive members of FBPlnDirEnum are returned.
            ''' </summary>
            Public ReadOnly Property Direction() As FBPlnDirEnum
                Get
                    If ptStart.X <> ptEnd.X Then
                        Return FBPlnDirEnum.Xpos
                    ElseIf ptStart.Y <> ptEnd.Y Then
                        Return FBPlnDirEnum.Ypos
                    Else
                        Return FBPlnDirEnum.Zpos
                    End If
                End Get
            End Property
            ''' <summary>
            ''' Width, height and roughness arrive as text and are converted with CSng. The
            ''' parameter order here differs from the field order in the segment strings read by
            ''' setFBsegments.
            ''' </summary>
            Public Sub New(ByVal pt1 As FBPoint, ByVal pt2 As FBPoint, ByVal Width_ As String, ByVal Height_ As String, ByVal Roughness_ As String, ByVal Shape_ As FBTypeEnum)
                ptStart = pt1
                ptEnd = pt2
                Width = CSng(Width_)
                Height = CSng(Height_)
                Roughness = CSng(Roughness_)
                Shape = Shape_
            End Sub

            Public Sub New()

            End Sub
        End Class

        <Serializable()>
        Public Class FBPoint
            Public X, Y, Z As Double
            Public blnInletOutlet As Boolean
            Public Name As String
            ''' <summary>
            ''' Back-reference to the owning flow bar, set by setFBpoints; GetXYZGlb uses it to find
            ''' the default frame.
            ''' </summary>
            Public fb As EFlowBarE

            ''' <summary>
            ''' The frame is chosen in this order: an explicit Coord_ name, then the owning flow
            ''' bar's CrdFrm, then the first entry of EMod.CoordFrames when the point has no owner.
            ''' The stored X, Y, Z are treated as coordinates in that frame, and the global values
            ''' come back through the ByRef arguments.
            ''' </summary>
            Public Sub GetXYZGlb(ByRef X_ As Double, ByRef Y_ As Double, ByRef Z_ As Double, Optional ByVal Coord_ As String = "")
                Dim crdfrm_ As CoordFrame = Nothing
                If Coord_ = "" Then
                    If fb IsNot Nothing Then
                        crdfrm_ = User.getObjectFromList(fb.CrdFrm, EMod.CoordFrames)
                    Else
                        crdfrm_ = EMod.CoordFrames(0)
                    End If
                Else
                    crdfrm_ = User.getObjectFromList(Coord_, EMod.CoordFrames)
                End If
                Block.getGlobalValuesFromSolidCoordsAndCrdFrm(X, Y, Z, crdfrm_, X_, Y_, Z_)
            End Sub
            Public Sub New(ByVal X_ As Double, ByVal Y_ As Double, ByVal Z_ As Double, ByVal blnInOut_ As Boolean, ByVal Name_ As String)
                X = X_
                Y = Y_
                Z = Z_
                blnInletOutlet = blnInOut_
                Name = Name_
            End Sub

            Public Sub New()

            End Sub
            ''' <summary>
            ''' For X=1, Y=2, Z=3 and Name "A", this gives "(1, 2, 3) - A". The name part is dropped
            ''' when Name is empty.
            ''' </summary>
            Public Overrides Function ToString() As String
                Dim retstring As String = "(" & X & ", " & Y & ", " & Z & ")"
                If Name <> "" Then
                    retstring &= " - " & Name
                End If
                Return retstring
            End Function
        End Class
        ''' <summary>
        ''' Needs PartPtr and its AssemblyPtr to be set, which happens in create_flowbar. For
        ''' example, it gives "Asm1.Part1.FB1".
        ''' </summary>
        Public Function FullName() As String
            Return PartPtr.AssemblyPtr.Name & "." & PartPtr.Name & "." & Name
        End Function
        Public Overrides Function ToString() As String
            Return FullName()
        End Function
        ''' <summary>
        ''' The part registration happens before the strings are parsed, while the add to
        ''' EMod.lstFlowBars happens only after both setFBpoints and setFBsegments return. An empty
        ''' Coord_ becomes "Global", and the echoed command records that value.
        ''' </summary>
        Public Sub create_flowbar(ByVal Name_ As String, ByVal FBPtStr_ As String, ByVal FBSegStr_ As String, Optional ByVal PartName_ As String = "", Optional ByVal AsmName_ As String = "", Optional ByVal Coord_ As String = "")
            Name = Name_
            Dim prt As PaRtE = Nothing
            prt = User.getPartFromName(PartName_, AsmName_)
            prt.Flowbars.Add(Me)
            PartPtr = prt
            If Coord_ = "" Then
                Coord_ = "Global"
            End If
            CrdFrm = Coord_
            setFBpoints(FBPtStr_)
            setFBsegments(FBSegStr_)
            EMod.lstFlowBars.Add(Me)
            User.PrintCmd("flowbar.create_flowbar(" & Name_ & ", " & FBPtStr_ & ", " & FBSegStr_ & ", " & PartName_ & ", " & AsmName_ & ", " & Coord_ & ")", True)
            User.PrintComment("Flow Bar < " & FullName() & " > created successfully", False)
        End Sub
        ''' <summary>
        ''' Works on the flow bar found by name, not on Me. Points are replaced first so that the
        ''' segment indices are resolved against the new point list.
        ''' </summary>
        Public Sub modify_flowbar(ByVal Name_ As String, ByVal PartName_ As String, ByVal AsmName_ As String, ByVal FBPtStr_ As String, ByVal FBSegStr_ As String, Optional ByVal NewPartName_ As String = "", Optional ByVal NewAsmName_ As String = "", Optional ByVal Coord_ As String = "")
            Dim fb As EFlowBarE = User.getEFlowbarFromName(Name_, PartName_, AsmName_)
            fb.setFBpoints(FBPtStr_)
            fb.setFBsegments(FBSegStr_)
            ' A part move is attempted only when NewAsmName_ is given; NewPartName_ alone is
            ' ignored. ReferenceEquals skips the remove/add when the target is the current part.
            If NewAsmName_ <> "" Then
                Dim prt As PaRtE = Nothing
                prt = User.getPartFromName(NewPartName_, NewAsmName_)
                If Not ReferenceEquals(fb.PartPtr, prt) Then
                    fb.PartPtr.Flowbars.Remove(fb)
                    prt.Flowbars.Add(fb)
                    fb.PartPtr = prt
                End If
            End If
            ' An empty Coord_ keeps the existing frame.
            If Coord_ <> "" Then
                fb.CrdFrm = Coord_
            End If
            User.PrintCmd("flowbar.modify_flowbar(" & Name_ & ", " & PartName_ & ", " & AsmName_ & ", " & FBPtStr_ & ", " & FBSegStr_ & ", " & NewPartName_ & ", " & NewAsmName_ & ", " & Coord_ & ")", True)
            User.PrintComment("Flow Bar < " & fb.FullName() & " > modified successfully", False)
        End Sub
        Public Sub Delete()
            PartPtr.Flowbars.Remove(Me)
            EMod.lstFlowBars.Remove(Me)
        End Sub
        ''' <summary>
        ''' PartPtr is not cleared by Delete, so FullName still resolves for the message after
        ''' removal.
        ''' </summary>
        Public Sub delete_flowbar(ByVal Name_ As String, ByVal PartName_ As String, ByVal AsmName_ As String)
            Dim fb As EFlowBarE = User.getEFlowbarFromName(Name_, PartName_, AsmName_)
            fb.Delete()
            User.PrintCmd("flowbar.delete_flowbar(" & Name_ & ", " & PartName_ & ", " & AsmName_ & ")", True)
            User.PrintComment("Flow Bar < " & fb.FullName() & " > deleted successfully", False)
        End Sub
        Public Sub modify_flowbar_include(ByVal Name_ As String, ByVal PartName_ As String, ByVal AsmName_ As String, ByVal Include_ As String)
            Dim fb As EFlowBarE = User.getEFlowbarFromName(Name_, PartName_, AsmName_)
            ' Include_ is text such as "True" or "False", converted with CBool.
            fb.Include = CBool(Include_)
            User.PrintCmd("flowbar.modify_flowbar_include(" & Name_ & ", " & PartName_ & ", " & AsmName_ & ", " & Include_ & ")", True)
            User.PrintComment("Flow Bar < " & fb.FullName() & " > modified include successfully", False)
        End Sub
        ''' <summary>
        ''' NamesStr_ is a space-separated list of "Asm.Part.Name" entries. For example, "A1.P1.FB1
        ''' A1.P2.FB2" leads to delete_flowbar("FB1", "P1", "A1") and then delete_flowbar("FB2",
        ''' "P2", "A1").
        ''' </summary>
        Public Sub delete_flowbars(ByVal NamesStr_ As String)
            ' incMultiFuncLevel and decMultiFuncLevel bracket the nested delete_flowbar calls,
            ' each of which prints its own command.
            User.incMultiFuncLevel()
            Dim lstNames As String() = NamesStr_.Split(" ")
            ' The new instance only serves as a call target, because delete_flowbar looks the flow
            ' bar up by name.
            Dim bc As New EFlowBarE
            For i As Integer = 0 To lstNames.Length - 1
                Dim tmp As String() = lstNames(i).Split(New Char() {"."c}, System.StringSplitOptions.RemoveEmptyEntries)
                bc.delete_flowbar(tmp(2), tmp(1), tmp(0))
            Next
            User.decMultiFuncLevel()
            User.PrintCmd("flowbar.delete_flowbars(" & NamesStr_ & ")", True)
            User.PrintComment("Flowbars " & NamesStr_ & " deleted successfully", False)
        End Sub
        ''' <summary>
        ''' Expects "[x y z inout name][x y z inout]...", with single spaces between fields and the
        ''' name optional.
        ''' </summary>
        Public Sub setFBpoints(ByVal FBpointStr_ As String)
            Dim ptstr As String = FBpointStr_
            ' The outer Substring strips the first "[" and the last "]". For "[1 2 3 True A][4 5 6
            ' False]" the split on "]" yields "1 2 3 True A" and "[4 5 6 False", and the leading
            ' "[" of the second piece is removed below.
            ptstr = ptstr.Substring(1, ptstr.Length - 2)
            Dim tmp2 As String() = ptstr.Split("]"c)
            lstPts.Clear()
            For j = 0 To tmp2.Length - 1
                Dim pt As New FBPoint
                Dim val As String()
                Dim str As String
                If tmp2(j).StartsWith("[") Then
                    str = tmp2(j).Remove(0, 1)
                Else
                    str = tmp2(j)
                End If
                val = str.Split(" "c)
                pt.X = CDbl(val(0))
                pt.Y = CDbl(val(1))
                pt.Z = CDbl(val(2))
                pt.blnInletOutlet = CBool(val(3))
                ' Strings from getStrFromFBpoints end in a space when the name is empty, which
                ' gives a fifth empty field and so Name "".
                If val.Length > 4 Then
                    pt.Name = val(4)
                Else
                    pt.Name = ""
                End If
                pt.fb = Me
                lstPts.Add(pt)
            Next
        End Sub
        ''' <summary>
        ''' Produces the format that setFBpoints reads. With blnMove, the offsets are added to each
        ''' coordinate; the stored points are not changed.
        ''' </summary>
        Public Shared Function getStrFromFBpoints(ByVal pts As List(Of FBPoint), ByVal blnMove As Boolean, ByVal xMove As Double, ByVal yMove As Double, ByVal zMove As Double) As String
            Dim retstring As String = ""
            For Each pt As FBPoint In pts
                If blnMove Then
                    retstring &= "[" & pt.X + xMove & " " & pt.Y + yMove & " " & pt.Z + zMove & " " & pt.blnInletOutlet & " " & pt.Name & "]"
                Else
                    retstring &= "[" & pt.X & " " & pt.Y & " " & pt.Z & " " & pt.blnInletOutlet & " " & pt.Name & "]"
                End If
            Next
            Return (retstring)
        End Function
        ''' <summary>
        ''' Expects "[iStart iEnd width height shape roughness]...", where the indices are
        ''' zero-based into lstPts and shape is 0 for Rectangular and 1 for Oval, following the enum
        ''' order. For example, "[0 1 0.5 0.2 0 0.001]" joins the first two points with a
        ''' rectangular segment.
        ''' </summary>
        Public Sub setFBsegments(ByVal FBSegStr_ As String)
            Dim segstr As String = FBSegStr_
            segstr = segstr.Substring(1, segstr.Length - 2)
            Dim tmp2 As String() = segstr.Split("]"c)
            lstFBSegments.Clear()
            For j = 0 To tmp2.Length - 1
                Dim seg As New FBSegment
                Dim val As String()
                Dim str As String
                If tmp2(j).StartsWith("[") Then
                    str = tmp2(j).Remove(0, 1)
                Else
                    str = tmp2(j)
                End If
                val = str.Split(" "c)
                ' setFBpoints must already have filled lstPts; an index beyond the list throws.
                seg.ptStart = lstPts(CInt(val(0)))
                seg.ptEnd = lstPts(CInt(val(1)))
                seg.Width = CSng(val(2))
                seg.Height = CSng(val(3))
                seg.Shape = CInt(val(4))
                seg.Roughness = CSng(val(5))
                lstFBSegments.Add(seg)
            Next
            If lstFBSegments.Count < 1 Then
                Throw New Exception("Flowbar Segment list error " & FBSegStr_)
            End If
        End Sub
        ''' <summary>
        ''' Inverse of setFBsegments: point references are turned back into indices with IndexOf,
        ''' and every shape other than Rectangular is written as "1".
        ''' </summary>
        Public Function getStrFromFBsegs() As String
            Dim strRet As String = ""
            For i As Integer = 0 To lstFBSegments.Count - 1
                Dim seg As FBSegment = lstFBSegments(i)
                Dim str As String = "1"
                If seg.Shape = FBTypeEnum.Rectangular Then
                    str = "0"
                End If
                Dim iStart As Integer = lstPts.IndexOf(seg.ptStart)
                Dim iEnd As Integer = lstPts.IndexOf(seg.ptEnd)
                strRet = strRet & ("[" & CStr(iStart) & " " & CStr(iEnd) & " " & CStr(seg.Width) & " " & CStr(seg.Height) & " " & str & " " & CStr(seg.Roughness) & "]")
            Next
            Return (strRet)
        End Function
        ''' <summary>
        ''' FBPts supplies the new points, usually already transformed by the caller. The segments
        ''' are copied from this flow bar as an index string, so FBPts must list the same number of
        ''' points in the same order.
        ''' </summary>
        Public Function Copy(ByVal FBPts As String, Optional ByVal newPrtName As String = "", Optional ByVal newAsmName As String = "") As EFlowBarE
            Dim newFlowbar As New EFlowBarE
            Dim PrtName As String = ""
            Dim AsmName As String = ""
            Dim FBSegs As String = ""
            Dim prt As PaRtE = Nothing
            ' A given newPrtName selects that part; otherwise the copy goes into this flow bar's
            ' own part.
            If newPrtName <> "" Then
                PrtName = newPrtName
                AsmName = newAsmName
                prt = User.getPartFromName(PrtName, AsmName)
            Else
                prt = PartPtr
                PrtName = PartPtr.Name
                AsmName = PartPtr.AssemblyPtr.Name
            End If
            FBSegs = getStrFromFBsegs()
            Dim bcname As String = Name
            ' When the name is already taken in the target part, a suffix from
            ' User.getNextNameIndex is appended after "_".
            If User.ObjectExistsInList(bcname, prt.Flowbars) Then
                bcname = Name & "_" & User.getNextNameIndex(Name & "_", prt.Flowbars)
            End If
            ' The copy keeps the source's coordinate frame name.
            newFlowbar.create_flowbar(bcname, FBPts, FBSegs, PrtName, AsmName, CrdFrm)
            Return (newFlowbar)
        End Function
        Public Sub Move(ByVal crdfrm As CoordFrame, ByVal copies As Integer, ByVal dX As Double, ByVal dY As Double, ByVal dZ As Double, Optional ByVal newPrtName As String = "", Optional ByVal newAsmName As String = "")
            Dim blkTmp As New Block()
            blkTmp.getMoveValuesFromCoordFrame(dX, dY, dZ, crdfrm)
            ' With copies 0 the points are shifted in place. Otherwise copy k is offset by k times
            ' the step, so copies=2 with dX=10 creates copies at +10 and +20, and the original
            ' stays where it is.
            If copies = 0 Then
                For Each pt In lstPts
                    pt.X += dX
                    pt.Y += dY
                    pt.Z += dZ
                Next
            Else
                For k As Integer = 1 To copies
                    Dim pts As String = getStrFromFBpoints(lstPts, True, k * dX, k * dY, k * dZ)
                    Copy(pts, newPrtName, newAsmName)
                Next
            End If
        End Sub
        Public Sub Rotate(ByVal crdfrm As CoordFrame, ByVal copies As Integer, ByVal idirect As Byte, ByVal origX As Double, ByVal origY As Double, ByVal origZ As Double, ByVal Rotangle As Integer, Optional ByVal newPrtName As String = "", Optional ByVal newAsmName As String = "")
            Dim iRotate As Byte = User.getGlobalRotationOrMirrorDirection(idirect, crdfrm)
            ' The rotation origin is converted from crdfrm coordinates to global values in place,
            ' reusing the same variables as input and output.
            Block.getGlobalValuesFromSolidCoordsAndCrdFrm(origX, origY, origZ, crdfrm, origX, origY, origZ)
            If copies = 0 Then
                For Each pt In lstPts
                    ' Coordinates pass through Single for User.Rotate_Point, so they keep only
                    ' single precision after the rotation.
                    Dim xpt As Single = CSng(pt.X)
                    Dim ypt As Single = CSng(pt.Y)
                    Dim zpt As Single = CSng(pt.Z)
                    User.Rotate_Point(iRotate, xpt, ypt, zpt, origX, origY, origZ, Rotangle)
                    pt.X = xpt
                    pt.Y = ypt
                    pt.Z = zpt
                Next
            Else
                For iCopy As Integer = 1 To copies
                    Dim str As String = ""
                    For Each pt In lstPts
                        Dim xpt As Single = CSng(pt.X)
                        Dim ypt As Single = CSng(pt.Y)
                        Dim zpt As Single = CSng(pt.Z)
                        ' Each copy is rotated from the original by Rotangle*iCopy, so 90 with
                        ' three copies gives copies at 90, 180 and 270 degrees.
                        User.Rotate_Point(iRotate, xpt, ypt, zpt, origX, origY, origZ, (Rotangle * iCopy))
                        str &= "[" & xpt & " " & ypt & " " & zpt & " " & pt.blnInletOutlet & " " & pt.Name & "]"
                    Next
                    Copy(str, newPrtName, newAsmName)
                Next
            End If
        End Sub
        Public Sub Mirror(ByVal crdfrm As CoordFrame, ByVal copies As Integer, ByVal idirect As Byte, ByVal mirV As Double, Optional ByVal newPrtName As String = "", Optional ByVal newAsmName As String = "")
            Dim iMirror As Byte = User.getGlobalRotationOrMirrorDirection(idirect, crdfrm)
            Dim glbDirect_rotX As Double = 0
            Dim glbDirect_rotY As Double = 0
            ' iMirror selects which output of the frame conversion is written back into mirV: the
            ' X slot for 1, Y for 2 and Z otherwise. The other two outputs go into scratch
            ' variables.
            If iMirror = 1 Then
                Block.getGlobalValuesFromSolidCoordsAndCrdFrm(mirV, mirV, mirV, crdfrm, mirV, glbDirect_rotX, glbDirect_rotY)
            ElseIf iMirror = 2 Then
                Block.getGlobalValuesFromSolidCoordsAndCrdFrm(mirV, mirV, mirV, crdfrm, glbDirect_rotY, mirV, glbDirect_rotX)
            Else
                Block.getGlobalValuesFromSolidCoordsAndCrdFrm(mirV, mirV, mirV, crdfrm, glbDirect_rotX, glbDirect_rotY, mirV)
            End If
            If copies = 0 Then
                For Each pt In lstPts
                    Dim xpt As Single = CSng(pt.X)
                    Dim ypt As Single = CSng(pt.Y)
                    Dim zpt As Single = CSng(pt.Z)
                    User.Mirror_Point(iMirror, xpt, ypt, zpt, mirV)
                    pt.X = xpt
                    pt.Y = ypt
                    pt.Z = zpt
                Next
            Else
                For iCopy As Integer = 1 To copies
                    Dim str As String = ""
                    For Each pt In lstPts
                        Dim xpt As Single = CSng(pt.X)
                        Dim ypt As Single = CSng(pt.Y)
                        Dim zpt As Single = CSng(pt.Z)
                        User.Mirror_Point(iMirror, xpt, ypt, zpt, mirV)
                        str &= "[" & xpt & " " & ypt & " " & zpt & " " & pt.blnInletOutlet & " " & pt.Name & "]"
                    Next
                    Copy(str, newPrtName, newAsmName)
                Next
            End If
        End Sub
        ''' <summary>
        ''' Each coordinate is multiplied about the origin of the stored coordinates. With copies,
        ''' copy iCopy uses iCopy*XYZFactor, so factor 2 gives copies scaled by 2 and by 4.
        ''' </summary>
        Public Sub Scale(ByVal crdfrm As CoordFrame, ByVal copies As Integer, ByVal XYZFactor As Double, Optional ByVal newPrtName As String = "", Optional ByVal newAsmName As String = "")
            If copies = 0 Then
                For Each pt In lstPts
                    Dim xpt As Single = CSng(pt.X)
                    Dim ypt As Single = CSng(pt.Y)
                    Dim zpt As Single = CSng(pt.Z)
                    xpt *= XYZFactor
                    ypt *= XYZFactor
                    zpt *= XYZFactor
                    pt.X = xpt
                    pt.Y = ypt
                    pt.Z = zpt
                Next
            Else
                For iCopy As Integer = 1 To copies
                    Dim str As String = ""
                    For Each pt In lstPts
                        Dim xpt As Single = CSng(pt.X)
                        Dim ypt As Single = CSng(pt.Y)
                        Dim zpt As Single = CSng(pt.Z)
                        xpt *= (iCopy * XYZFactor)
                        ypt *= (iCopy * XYZFactor)
                        zpt *= (iCopy * XYZFactor)
                        str &= "[" & xpt & " " & ypt & " " & zpt & " " & pt.blnInletOutlet & " " & pt.Name & "]"
                    Next
                    Copy(str, newPrtName, newAsmName)
                Next
            End If
        End Sub
    End Class

End Module
