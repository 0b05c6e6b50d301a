Option Explicit On

Imports VB=Microsoft.VisualBasic
Imports System
Imports System.Math
Imports Microsoft.VisualBasic
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Windows.Forms

''' <summary>
''' Holds the global part and assembly types and the colour sequence used to give new parts and
''' assemblies their default colours.
''' </summary>
Module GlbAssembly

#Region "Variables"

    Public AssemblyEditing As Assembly ' the assembly that the Current Part resides in
    Public PartEditing As PaRtE       ' marks part in already constructed solid, while another part is active
#End Region

#Region "constants"
    Public Const DEFAULT_ASM_NAME = "Model"
    Public Const DEFAULT_PART_NAME = "Default"         'initial default part name for opening a file/eflo
    ''' <summary>
    ''' Parts and assemblies use separate counters, so their colour sequences advance independently
    ''' and both start at BlueViolet.
    ''' </summary>
    Private nextPartColorIndex_ As Integer = KnownColor.BlueViolet
    Private nextAsmColorIndex_ As Integer = KnownColor.BlueViolet
#End Region

#Region "Color Functions"

    ''' <summary>
    ''' Every read advances the counter, so two reads give two different colours. Colours rejected
    ''' by IsBadColor are skipped. After YellowGreen, the last named web colour in KnownColor, the
    ''' sequence wraps to AliceBlue, the first.
    ''' </summary>
    Public ReadOnly Property NextAsmColor() As System.Drawing.Color
        Get
            Dim col As System.Drawing.Color = System.Drawing.Color.FromKnownColor(CType(nextAsmColorIndex_, KnownColor))
            While IsBadColor(col)
                nextAsmColorIndex_ += 1
                col = System.Drawing.Color.FromKnownColor(CType(nextAsmColorIndex_, KnownColor))
            End While
            nextAsmColorIndex_ += 1
            'wrap around to the first named web color
            If nextAsmColorIndex_ > KnownColor.YellowGreen Then
                nextAsmColorIndex_ = KnownColor.AliceBlue
            End If
            Return col
        End Get
    End Property

    ''' <summary>
    ''' Same sequence rules as NextAsmColor, but driven by the part counter.
    ''' </summary>
    Public ReadOnly Property NextPartColor() As System.Drawing.Color
        Get
            Dim col As System.Drawing.Color = System.Drawing.Color.FromKnownColor(CType(nextPartColorIndex_, KnownColor))
            While IsBadColor(col)
                nextPartColorIndex_ += 1
                col = System.Drawing.Color.FromKnownColor(CType(nextPartColorIndex_, KnownColor))
            End While
            nextPartColorIndex_ += 1
            'wrap around to the first named web color
            If nextPartColorIndex_ > KnownColor.YellowGreen Then
                nextPartColorIndex_ = KnownColor.AliceBlue
            End If
            Return col
        End Get
    End Property

    ''' <summary>
    ''' Color.Empty is in the list, so an unset colour also counts as bad and is never handed out.
    ''' </summary>
    Public Function IsBadColor(ByVal col As System.Drawing.Color) As Boolean
        ' colors that are too light or too dark to be used for parts and assemblies
        Dim isBad As Boolean = True
        Select Case col
            Case System.Drawing.Color.AntiqueWhite, System.Drawing.Color.Black, System.Drawing.Color.Azure, System.Drawing.Color.Empty,
                 System.Drawing.Color.FloralWhite, System.Drawing.Color.GhostWhite, System.Drawing.Color.LightYellow, System.Drawing.Color.LightSlateGray,
                 System.Drawing.Color.Linen, System.Drawing.Color.MintCream, System.Drawing.Color.NavajoWhite, System.Drawing.Color.Snow,
                 System.Drawing.Color.Transparent, System.Drawing.Color.White, System.Drawing.Color.WhiteSmoke
            Case Else
                isBad = False
        End Select
        Return isBad
    End Function

#End Region


#Region "Part Functions"

    ''' <summary>
    ''' A part belongs to exactly one assembly, which AssemblyPtr names. It owns the solids, links,
    ''' nodes, vias, user key planes and flowbars that are deleted or moved together with it.
    ''' </summary>
    <Serializable()>
    Public Class PaRtE : Inherits GlbDefinition.EFlo_Object

        Public SOlids As New List(Of Solid)

        Public Links As New Dictionary(Of String, Link)      'Holds List of links and vias in this part
        Public Nodes As New List(Of Node)                    'Holds the list of nodes in this part
        Public Vias As New Dictionary(Of String, Via)           'List of the vias

        Public UserKeyPlanes As New List(Of UserKey)

        Public Flowbars As New List(Of EFlowBarE)  'Flowbars of this part

        Private _Color As System.Drawing.Color

        'The following is for reading and writing to Xml or Eflo 
        Public CompFileName As String                  'name of the file that this part is read from in the ExtEFloComp() function
        Public AssemblyPtr As GlbAssembly.Assembly    'Assembly that this part resides in

        Public Sub New()
        End Sub

        Public Overrides Function ToString() As String
            ' Yields "Assembly.Part". This is the form delete_parts splits on the dot and the form
            ' the assembly operations pass on to the part operations.
            Return AssemblyPtr.Name + "." + Name
        End Function
        Public Function Color() As System.Drawing.Color
            Return _Color
        End Function
        Public Function IsEmpty() As Boolean
            ' checks if SOlids, Links, Nodes, Vias and UserKeyPlanes are empty
            If SOlids.Count = 0 AndAlso
               Links.Count = 0 AndAlso
               Nodes.Count = 0 AndAlso
               Vias.Count = 0 AndAlso UserKeyPlanes.Count = 0 Then
                Return True
            Else : Return False
            End If
        End Function

        Public Function PrintStuffInPart() As String
            Dim printStr As String = "Empty"
            If Not Me.IsEmpty Then
                printStr = SOlids.Count & " Solids, " & Links.Count & " Links, " & Nodes.Count & " Nodes, " & UserKeyPlanes.Count & " User Key Planes"
            End If
            Return printStr
        End Function

        ''' <summary>
        ''' Returns early when the colour is unchanged, so no redraw happens. Unless the model is
        ''' coloured by part, only the stored value changes.
        ''' </summary>
        Public Sub SetColor(ByVal col As System.Drawing.Color)
            ' recolors the solids of this part when the model is colored by part

            If _Color <> col Then
                _Color = col
                If GlbDrawE.Color_Type = formColor.ColorByEnum.Part Then

                    For Each sld In SOlids
                        For Each bf In sld.Components.Values
                            'set col , and ColorIn3DWin
                            bf.SetColor()
                            bf.ColorIn3DWin()
                        Next
                    Next
                End If

            End If
        End Sub

        ''' <summary>
        ''' Example: part "Fan" in assembly "Board" gives "|Board|Fan".
        ''' </summary>
        Public Shared Function GetPartSuffix(ByVal prt As GlbAssembly.PaRtE) As String
            Return "|" & prt.AssemblyPtr.Name & "|" & prt.Name
        End Function

        Public Shared Function GetPartSuffix(ByVal prtName As String, ByVal asmName As String) As String
            Return "|" & asmName & "|" & prtName
        End Function

        ''' <summary>
        ''' The duplicate check ignores letter case. "Assembly not found" is raised only after the
        ''' last assembly fails to match. The logged undo step deletes the new part, and the new
        ''' part becomes the current part.
        ''' </summary>
        Public Sub create_part(ByVal name As String, ByVal asmName As String, Optional ByVal colStr As String = "")
            'Adds new part to Assembly
            'checks to see if part already exists in the current assembly

            'Input:
            '  name - String: name of part
            '  asmName - String: Name of Assembly
            '  colStr - String: Color as String for the Part
            'Output:
            '  NULL

            Dim undoRedoStr As String = "part.delete_part(" & name & ", " & asmName & ")"

            For i As Integer = 0 To EMod.Assemblies.Count - 1
                If EMod.Assemblies(i).Name.ToLower = asmName.ToLower Then
                    'check to see if part already exists in Assembly
                    For Each aPart In EMod.Assemblies(i).PaRts
                        If aPart.Name.ToLower = name.ToLower Then Throw New ArgumentException("Part <" & name & "> already exists in Assembly <" & asmName & ">")
                    Next

                    'Check name for name error
                    If User.errorCheckName Then
                        User.checkValidName(name)
                    End If

                    Me.Name = name
                    Me.AssemblyPtr = EMod.Assemblies(i)
                    ' The part is linked into the assembly only after the duplicate and name
                    ' checks pass.
                    EMod.Assemblies(i).PaRts.Add(Me)

                    'set color
                    If colStr = "" Then
                        _Color = NextPartColor
                    Else
                        _Color = User.getColorFromNameOrARGB(colStr)
                    End If

                    Exit For

                ElseIf i = EMod.Assemblies.Count - 1 Then
                    Throw New ArgumentException("Assembly <" & asmName & "> not found")
                End If
            Next

            User.Set_CPart(Me)
            User.TreeViewNeedsUpdate = True
            User.PrintUndoRedo(undoRedoStr)
            User.PrintCmd("part.create_part(" & name & ", " & asmName & ", " & colStr & ")", True)
            User.PrintComment("Part < " & name & " > created successfully", False)
        End Sub
        ''' <summary>
        ''' Empty newName or newAsmName means "keep the current one". The part keeps a unique name
        ''' in its target assembly by gaining a numeric suffix.
        ''' </summary>
        Public Sub modify_part(ByVal name As String, ByVal asmName As String, ByVal newName As String, ByVal newAsmName As String, ByVal colStr As String)
            'Modifies the current Part
            'Input:
            'name - String: name of Part
            'asmName - String: name of Assembly that Part Resides in
            'newName - String: new name of Part
            'newAsmName - String: new Assembly of Part
            'colStr - String: color of new Part
            'Output:
            'NULL

            Dim prtPtr As GlbAssembly.PaRtE = Nothing 'Part pointer to 'part to modify'
            Dim asmPtr As GlbAssembly.Assembly = Nothing 'Assembly to move Part to

            'Find part name new Assembly name
            If newName = "" Then newName = name 'default newName to current name

            If newAsmName = "" Then newAsmName = asmName 'default newAsmName to current AsmName

            'Error check: If part is not new name or new Assembly or new color- no more needs to be done
            If newName = name And newAsmName = asmName And colStr = "" Then
                Exit Sub
            End If

            'Find Part in old Assembly
            For i As Integer = 0 To EMod.Assemblies.Count - 1
                If EMod.Assemblies(i).Name.ToLower = asmName.ToLower Then
                    'Find Part
                    For j As Integer = 0 To EMod.Assemblies(i).PaRts.Count - 1
                        If EMod.Assemblies(i).PaRts(j).Name.ToLower = name.ToLower Then
                            prtPtr = EMod.Assemblies(i).PaRts(j)
                            Exit For
                        ElseIf j = EMod.Assemblies(i).PaRts.Count - 1 Then 'Error: Part not fount in this assembly
                            Throw New Exception("Part not found in this assembly")
                        End If
                    Next
                    If prtPtr IsNot Nothing Then Exit For
                ElseIf i = EMod.Assemblies.Count - 1 Then 'Error: Assembly not found
                    Throw New Exception("Assembly not found")
                End If
            Next
            ' An assembly with no parts skips the inner search without throwing. prtPtr then stays
            ' Nothing and the sub returns here without error or printout.
            If prtPtr Is Nothing Then Exit Sub

            'Find new Assembly
            If newAsmName = "" Then
                asmPtr = prtPtr.AssemblyPtr
            Else
                For Each anAsm In EMod.Assemblies
                    If anAsm.Name.ToLower = newAsmName.ToLower Then asmPtr = anAsm
                Next
            End If
            If asmPtr Is Nothing Then Throw New Exception("Assembly not found")

            If User.errorCheckName Then
                'Check new part name for errors
                User.checkValidName(newName)
            End If

            'Rename Part
            If newName <> "" Then prtPtr.Name = newName

            'Make sure new part name is unique
            Dim extraName As Integer = 1

1:          For Each aPart In asmPtr.PaRts 'Error: part already exists in new assembly
                If aPart.Name.ToLower = prtPtr.Name.ToLower And Not aPart.Equals(prtPtr) Then
                    'If this is the first try, take of extra char
                    If extraName > 1 Then prtPtr.Name = prtPtr.Name.Substring(0, prtPtr.Name.Length - 2)
                    prtPtr.Name &= "_" & extraName
                    extraName += 1
                    GoTo 1
                End If
            Next

            'Link part to Assembly
            If Not ReferenceEquals(prtPtr.AssemblyPtr, asmPtr) Then
                prtPtr.AssemblyPtr.PaRts.Remove(prtPtr)
                prtPtr.AssemblyPtr = Nothing
                prtPtr.AssemblyPtr = asmPtr
                asmPtr.PaRts.Add(prtPtr)
            End If

            'Set undo redo string
            Dim undoRedoStr As String = "part.modify_part(" & prtPtr.Name & ", " & prtPtr.AssemblyPtr.Name & ", " & name & ", " & asmName & ", " & User.getColorName(prtPtr.Color) & ")"

            'Add new Color
            If colStr <> "" Then
                prtPtr.SetColor(User.getColorFromNameOrARGB(colStr))
            End If

            User.PrintUndoRedo(undoRedoStr)
            User.PrintCmd("part.modify_part(" & name & ", " & asmName & ", " & newName & ", " & newAsmName & ", " & colStr & ")", True)
            User.PrintComment("Part < " & name & " > modified successfully", False)
        End Sub

        ''' <summary>
        ''' Lookups ignore letter case. Solids go first, then the part is detached from its assembly
        ''' and from the sensor and Paraview lists, then its remaining links, vias, nodes, key
        ''' planes and flowbars are deleted.
        ''' </summary>
        Public Sub delete_part(ByVal name As String, ByVal asmName As String)
            'Deletes the Part from the Assembly
            '    Input:
            '        name: String. name of Part to delete
            '        asmname: String. name of assembly that part resides in
            '    Output:
            '        null

            Dim partToDelete As GlbAssembly.PaRtE = Nothing

            'Find part
            For Each anAsembly In EMod.Assemblies
                If asmName.ToLower = anAsembly.Name.ToLower Then
                    For Each aPart In anAsembly.PaRts
                        If name.ToLower = aPart.Name.ToLower Then
                            partToDelete = aPart
                        End If
                    Next
                End If
            Next

            ' An unknown part or assembly raises an error before anything is changed.
            If partToDelete Is Nothing Then Throw New Exception("Part <" & name & "> in assembly <" & asmName & "> not found")

            'Can NOT delete base part
            If EMod.Assemblies(0).PaRts(0).Equals(partToDelete) Then
                Throw New Exception("Cannot delete default part")
            End If

            'increment level so prints are correct
            User.incMultiFuncLevel()

            'delete solids (include: links, vias, overlays, maps, components, particles, bcs, named points)
            For i As Integer = partToDelete.SOlids.Count - 1 To 0 Step -1
                With partToDelete.SOlids(i)
                    .delete_solid(.Name)
                End With
            Next

            'remove part from Assembly
            partToDelete.AssemblyPtr.PaRts.Remove(partToDelete)
            If partToDelete.AssemblyPtr.PaRts.Count = 0 Then
                'remove assembly because it is empty
                EMod.Assemblies(0).delete_assembly(asmName)
            End If
            'remove part from model
            partToDelete.AssemblyPtr = Nothing
            partToDelete.SOlids = Nothing
            If EMod.SensorsParts.Contains(partToDelete) Then EMod.SensorsParts.Remove(partToDelete)
            If EMod.ParaviewVars.PartList.Contains(partToDelete) Then EMod.ParaviewVars.PartList.Remove(partToDelete)


            'just remove the remaining links, nodes, vias, and keys from part
            'remove links
            Dim linkList As New List(Of Link)
            ' Links and vias are copied into lists first, so deletions that change the
            ' dictionaries cannot break the enumeration.
            For Each aLink In partToDelete.Links.Values
                linkList.Add(aLink)
            Next
            For i = linkList.Count - 1 To 0 Step -1
                With linkList(i)
                    .delete_link(.Name)
                End With
            Next
            'remove vias
            Dim viaList As New List(Of Via)
            For Each aVia In partToDelete.Vias.Values
                viaList.Add(aVia)
            Next
            For i = viaList.Count - 1 To 0 Step -1
                With viaList(i)
                    .delete_via(.Name)
                End With
            Next
            'remove nodes
            For i = partToDelete.Nodes.Count - 1 To 0 Step -1
                With partToDelete.Nodes(i)
                    .delete_node(.Name)
                End With
            Next
            'remove user key planes
            For i = partToDelete.UserKeyPlanes.Count - 1 To 0 Step -1
                partToDelete.UserKeyPlanes(i).Delete()
            Next
            'remove Flowbars
            For i = partToDelete.Flowbars.Count - 1 To 0 Step -1
                partToDelete.Flowbars(i).Delete()
            Next


            ' The current part must not stay pointing at a deleted part, so it falls back to the
            ' protected base part.
            If ReferenceEquals(EMod.CurrentPart, partToDelete) Then
                EMod.CurrentPart = EMod.Assemblies(0).PaRts(0)
                User.PartSwitchChanges()
            End If
            User.TreeViewNeedsUpdate = True
            'decrement level so prints are correct
            User.decMultiFuncLevel()
            User.PrintCmd("part.delete_part(" & name & ", " & asmName & ")", True)
            User.PrintComment("Part < " & name & " > deleted successfully", False)
        End Sub
        Public Sub delete_parts(ByVal NamesStr As String)
            ' Expects single-space-separated "Assembly.Part" entries, such as "Model.Fan
            ' Board.Chip". Empty pieces around dots are dropped, so parts(0) is the assembly and
            ' parts(1) is the part. A name containing a space would be split into two entries.
            Dim prtNames As String() = NamesStr.Split(" ")

            For i = 0 To prtNames.Length - 1
                Dim parts = prtNames(i).Split(New Char() {"."c}, StringSplitOptions.RemoveEmptyEntries)
                Dim asmName = parts(0)
                Dim prtName = parts(1)
                delete_part(prtName, asmName)
            Next

        End Sub

        ''' <summary>
        ''' With Copies above zero, new parts are created and filled, and the source part is left
        ''' untouched. Otherwise the part's own solids, links, nodes and flowbars are moved.
        ''' </summary>
        Public Sub move_parts(ByVal NamesStr As String, ByVal dX_ As String, ByVal dY_ As String, ByVal dZ_ As String, ByVal Coord_ As String, ByVal Copies As String, Optional ByVal CopyBCs_ As Boolean = False, Optional ByVal newAsmName As String = "")
            ' moves parts in array of string names

            '    Input:
            '            dx: displacement in x direction 
            '            dy: displacement in y direction 
            '            dz: displacement in z direction 
            '        NamesStr: String. names of the parts that are going to be modified
            '            Coord_: Coordinate system in which displacements are going to be applied to
            '    	CopyBCs_:   if User copies solids see if there are boundary Conditions attached to the moved solid and then let's user
            '                either copy or not copy each boundary condition to the new solid created

            '    Output:
            '        null 

            User.incMultiFuncLevel()
            Dim refCordFrm As GlbBlk.CoordFrame = User.getObjectFromList(Coord_, EMod.CoordFrames)
            Dim prtNames As String() = NamesStr.Split(" ")
            For i As Integer = 0 To prtNames.Length - 1
                Dim movePart = User.getPartFromString(prtNames(i))
                Dim prtStr = ""
                Dim asmStr = ""

                'check to see if copy
                If Copies > 0 Then
                    If newAsmName <> "" Then
                        asmStr = newAsmName
                    Else
                        asmStr = movePart.AssemblyPtr.Name
                    End If
                    Dim newAsm As Assembly = User.getObjectFromList(asmStr, EMod.Assemblies)
                    For j As Integer = 1 To Copies
                        'create part and assembly
                        Dim newPrt As New GlbAssembly.PaRtE
                        ' The copy keeps the source name when that name is free in the target
                        ' assembly. Otherwise it gets a "_" suffix with the index from
                        ' getNextNameIndex, because create_part throws on a duplicate name.
                        If Not User.ObjectExistsInList(movePart.Name, newAsm.PaRts) Then
                            prtStr = movePart.Name
                        Else
                            prtStr = movePart.Name & "_" & User.getNextNameIndex(movePart.Name & "_", newAsm.PaRts)
                        End If
                        newPrt.create_part(prtStr, newAsm.Name)

                        'copy solids
                        Dim sldList As New List(Of Solid)
                        For Each aSolid In movePart.SOlids
                            sldList.Add(aSolid)
                        Next
                        For Each aSolid In sldList
                            aSolid.Copy_Solid(CStr(dX_ * j), CStr(dY_ * j), CStr(dZ_ * j), 1, Coord_, aSolid.Overwrite, CopyBCs_, prtStr, asmStr)
                        Next
                        'move links (this is not part of the copy function)
                        Dim linkList As New List(Of Link)
                        For Each aLink In movePart.Links.Values
                            linkList.Add(aLink)
                        Next
                        For Each aLink In linkList
                            aLink.Move(refCordFrm, 1, dX_ * j, dY_ * j, dZ_ * j, prtStr, asmStr)
                        Next
                        'move nodes (this is not part of the copy function)
                        Dim nodeList As New List(Of Node)
                        For Each aNode In movePart.Nodes
                            nodeList.Add(aNode)
                        Next
                        For Each aNode In nodeList
                            aNode.Move(refCordFrm, 1, dX_ * j, dY_ * j, dZ_ * j, prtStr, asmStr)
                        Next
                        'move Flowbars (this is not part of the copy function)
                        Dim flowbarList As New List(Of EFlowBarE)
                        For Each aFlowbar In movePart.Flowbars
                            flowbarList.Add(aFlowbar)
                        Next
                        For Each aFlowbar In flowbarList
                            aFlowbar.Move(refCordFrm, 1, dX_ * j, dY_ * j, dZ_ * j, prtStr, asmStr)
                        Next
                    Next
                Else
                    'move solids
                    For Each aSolid In movePart.SOlids
                        aSolid.move(aSolid, dX_, dY_, dZ_, Coord_)
                    Next

                    'move links
                    Dim linkList As New List(Of Link)
                    For Each aLink In movePart.Links.Values
                        linkList.Add(aLink)
                    Next
                    For Each aLink In linkList
                        aLink.Move(refCordFrm, Copies, dX_, dY_, dZ_, "", "")
                    Next

                    'move nodes 
                    Dim nodeList As New List(Of Node)
                    For Each aNode In movePart.Nodes
                        nodeList.Add(aNode)
                    Next
                    For Each aNode In nodeList
                        aNode.Move(refCordFrm, Copies, dX_, dY_, dZ_, "", "")
                    Next

                    'move Flowbars 
                    Dim flowbarList As New List(Of EFlowBarE)
                    For Each aFlowbar In movePart.Flowbars
                        flowbarList.Add(aFlowbar)
                    Next
                    For Each aFlowbar In flowbarList
                        aFlowbar.Move(refCordFrm, Copies, dX_, dY_, dZ_, "", "")
                    Next
                End If
            Next
            User.decMultiFuncLevel()
            User.PrintCmd("part.move_parts(" & NamesStr & ", " & dX_ & ", " & dY_ & ", " & dZ_ & ", " & Coord_ & ", " & Copies & ", " & CStr(CopyBCs_) & ", " & newAsmName & ")", True)
            User.PrintComment("Parts < " & NamesStr & " > moved successfully", False)
        End Sub

        ''' <summary>
        ''' Works like move_parts. A copy's name is read back from the created part before its
        ''' contents are filled in.
        ''' </summary>
        Public Sub rotate_parts(ByVal NamesStr As String, ByVal xori As Single, ByVal yori As Single, ByVal zori As Single, ByVal Rotangle As Single, ByVal idirect As Byte, ByVal Copies As Integer, ByVal Coord_ As String, Optional ByVal CopyBCs_ As Boolean = False, Optional ByVal newAsmName As String = "")
            ' to rotate a part by an angle rotangle around the line formed by origin 0,0,0 and xyz vector of x,y,z

            '    Input:
            '            xori: x point of location of origin of rotating vector
            '            yori: y point of location of origin of rotating vector
            '            zori: z point of location of origin of rotating vector
            '            Rotangle: Rotation angle in degrees. 
            '        NamesStr: String. names of the parts that are going to be modified
            '        idirect:  Option to choose which direction to rotate, X ,Y or Z
            '        Copies: Option to either simply rotate or copy solids before rotating

            '    	Coord_:     Option to choose coordinate system to do the rotation in
            '    	CopyBCs_:   if User copies solids see if there are boundary Conditions attached to the moved solid and then let's user
            '                either copy or not copy each boundary condition to the new solid created

            '    Output:
            '        null 

            User.incMultiFuncLevel()
            Dim refCordFrm As GlbBlk.CoordFrame = User.getObjectFromList(Coord_, EMod.CoordFrames)

            Dim prtNames As String() = NamesStr.Split(" ")
            For i = 0 To prtNames.Length - 1
                Dim rotatePart = User.getPartFromString(prtNames(i))
                Dim prtStr = ""
                Dim asmStr = ""

                'check to see if copy
                If Copies > 0 Then
                    If newAsmName <> "" Then
                        asmStr = newAsmName
                    Else
                        asmStr = rotatePart.AssemblyPtr.Name
                    End If
                    Dim newAsm As Assembly = User.getObjectFromList(asmStr, EMod.Assemblies)
                    For j As Integer = 1 To Copies
                        'create part and assembly
                        Dim newPrt As New GlbAssembly.PaRtE
                        If Not User.ObjectExistsInList(rotatePart.Name, newAsm.PaRts) Then
                            prtStr = rotatePart.Name
                        Else
                            prtStr = rotatePart.Name & "_" & User.getNextNameIndex(rotatePart.Name & "_", newAsm.PaRts)
                        End If
                        newPrt.create_part(prtStr, newAsm.Name)
                        prtStr = newPrt.Name
                        'copy solids
                        Dim sldList As New List(Of Solid)
                        For Each aSolid In rotatePart.SOlids
                            sldList.Add(aSolid)
                        Next
                        For Each aSolid In sldList
                            ' The angle grows with the copy index. For example, 30 degrees with 3
                            ' copies gives copies at 30, 60 and 90 degrees.
                            aSolid.Rotate_Solid(CStr(xori), CStr(yori), CStr(zori), CStr(Rotangle * j), CStr(idirect), 1, Coord_, aSolid.Overwrite, CopyBCs_, prtStr, asmStr)
                        Next
                        'rotate links (this is not part of the copy function)
                        Dim linkList As New List(Of Link)
                        For Each aLink In rotatePart.Links.Values
                            linkList.Add(aLink)
                        Next
                        For Each aLink In linkList
                            aLink.Rotate(refCordFrm, 1, idirect, xori, yori, zori, Rotangle * j, prtStr, asmStr)
                        Next
                        'rotate nodes (this is not part of the copy function)
                        Dim nodeList As New List(Of Node)
                        For Each aNode In rotatePart.Nodes
                            nodeList.Add(aNode)
                        Next
                        For Each aNode In nodeList
                            aNode.Rotate(refCordFrm, 1, idirect, xori, yori, zori, Rotangle * j, prtStr, asmStr)
                        Next
                        'rotate Flowbars (this is not part of the copy function)
                        Dim flowbarList As New List(Of EFlowBarE)
                        For Each aFlowbar In rotatePart.Flowbars
                            flowbarList.Add(aFlowbar)
                        Next
                        For Each aFlowbar In flowbarList
                            aFlowbar.Rotate(refCordFrm, 1, idirect, xori, yori, zori, Rotangle * j, prtStr, asmStr)
                        Next
                    Next
                Else 'if no copy
                    ' rotate solids
                    Dim sldList As New List(Of Solid)
                    For Each aSolid In rotatePart.SOlids
                        sldList.Add(aSolid)
                    Next
                    For Each aSolid In sldList
                        aSolid.Rotate_Solid(CStr(xori), CStr(yori), CStr(zori), CStr(Rotangle), CStr(idirect), CStr(Copies), Coord_, aSolid.Overwrite, False, "", "")
                    Next
                    'rotate links 
                    Dim linkList As New List(Of Link)
                    For Each aLink In rotatePart.Links.Values
                        linkList.Add(aLink)
                    Next
                    For Each aLink In linkList
                        aLink.Rotate(refCordFrm, Copies, idirect, xori, yori, zori, Rotangle, "", "")
                    Next
                    'rotate nodes 
                    Dim nodeList As New List(Of Node)
                    For Each aNode In rotatePart.Nodes
                        nodeList.Add(aNode)
                    Next
                    For Each aNode In nodeList
                        aNode.Rotate(refCordFrm, Copies, idirect, xori, yori, zori, Rotangle, "", "")
                    Next

                    'rotate Flowbars 
                    Dim flowbarList As New List(Of EFlowBarE)
                    For Each aFlowbar In rotatePart.Flowbars
                        flowbarList.Add(aFlowbar)
                    Next
                    For Each aFlowbar In flowbarList
                        aFlowbar.Rotate(refCordFrm, Copies, idirect, xori, yori, zori, Rotangle, "", "")
                    Next

                End If
            Next
            User.decMultiFuncLevel()
            User.PrintCmd("part.rotate_parts(" & NamesStr & ", " & xori & ", " & yori & ", " & zori & ", " & Rotangle & ", " & idirect & ", " & Copies & ", " & Coord_ & ")", True)
            User.PrintComment("Parts < " & NamesStr & " > rotated successfully", False)
        End Sub

        Public Sub mirror_parts(ByVal NamesStr As String, ByVal mirV As Single, ByVal iDirect As String, ByVal Copies As String, ByVal Coord_ As String, Optional ByVal CopyBCs_ As Boolean = False, Optional ByVal newAsmName As String = "")
            ' mirrors parts in array of string names

            '    Input:
            '            mirV: mirror point 
            '            iDirect:direction of mirror X ,Y or Z 
            '        NamesStr: String. names of the parts that are going to be modified
            '            Copies: Option to either simply mirror or copy solids before mirroring
            '    	CopyBCs_:   if User copies solids see if there are boundary Conditions attached to the moved solid and then let's user
            '                either copy or not copy each boundary condition to the new solid created

            '    Output:
            '        null 

            User.incMultiFuncLevel()
            Dim refCordFrm As GlbBlk.CoordFrame = User.getObjectFromList(Coord_, EMod.CoordFrames)
            Dim prtNames As String() = NamesStr.Split(" ")
            For i = 0 To prtNames.Length - 1
                Dim mirrorPart = User.getPartFromString(prtNames(i))
                Dim prtStr = ""
                Dim asmStr = ""

                'check to see if copy
                If Copies > 0 Then
                    If newAsmName <> "" Then
                        asmStr = newAsmName
                    Else
                        asmStr = mirrorPart.AssemblyPtr.Name
                    End If
                    Dim newAsm As Assembly = User.getObjectFromList(asmStr, EMod.Assemblies)
                    For j As Integer = 1 To Copies
                        'create part and assembly
                        Dim newPrt As New GlbAssembly.PaRtE
                        If Not User.ObjectExistsInList(mirrorPart.Name, newAsm.PaRts) Then
                            prtStr = mirrorPart.Name
                        Else
                            prtStr = mirrorPart.Name & "_" & User.getNextNameIndex(mirrorPart.Name & "_", newAsm.PaRts)
                        End If
                        newPrt.create_part(prtStr, newAsm.Name)
                        prtStr = newPrt.Name
                        'copy solids
                        Dim sldList As New List(Of Solid)
                        For Each aSolid In mirrorPart.SOlids
                            sldList.Add(aSolid)
                        Next
                        For Each aSolid In sldList
                            aSolid.Mirror_Solid(mirV, iDirect, 1, Coord_, aSolid.Overwrite, CopyBCs_, prtStr, asmStr)
                        Next
                        'mirror links (this is not part of the copy function)
                        Dim linkList As New List(Of Link)
                        For Each aLink In mirrorPart.Links.Values
                            linkList.Add(aLink)
                        Next
                        For Each aLink In linkList
                            aLink.Mirror(refCordFrm, 1, iDirect, mirV, prtStr, asmStr)
                        Next
                        'mirror nodes (this is not part of the copy function)
                        Dim nodeList As New List(Of Node)
                        For Each aNode In mirrorPart.Nodes
                            nodeList.Add(aNode)
                        Next
                        For Each aNode In nodeList
                            aNode.Mirror(refCordFrm, 1, iDirect, mirV, prtStr, asmStr)
                        Next
                        'mirror Flowbars (this is not part of the copy function)
                        Dim flowbarList As New List(Of EFlowBarE)
                        For Each aFlowbar In mirrorPart.Flowbars
                            flowbarList.Add(aFlowbar)
                        Next
                        For Each aFlowbar In flowbarList
                            aFlowbar.Mirror(refCordFrm, 1, iDirect, mirV, prtStr, asmStr)
                        Next
                    Next
                Else 'if no copy
                    'mirror solids
                    Dim sldList As New List(Of Solid)
                    For Each aSolid In mirrorPart.SOlids
                        sldList.Add(aSolid)
                    Next
                    For Each aSolid In sldList
                        aSolid.Mirror_Solid(mirV, iDirect, Copies, Coord_, aSolid.Overwrite, False, "", "")
                    Next
                    'mirror links
                    Dim linkList As New List(Of Link)
                    For Each aLink In mirrorPart.Links.Values
                        linkList.Add(aLink)
                    Next
                    For Each aLink In linkList
                        aLink.Mirror(refCordFrm, Copies, iDirect, mirV, "", "")
                    Next
                    'mirror nodes 
                    Dim nodeList As New List(Of Node)
                    For Each aNode In mirrorPart.Nodes
                        nodeList.Add(aNode)
                    Next
                    For Each aNode In nodeList
                        aNode.Mirror(refCordFrm, Copies, iDirect, mirV, "", "")
                    Next
                    'mirror Flowbars 
                    Dim flowbarList As New List(Of EFlowBarE)
                    For Each aFlowbar In mirrorPart.Flowbars
                        flowbarList.Add(aFlowbar)
                    Next
                    For Each aFlowbar In flowbarList
                        aFlowbar.Mirror(refCordFrm, Copies, iDirect, mirV, "", "")
                    Next
                End If
            Next
            User.decMultiFuncLevel()
            User.PrintCmd("part.mirror_parts(" & NamesStr & ", " & mirV & ", " & iDirect & ", " & Copies & ", " & Coord_ & ")", True)
            User.PrintComment("Parts < " & NamesStr & " > mirrored successfully", False)
        End Sub

        ''' <summary>
        ''' Works like move_parts. The copy flag is also passed to each solid as keepOrig.
        ''' </summary>
        Public Sub scale_parts(ByVal NamesStr As String, ByVal xScale As String, ByVal yScale As String, ByVal zScale As String, ByVal Copies As String, ByVal Coord_ As String, Optional ByVal CopyBCs_ As Boolean = False, Optional ByVal newAsmName As String = "")
            ' scales parts in array of string names

            '    Input:
            '            xScale: scale factor in x direction 
            '            yScale: scale factor in y direction 
            '            zScale: scale factor in z direction 
            '        NamesStr: String. names of the parts that are going to be modified
            '            Coord_: Coordinate system in which the scaling is going to be applied
            '    	CopyBCs_:   if User copies solids see if there are boundary Conditions attached to the moved solid and then let's user
            '                either copy or not copy each boundary condition to the new solid created

            '    Output:
            '        null 

            User.incMultiFuncLevel()
            Dim refCordFrm As GlbBlk.CoordFrame = User.getObjectFromList(Coord_, EMod.CoordFrames)
            Dim keepOrig As Boolean = False
            ' Copying always keeps the original; Scale_Solid receives this flag as a string.
            If Copies > 0 Then keepOrig = True
            Dim prtNames As String() = NamesStr.Split(" ")
            For i = 0 To prtNames.Length - 1
                Dim scalePart = User.getPartFromString(prtNames(i))
                Dim prtStr = ""
                Dim asmStr = ""

                'check to see if copy
                If Copies > 0 Then
                    If newAsmName <> "" Then
                        asmStr = newAsmName
                    Else
                        asmStr = scalePart.AssemblyPtr.Name
                    End If
                    Dim newAsm As Assembly = User.getObjectFromList(asmStr, EMod.Assemblies)
                    For j As Integer = 1 To Copies
                        'create part and assembly
                        Dim newPrt As New GlbAssembly.PaRtE
                        If Not User.ObjectExistsInList(scalePart.Name, newAsm.PaRts) Then
                            prtStr = scalePart.Name
                        Else
                            prtStr = scalePart.Name & "_" & User.getNextNameIndex(scalePart.Name & "_", newAsm.PaRts)
                        End If
                        newPrt.create_part(prtStr, newAsm.Name)
                        prtStr = newPrt.Name
                        'copy solids
                        Dim sldList As New List(Of Solid)
                        For Each aSolid In scalePart.SOlids
                            sldList.Add(aSolid)
                        Next
                        For Each aSolid In sldList
                            ' The scale factors are multiplied by the copy index, so factor 2 with
                            ' 3 copies gives 2, 4 and 6.
                            aSolid.Scale_Solid(CStr(xScale * j), CStr(yScale * j), CStr(zScale * j), CStr(keepOrig), Coord_, aSolid.Overwrite, CopyBCs_, prtStr, asmStr)
                        Next
                        'scale links (this is not part of the copy function)
                        Dim linkList As New List(Of Link)
                        For Each aLink In scalePart.Links.Values
                            linkList.Add(aLink)
                        Next
                        For Each aLink In linkList
                            aLink.Scale(refCordFrm, 1, xScale * j, prtStr, asmStr)
                        Next
                        'scale nodes (this is not part of the copy function)
                        Dim nodeList As New List(Of Node)
                        For Each aNode In scalePart.Nodes
                            nodeList.Add(aNode)
                        Next
                        For Each aNode In nodeList
                            aNode.Scale(refCordFrm, 1, xScale * j, prtStr, asmStr)
                        Next
                        'scale Flowbars (this is not part of the copy function)
                        Dim flowbarList As New List(Of EFlowBarE)
                        For Each aFlowbar In scalePart.Flowbars
                            flowbarList.Add(aFlowbar)
                        Next
                        For Each aFlowbar In flowbarList
                            aFlowbar.Scale(refCordFrm, 1, xScale * j, prtStr, asmStr)
                        Next
                    Next
                Else
                    'scale solids
                    Dim sldList As New List(Of Solid)
                    For Each aSolid In scalePart.SOlids
                        sldList.Add(aSolid)
                    Next
                    For Each aSolid In sldList
                        aSolid.Scale_Solid(xScale, yScale, zScale, CStr(keepOrig), Coord_, aSolid.Overwrite, False, "", "")
                    Next
                    'scale links
                    Dim linkList As New List(Of Link)
                    For Each aLink In scalePart.Links.Values
                        linkList.Add(aLink)
                    Next
                    For Each aLink In linkList
                        aLink.Scale(refCordFrm, Copies, xScale, "", "")
                    Next
                    'scale nodes 
                    Dim nodeList As New List(Of Node)
                    For Each aNode In scalePart.Nodes
                        nodeList.Add(aNode)
                    Next
                    For Each aNode In nodeList
                        aNode.Scale(refCordFrm, Copies, xScale, "", "")
                    Next

                    'scale Flowbars 
                    Dim flowbarList As New List(Of EFlowBarE)
                    For Each aFlowbar In scalePart.Flowbars
                        flowbarList.Add(aFlowbar)
                    Next
                    For Each aFlowbar In flowbarList
                        aFlowbar.Scale(refCordFrm, Copies, xScale, "", "")
                    Next
                End If
            Next
            User.decMultiFuncLevel()
            User.PrintCmd("part.scale_parts(" & NamesStr & ", " & xScale & ", " & yScale & ", " & zScale & ", " & Copies & ", " & Coord_ & ", " & CStr(CopyBCs_) & ", " & newAsmName & ")", True)
            User.PrintComment("Parts < " & NamesStr & " > scaled successfully", False)
        End Sub
    End Class

#End Region


#Region "Assembly Functions"
    <Serializable()>
    Public Class Assembly : Inherits GlbDefinition.EFlo_Object
        Public PaRts As New List(Of PaRtE)
        Private _Color As System.Drawing.Color

        Private DefaultCrdFrm_ As GlbBlk.CoordFrame            'Currently active coordinate frame
        Public Function Color() As System.Drawing.Color
            Return _Color
        End Function
        Public Function IsEmpty() As Boolean
            If PaRts.Count = 0 Then
                Return True
            Else : Return False
            End If
        End Function
        Public Sub SetColor(ByVal col As System.Drawing.Color)
            ' recolors the solids of all parts in this assembly when the model is colored by assembly

            If _Color <> col Then
                _Color = col
                If GlbDrawE.Color_Type = formColor.ColorByEnum.Assembly Then
                    For Each prt In PaRts
                        For Each sld In prt.SOlids
                            For Each bf In sld.Components.Values
                                'set col , and ColorIn3DWin
                                bf.SetColor()
                                bf.ColorIn3DWin()
                            Next
                        Next
                    Next
                End If
            End If
        End Sub
        ''' <summary>
        ''' Falls back to the first coordinate frame of the model when none is set. It also falls
        ''' back when no frame with the stored frame's name is left in EMod.CoordFrames.
        ''' </summary>
        Public Property DefaultCrdFrm() As GlbBlk.CoordFrame
            ' property to hide default variable use for forcing default action if DefaultCrdFrm not yet set - returns default global coordinate system that aready exists
            Get
                If DefaultCrdFrm_ Is Nothing Then Return EMod.CoordFrames(0)
                If User.ObjectExistsInList(DefaultCrdFrm_.Name, EMod.CoordFrames) Then
                    Return DefaultCrdFrm_
                Else
                    Return EMod.CoordFrames(0)
                End If
            End Get
            Set(ByVal value As GlbBlk.CoordFrame)
                DefaultCrdFrm_ = value
            End Set
        End Property
        Public Sub New()
        End Sub

        Public Overrides Function ToString() As String
            Return Name
        End Function

        ''' <summary>
        ''' The default part is attached directly instead of through create_part. This skips
        ''' create_part's duplicate and name checks, its undo entry and Set_CPart. A new part's
        ''' colour starts empty, so SetColor always stores the given colour.
        ''' </summary>
        Public Sub create_assembly_and_part(ByVal Name As String, Optional ByVal ColStr As String = "")
            ' Adds new assembly with its default part to the list of assemblies
            '    Input:
            '        Name: String. User specified name for assembly
            '    Output:
            '        null 

            User.incMultiFuncLevel()
            create_assembly(Name, ColStr)

            'create part
            Dim prt As New PaRtE
            prt.Name = DEFAULT_PART_NAME
            prt.AssemblyPtr = Me
            Me.PaRts.Add(prt)
            'set color
            If ColStr = "" Then
                prt.SetColor(NextPartColor)
            Else
                prt.SetColor(User.getColorFromNameOrARGB(ColStr))
            End If
            'set print and curr environ.
            EMod.CurrentPart = prt
            User.decMultiFuncLevel()
            User.PrintCmd("asm.create_assembly_and_part(" & Name & ", " & ColStr & ")", True)
            User.PrintComment("Assembly < " & Name & " > and its default part < " & prt.Name & " > created successfully", False)

        End Sub
        ''' <summary>
        ''' The duplicate check ignores letter case. The logged undo step deletes the new assembly.
        ''' </summary>
        Public Sub create_assembly(ByVal Name As String, Optional ByVal ColStr As String = "")
            ' Adds new assembly to the list of assemblies
            '    Input:
            '        Name: String. User specified name for assembly
            '    Output:
            '        null 
            Dim UndoRedoStr As String = "asm.delete_assembly(" & Name & ")"

            'checks to see if assembly exists already
            For Each Asm In EMod.Assemblies
                If Asm.Name.ToLower = Name.ToLower Then
                    'assembly already exists
                    Throw New Exception("Assembly <" & Name & "> already exists")
                End If
            Next Asm

            'checks name for errors
            If User.errorCheckName Then
                User.checkValidName(Name)
            End If

            'adds new assembly
            Me.Name = Name

            'set color
            If ColStr = "" Then
                _Color = NextAsmColor
            Else
                _Color = User.getColorFromNameOrARGB(ColStr)
            End If
            ' The assembly joins the model only after the duplicate and name checks, so a rejected
            ' name leaves EMod.Assemblies unchanged.
            EMod.Assemblies.Add(Me)
            User.TreeViewNeedsUpdate = True
            User.PrintUndoRedo(UndoRedoStr)
            User.PrintCmd("asm.create_assembly(" & Name & ", " & ColStr & ")", True)
            User.PrintComment("Assembly < " & Name & " > created successfully", False)
        End Sub

        ''' <summary>
        ''' The lookup, defaulting and "nothing to change" exit all come before the not-found check.
        ''' An unknown name with no changes therefore returns without error.
        ''' </summary>
        Public Sub modify_assembly(ByVal name As String, ByVal newName As String, ByVal colStr As String)
            'Modifies Assembly
            '    Input:
            '        name: String. name of assembly to modify
            '        newName: String. new name of this assembly
            '    Output:
            '        null 

            Dim asmPtr As Assembly = getAssembly(name)
            If newName = "" Then newName = name 'default newName to current name

            'Error check: If assembly has no updates
            If name = newName And colStr = "" Then
                Exit Sub
            End If

            'Error check
            If asmPtr Is Nothing Then Throw New Exception("Assembly <" & name & "> not found")

            'Error Check name
            If User.errorCheckName Then
                User.checkValidName(newName)
            End If

            Dim dupAsm As Assembly = getAssembly(newName)
            If dupAsm IsNot Nothing AndAlso Not ReferenceEquals(dupAsm, asmPtr) Then Throw New Exception("Assembly <" & newName & "> already exists")

            'Set name
            If newName <> "" Then
                asmPtr.Name = newName
            End If
            'set new color
            If colStr <> "" Then
                asmPtr.SetColor(User.getColorFromNameOrARGB(colStr))
            End If
            User.PrintCmd("asm.modify_assembly(" & name & ", " & newName & ", " & colStr & ")", True)
            User.PrintComment("Assembly < " & name & " > modified successfully", False)
        End Sub
        ''' <summary>
        ''' The undo string is captured before anything is removed, while the assembly's name and
        ''' colour are still readable.
        ''' </summary>
        Public Sub delete_assembly(ByVal name As String)
            ' Removes specified assembly
            '    Input:
            '        name: String. name of assembly to delete
            '    Output:
            '        null 
            Dim undoRedoStr As String
            Dim asmPtr As Assembly = getAssembly(name)

            'error check
            If asmPtr Is Nothing Then
                Throw New Exception("Assembly <" & name & "> not found")
            End If
            undoRedoStr = "asm.create_assembly(" & asmPtr.Name & ", " & User.getColorName(asmPtr.Color) & ")"
            'Can NOT delete base assembly
            If ReferenceEquals(asmPtr, EMod.Assemblies(0)) Then
                Throw New Exception("Cannot delete Default Assembly")
            End If

            'increment level so prints are correct
            User.incMultiFuncLevel()

            'delete parts
            For i As Integer = asmPtr.PaRts.Count - 1 To 0 Step -1
                ' Counting down keeps the remaining indexes valid while parts are removed. When
                ' the last part goes, delete_part finds the assembly empty and calls
                ' delete_assembly again for it. That nested call removes the assembly, so the
                ' Remove below then finds nothing and does nothing.
                asmPtr.PaRts(i).delete_part(asmPtr.PaRts(i).Name, asmPtr.PaRts(i).AssemblyPtr.Name)
            Next

            'remove assembly
            EMod.Assemblies.Remove(asmPtr)
            If EMod.SensorsAsms.Contains(asmPtr) Then EMod.SensorsAsms.Remove(asmPtr)
            If EMod.ParaviewVars.AssemblyList.Contains(asmPtr) Then EMod.ParaviewVars.AssemblyList.Remove(asmPtr)

            'redraw tree
            User.TreeViewNeedsUpdate = True

            User.PrintUndoRedo(undoRedoStr)
            'decrement level so prints are correct
            User.decMultiFuncLevel()
            User.PrintCmd("asm.delete_assembly(" & name & ")", True)
            User.PrintComment("Assembly < " & name & " > deleted successfully", False)
        End Sub
        ''' <summary>
        ''' Names are separated by single spaces. Each one is deleted in turn, and an unknown name
        ''' throws and stops the remaining deletions.
        ''' </summary>
        Public Sub delete_assemblies(ByVal NamesStr As String)
            'Deletes the Assemblies
            '    Input:
            '        NamesStr: String. names of assemblies to delete
            '    Output:
            '        null

            'increment level so prints are correct
            User.incMultiFuncLevel()

            'delete assemblies
            Dim asmNames As String() = NamesStr.Split(" ")
            For i = 0 To asmNames.Length - 1
                delete_assembly(asmNames(i))
            Next

            'decrement level so prints are correct
            User.decMultiFuncLevel()
            User.PrintCmd("asm.delete_assemblies(" & NamesStr & ")", True)
            User.PrintComment("Assemblies < " & NamesStr & " > deleted successfully", False)
        End Sub

        ''' <summary>
        ''' Returns the first assembly whose name matches ignoring case, or Nothing when none
        ''' matches.
        ''' </summary>
        Private Function getAssembly(ByVal name As String) As Assembly
            'Gets a pointer to the assembly from its name
            '    Input:
            '        name: String. assembly name
            '    Output:
            '        asmPtr: Assembly ptr

            Dim asmPtr As Assembly = Nothing

            For Each anAsm In EMod.Assemblies
                If anAsm.Name.ToLower = name.ToLower Then
                    asmPtr = anAsm
                    Exit For
                End If
            Next
            Return asmPtr
        End Function

        ''' <summary>
        ''' Collects the assembly's parts and hands them to move_parts. With copies, each copy goes
        ''' into a newly created assembly.
        ''' </summary>
        Public Sub move_assemblies(ByVal NamesStr As String, ByVal dX_ As String, ByVal dY_ As String, ByVal dZ_ As String, ByVal Coord_ As String, ByVal Copies As String, ByVal CopyBCs_ As String)
            ' moves assemblies in array of string names

            '    Input:
            '            dx: displacement in x direction 
            '            dy: displacement in y direction 
            '            dz: displacement in z direction 
            '        NamesStr: String. names of the assemblies that are going to be modified
            '            Coord_: Coordinate system in which displacements are going to be applied to
            '    	CopyBCs_:   if User copies solids see if there are boundary Conditions attached to the moved solid and then let's user
            '                either copy or not copy each boundary condition to the new solid created

            '    Output:
            '        null 

            User.incMultiFuncLevel()

            Dim asmNames As String() = NamesStr.Split(" ")
            For i = 0 To asmNames.Length - 1
                Dim asmPrts = ""
                Dim moveAsm As Assembly = User.getObjectFromList(asmNames(i), EMod.Assemblies)

                'create part string
                For Each aPart In moveAsm.PaRts
                    ' ToString yields "Assembly.Part", which is the form move_parts expects for
                    ' each space-separated entry.
                    asmPrts &= aPart.ToString() + " "
                Next
                asmPrts = asmPrts.TrimEnd(" ")

                'check to see if it is copy
                If Copies > 0 Then
                    'copy parts for each copy
                    For j As Integer = 1 To Copies
                        'create assembly
                        Dim newAsm As New Assembly
                        ' The new assembly is named after the source assembly plus "_" and the
                        ' index getNextNameIndex finds over all assemblies.
                        newAsm.create_assembly(moveAsm.Name & "_" & User.getNextNameIndex(moveAsm.Name & "_", EMod.Assemblies), "")
                        ' move_parts reads nothing from its own instance, so the current part only
                        ' serves as the receiver. Each copy gets a fresh assembly with no parts,
                        ' so the copied parts keep their original names. Every call makes one copy
                        ' offset by j times the displacement. For example, dX_ "5" with Copies "2"
                        ' gives one new assembly shifted by 5 and another shifted by 10.
                        EMod.CurrentPart.move_parts(asmPrts, dX_ * j, dY_ * j, dZ_ * j, Coord_, 1, CopyBCs_, newAsm.Name)
                    Next
                Else
                    'move assembly
                    EMod.CurrentPart.move_parts(asmPrts, dX_, dY_, dZ_, Coord_, Copies, CopyBCs_)
                End If
            Next

            User.decMultiFuncLevel()
            User.PrintCmd("asm.move_assemblies(" & NamesStr & ", " & dX_ & ", " & dY_ & ", " & dZ_ & ", " & Coord_ & ", " & Copies & ", " & CopyBCs_ & ")", True)
            User.PrintComment("Assemblies < " & NamesStr & " > moved successfully", False)
        End Sub

        ''' <summary>
        ''' Collects the assembly's parts and hands them to rotate_parts, using the same copy scheme
        ''' as move_assemblies.
        ''' </summary>
        Public Sub rotate_assemblies(ByVal NamesStr As String, ByVal xori As Single, ByVal yori As Single, ByVal zori As Single, ByVal Rotangle As Single, ByVal idirect As Byte, ByVal Copies As Integer, ByVal Coord_ As String, ByVal CopyBCs_ As String)
            ' to rotate assemblies by an angle rotangle around the line formed by origin 0,0,0 and xyz vector of x,y,z

            '    Input:
            '            xori: x point of location of origin of rotating vector
            '            yori: y point of location of origin of rotating vector
            '            zori: z point of location of origin of rotating vector
            '            Rotangle: Rotation angle in degrees. 
            '        NamesStr: String. names of the assemblies that are going to be modified
            '        idirect:  Option to choose which direction to rotate, X ,Y or Z
            '        Copies: Option to either simply rotate or copy solids before rotating

            '    	Coord_:     Option to choose coordinate system to do the rotation in
            '    	CopyBCs_:   if User copies solids see if there are boundary Conditions attached to the moved solid and then let's user
            '                either copy or not copy each boundary condition to the new solid created

            '    Output:
            '        null 

            User.incMultiFuncLevel()
            Dim refCoord As GlbBlk.CoordFrame = User.getObjectFromList(Coord_, EMod.CoordFrames)
            Dim asmNames As String() = NamesStr.Split(" ")
            For i = 0 To asmNames.Length - 1
                Dim asmPrts = ""
                Dim rotateAsm As Assembly = User.getObjectFromList(asmNames(i), EMod.Assemblies)

                'create part string
                For Each aPart In rotateAsm.PaRts
                    asmPrts &= aPart.ToString() + " "
                Next
                asmPrts = asmPrts.TrimEnd(" ")

                If Copies > 0 Then
                    ' copy parts for each copy
                    For j As Integer = 1 To Copies
                        'create assembly
                        Dim newAsm As New Assembly
                        newAsm.create_assembly(rotateAsm.Name & "_" & User.getNextNameIndex(rotateAsm.Name & "_", EMod.Assemblies), "")
                        ' Like the move, each copy goes into its own new assembly, rotated by j
                        ' times the angle. For example, 45 degrees with 2 copies gives 45 and 90.
                        EMod.CurrentPart.rotate_parts(asmPrts, xori, yori, zori, Rotangle * j, idirect, 1, Coord_, CopyBCs_, newAsm.Name)
                    Next
                Else
                    'rotate assembly
                    EMod.CurrentPart.rotate_parts(asmPrts, xori, yori, zori, Rotangle, idirect, Copies, Coord_, CopyBCs_)
                End If
            Next
            User.decMultiFuncLevel()
            User.PrintCmd("asm.rotate_assemblies(" & NamesStr & ", " & xori & ", " & yori & ", " & zori & ", " & Rotangle & ", " & idirect & ", " & Copies & ", " & Coord_ & ", " & CopyBCs_ & ")", True)
            User.PrintComment("Assemblies < " & NamesStr & " > rotated successfully", False)
        End Sub

        ''' <summary>
        ''' Collects the assembly's parts and hands them to mirror_parts. With copies, each pass
        ''' creates a new assembly first.
        ''' </summary>
        Public Sub mirror_assemblies(ByVal NamesStr As String, ByVal mirV As Single, ByVal iDirect As String, ByVal Copies As String, ByVal Coord_ As String, ByVal CopyBCs_ As String)
            ' mirrors assemblies in array of string names

            '    Input:
            '            mirV: mirror point 
            '            iDirect:direction of mirror X ,Y or Z 
            '        NamesStr: String. names of the assemblies that are going to be modified
            '            Copies: Option to either simply mirror or copy solids before mirroring
            '    	CopyBCs_:   if User copies solids see if there are boundary Conditions attached to the moved solid and then let's user
            '                either copy or not copy each boundary condition to the new solid created

            '    Output:
            '        null 

            User.incMultiFuncLevel()
            Dim asmNames As String() = NamesStr.Split(" ")
            For i = 0 To asmNames.Length - 1
                Dim asmPrts = ""
                Dim mirrorAsm As Assembly = User.getObjectFromList(asmNames(i), EMod.Assemblies)

                'create part string
                For Each aPart In mirrorAsm.PaRts
                    asmPrts &= aPart.ToString() + " "
                Next
                asmPrts = asmPrts.TrimEnd(" ")

                'check to see if it is copy
                If Copies > 0 Then
                    'copy parts for each copy
                    For j As Integer = 1 To Copies
                        'create assembly
                        Dim newAsm As New Assembly
                        newAsm.create_assembly(mirrorAsm.Name & "_" & User.getNextNameIndex(mirrorAsm.Name & "_", EMod.Assemblies), "")
                        EMod.CurrentPart.mirror_parts(asmPrts, mirV, iDirect, 1, Coord_, CopyBCs_, newAsm.Name)
                    Next
                Else
                    'mirror assembly
                    EMod.CurrentPart.mirror_parts(asmPrts, mirV, iDirect, Copies, Coord_)
                End If
            Next

            User.decMultiFuncLevel()
            User.PrintCmd("asm.mirror_assemblies(" & NamesStr & ", " & mirV & ", " & iDirect & ", " & Copies & ", " & Coord_ & ", " & CopyBCs_ & ")", True)
            User.PrintComment("Assemblies < " & NamesStr & " > mirrored successfully", False)
        End Sub

        ''' <summary>
        ''' Collects the assembly's parts and hands them to scale_parts. With copies, each copy goes
        ''' into a new assembly.
        ''' </summary>
        Public Sub scale_assemblies(ByVal NamesStr As String, ByVal xScale As String, ByVal yScale As String, ByVal zScale As String, ByVal Copies As String, ByVal Coord_ As String, ByVal CopyBCs_ As String)
            ' scales assemblies in array of string names

            '    Input:
            '            xScale: scale factor in x direction 
            '            yScale: scale factor in y direction 
            '            zScale: scale factor in z direction 
            '        NamesStr: String. names of the assemblies that are going to be modified
            '            Coord_: Coordinate system in which the scaling is going to be applied
            '    	CopyBCs_:   if User copies solids see if there are boundary Conditions attached to the moved solid and then let's user
            '                either copy or not copy each boundary condition to the new solid created

            '    Output:
            '        null 

            User.incMultiFuncLevel()
            Dim asmNames As String() = NamesStr.Split(" ")
            For i = 0 To asmNames.Length - 1
                Dim asmPrts = ""
                Dim scaleAsm As Assembly = User.getObjectFromList(asmNames(i), EMod.Assemblies)

                'create part string
                For Each aPart In scaleAsm.PaRts
                    asmPrts &= aPart.ToString() + " "
                Next
                asmPrts = asmPrts.TrimEnd(" ")

                'check to see if it is copy
                If Copies > 0 Then
                    'copy parts for each copy
                    For j As Integer = 1 To Copies
                        'create assembly
                        Dim newAsm As New Assembly
                        newAsm.create_assembly(scaleAsm.Name & "_" & User.getNextNameIndex(scaleAsm.Name & "_", EMod.Assemblies), "")
                        ' Each copy is scaled by j times the factor, not by the factor raised to
                        ' j. For example, a factor of 2 with 3 copies gives 2, 4 and 6.
                        EMod.CurrentPart.scale_parts(asmPrts, xScale * j, yScale * j, zScale * j, 1, Coord_, CopyBCs_, newAsm.Name)
                    Next
                Else
                    'scale assembly
                    EMod.CurrentPart.scale_parts(asmPrts, xScale, yScale, zScale, Copies, Coord_)
                End If
            Next

            User.decMultiFuncLevel()
            User.PrintCmd("asm.scale_assemblies(" & NamesStr & ", " & xScale & ", " & yScale & ", " & zScale & ", " & Copies & ", " & Coord_ & ", " & CopyBCs_ & ")", True)
            User.PrintComment("Assemblies < " & NamesStr & " > scaled successfully", False)
        End Sub

    End Class
#End Region


End Module
