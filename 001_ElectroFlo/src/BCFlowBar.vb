''' <summary>
''' Keeps flow bars in the shared GlbModel.CMod.lstFlowBars list, which create, modify, delete and
''' save all act on. A flow bar is a named set of points joined by segments that carry width,
''' height, shape and roughness. The command methods parse bracketed text into point and segment
''' lists and add, change or remove a list entry. They then echo the command and a success message
''' through GlbDefinition.User. Points must be parsed before segments, because each segment picks
''' its end points by index into lstPts; EFlowBarInfo writes the whole list to XML.
''' </summary>
Public Module BCFlowBar
#Region "Classes"
    <Serializable()> _
    Public Class EFlowBar
        Public Name As String
        Public lstFBSegments As New List(Of FBSegment)
        ''' <summary>
        ''' Segments hold references to these point objects, so clearing and refilling this list
        ''' leaves old segments pointing at the old points until setFBsegments rebuilds them.
        ''' </summary>
        Public lstPts As New List(Of FBPoint)
        Public Hidden As Boolean
        ''' <summary>
        ''' New flow bars start included; only modify_flowbar_include changes this.
        ''' </summary>
        Public Include As Boolean = True


        ''' <summary>
        ''' Direction returns only the positive members; nothing shown produces the negative ones.
        ''' </summary>
        Public Enum FBPlnDirEnum ' This enum defines which direction the section will be placed on
            Xneg = 0
            Yneg = 1
            Zneg = 2
            Xpos = 3
            Ypos = 4
            Zpos = 5
        End Enum
        Public Enum FBTypeEnum
            Rectangular = 0
            Oval = 1
        End Enum

        Public Overrides Function ToString() As String
            Return Name
        End Function

        Sub create_flowbar(ByVal Name_ As String, ByVal FBPtStr_ As String, ByVal FBSegStr_ As String)
            'flowbar.create_flowbar(<Name>, <FBPtStr>, <FBSegStr>)
            'flowbar.create_flowbar(fb1, [[0 0 0 True F1] [11 11 11 True F2]], [[0 1 1 1 1] [1 0 1 1 1]])

            Name = Name_
            ' Points go first because setFBsegments looks up lstPts by index; if either parse
            ' throws, the Add below is never reached and the model is left unchanged.
            Me.setFBpoints(FBPtStr_)
            Me.setFBsegments(FBSegStr_)

            ' The instance itself becomes the model entry, so create_flowbar is meant to be called
            ' on a fresh EFlowBar.
            GlbModel.CMod.lstFlowBars.Add(Me)

            GlbDefinition.User.PrintCmd("flowbar.create_flowbar(" & _
                                         Name_ & ", " & _
                                         FBPtStr_ & ", " & _
                                         FBSegStr_ & ")", True)
            GlbDefinition.User.PrintComment("Flow Bar < " & Name_ & " > created successfully", False)
        End Sub
        Sub modify_flowbar(ByVal Name_ As String, ByVal FBPtStr_ As String, ByVal FBSegStr_ As String)
            'flowbar.modify_flowbar(<Name>, <FBPtStr>, <FBSegStr>)
            'flowbar.modify_flowbar(fb1, [[0 0 0 True F1] [11 11 11 True F2]], [[0 1 1 1 1] [1 0 1 1 1]])

            Dim objFlowbar As EFlowBar = GlbDefinition.User.getObjectFromList(Name_, GlbModel.CMod.lstFlowBars)
            ' The found object is rebuilt in place, so any other holder of this reference sees the
            ' new points and segments.
            objFlowbar.setFBpoints(FBPtStr_)
            objFlowbar.setFBsegments(FBSegStr_)

            GlbDefinition.User.PrintCmd("flowbar.modify_flowbar(" & _
                                         Name_ & ", " & _
                                         FBPtStr_ & ", " & _
                                         FBSegStr_ & ")", True)
            GlbDefinition.User.PrintComment("Flow Bar < " & Name_ & " > modified successfully", False)
        End Sub
        Sub delete_flowbar(ByVal Name_ As String)
            Dim objFlowbar As EFlowBar = GlbDefinition.User.getObjectFromList(Name_, GlbModel.CMod.lstFlowBars)
            ' The object is removed from the shared list by reference.
            GlbModel.CMod.lstFlowBars.Remove(objFlowbar)
            GlbDefinition.User.PrintCmd("flowbar.delete_flowbar(" & Name_ & ")", True)
            GlbDefinition.User.PrintComment("Flow Bar < " & Name_ & " > deleted successfully", False)
        End Sub
        Sub modify_flowbar_include(ByVal Name_ As String, ByVal Include_ As String)
            'flowbar.modify_flowbar_include(<Name>, <Include>)
            'flowbar.modify_flowbar_include(fb1, True)

            Dim objFlowbar As EFlowBar = GlbDefinition.User.getObjectFromList(Name_, GlbModel.CMod.lstFlowBars)
            ' CBool accepts text such as True or False or a number; any other text throws an
            ' InvalidCastException before anything is printed.
            objFlowbar.Include = CBool(Include_)

            GlbDefinition.User.PrintCmd("flowbar.modify_flowbar_include(" & _
                                         Name_ & ", " & _
                                         Include_ & ")", True)
            GlbDefinition.User.PrintComment("Flow Bar < " & Name_ & " > modified include successfully", False)
        End Sub
        Sub delete_flowbars(ByVal NamesStr_ As String)
            'solid.delete_flowbars(<namesstr>)

            Dim objFlowbar As EFlowBar
            Dim i As Integer
            Dim NameArray As String()

            ' The inc and dec calls bracket the nested delete_flowbar calls and must stay paired
            ' around the loop.
            Call GlbDefinition.User.incMultiFuncLevel()

            ' The split is on single spaces, so "fb1 fb2" gives two deletions, while a double
            ' space yields an empty name that is passed on as well.
            NameArray = NamesStr_.Split(" ")
            For i = 0 To NameArray.Length - 1
                ' The new instance only serves as a receiver for delete_flowbar, which works on
                ' the shared list; it is never added to the model.
                objFlowbar = New EFlowBar
                objFlowbar.delete_flowbar(NameArray(i))
            Next

            Call GlbDefinition.User.decMultiFuncLevel()

            GlbDefinition.User.PrintCmd("solid.delete_flowbars(" & NamesStr_ & ")", True)
            GlbDefinition.User.PrintComment("Flowbars " & NamesStr_ & " deleted successfully", False)
        End Sub

        Sub setFBpoints(ByVal FBpointStr_ As String)
            Dim strPoints() As String
            Dim objobjPts As FBPoint
            Dim str() As String
            Dim FBPtStr As String
            Dim j As Integer

            FBPtStr = FBpointStr_
            ' This strips the outer brackets, so "[[0 0 0 True F1] [1 1 1 True F2]]" becomes "[0 0
            ' 0 True F1] [1 1 1 True F2]".
            FBPtStr = FBPtStr.Substring(1, FBPtStr.Length - 2)

            ' Splitting on "]" gives "[0 0 0 True F1" and " [1 1 1 True F2"; each piece is then
            ' trimmed and loses its leading "[".
            strPoints = FBPtStr.Split(New Char() {"]"c}, StringSplitOptions.RemoveEmptyEntries)

            ' The list is cleared before parsing, so a bad entry part-way through leaves only the
            ' points parsed so far.
            lstPts.Clear()
            For j = 0 To strPoints.Length - 1
                objobjPts = New FBPoint
                strPoints(j) = strPoints(j).Trim()
                If strPoints(j).StartsWith("[") Then
                    FBPtStr = strPoints(j).Remove(0, 1)
                Else
                    FBPtStr = strPoints(j)
                End If
                ' The fields are X, Y, Z, the inlet/outlet flag and an optional name, converted
                ' implicitly; fewer than four fields or non-numeric text throws.
                str = FBPtStr.Split(" "c)

                objobjPts.X = str(0) : objobjPts.Y = str(1)
                objobjPts.Z = str(2)
                objobjPts.blnInletOutlet = str(3)
                If str.Length > 4 Then
                    objobjPts.Name = str(4)
                Else
                    objobjPts.Name = ""
                End If
                lstPts.Add(objobjPts)
            Next
        End Sub
        Sub setFBsegments(ByVal FBSegStr_ As String)
            Dim strSegments() As String
            Dim objSegment As FBSegment
            Dim str() As String
            Dim FBSegStr As String
            Dim j As Integer

            FBSegStr = FBSegStr_
            ' With input "[]" the inner text is empty, no segments are parsed, and the check at
            ' the end throws.
            FBSegStr = FBSegStr.Substring(1, FBSegStr.Length - 2)

            strSegments = FBSegStr.Split(New Char() {"]"c}, StringSplitOptions.RemoveEmptyEntries)

            lstFBSegments.Clear()

            For j = 0 To strSegments.Length - 1
                objSegment = New FBSegment
                strSegments(j) = strSegments(j).Trim()
                If strSegments(j).StartsWith("[") Then
                    FBSegStr = strSegments(j).Remove(0, 1)
                Else
                    FBSegStr = strSegments(j)
                End If
                str = FBSegStr.Split(" "c)

                ' Fields are start index, end index, width, height, shape and roughness; an index
                ' past the end of lstPts throws. A shape of 0 is Rectangular and 1 is Oval.
                objSegment.ptStart = lstPts(str(0))
                objSegment.ptEnd = lstPts(str(1))
                objSegment.Width = str(2)
                objSegment.Height = str(3)
                objSegment.Shape = str(4)
                objSegment.Roughness = str(5)
                lstFBSegments.Add(objSegment)
            Next

            If lstFBSegments.Count < 1 Then
                Throw New Exception("Flowbar Segment list error " & FBSegStr_)
            End If
        End Sub

        <Serializable()> _
        Public Class FBSegment
            Public ptStart As FBPoint
            Public ptEnd As FBPoint

            Public Roughness As Single
            Public Width As Single
            Public Height As Single

            Public Shape As FBTypeEnum

            ''' <summary>
            ''' X is checked first, then Y, so (0,0,0) to (0,5,0) gives Ypos. The sign of travel is
            ''' ignored, so (5,0,0) to (0,0,0) still gives Xpos, and identical points give Zpos.
            ''' </summary>
            Public ReadOnly Property Direction() As FBPlnDirEnum
                Get
                    'Define direction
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
            ''' The string sizes are converted implicitly to Single, so non-numeric text throws
            ''' here.
            ''' </summary>
            Sub New(ByVal pt1 As FBPoint, ByVal pt2 As FBPoint, ByVal Width_ As String, ByVal Height_ As String, ByVal Roughness_ As String, ByVal Shape_ As FBTypeEnum)
                'Define Points
                ptStart = pt1
                ptEnd = pt2

                Width = Width_
                Height = Height_
                Roughness = Roughness_

                Shape = Shape_
            End Sub
            ''' <summary>
            ''' The parsers use this constructor, and XmlSerializer needs it to rebuild objects from
            ''' a file.
            ''' </summary>
            Sub New()

            End Sub
        End Class

        <Serializable()> _
        Public Class FBPoint
            Public X As Double
            Public Y As Double
            Public Z As Double

            Public blnInletOutlet As Boolean

            Public Name As String

            Sub New(ByVal X_ As Double, ByVal Y_ As Double, ByVal Z_ As Double, ByVal blnInOut_ As Boolean, ByVal Name_ As String)
                'Define Points
                X = X_ : Y = Y_ : Z = Z_
                blnInletOutlet = blnInOut_
                Name = Name_
            End Sub
            Sub New()

            End Sub

            Public Overrides Function ToString() As String
                ' A point named F1 at 1, 2, 3 prints as "(1, 2, 3) - F1"; an unnamed point prints
                ' as "(1, 2, 3)".
                Dim strString As String = "(" & X & ", " & Y & ", " & Z & ")"
                If Name <> "" Then strString &= " - " & Name
                Return strString
            End Function
        End Class
    End Class

    <Serializable()> _
    Public Class EFlowBarInfo
        Public EFlowBars As List(Of EFlowBar)

        Sub New()
            ' This holds a reference to the shared list, not a snapshot of it.
            EFlowBars = GlbModel.CMod.lstFlowBars
        End Sub

        ''' <summary>
        ''' The file is created or overwritten. XmlSerializer writes public fields only, skips the
        ''' read-only Direction, and writes each segment's start and end as separate copies, so
        ''' shared point identity is not kept in the XML.
        ''' </summary>
        Public Sub saveFile(ByVal filename As String)

            Dim objInfo As New EFlowBarInfo
            Dim my_serializer As New System.Xml.Serialization.XmlSerializer(GetType(List(Of EFlowBar)))
            Dim writer_file As New System.IO.StreamWriter(filename)

            my_serializer.Serialize(writer_file, GlbModel.CMod.lstFlowBars)
            writer_file.Close()


        End Sub
    End Class

#End Region

End Module
