' Keeps the ordered key-plane lists of EMod.MeshProperties (KeyPntsX, KeyPntsY, KeyPntsZ)
' consistent when nearby planes are merged, and manages user keys that pin plane positions.
' LocateKeyPlanes scans adjacent keys on each axis and queues close pairs in the module lists
' xKeyPairs, yKeyPairs and zKeyPairs. LoadNextKeyPlnPair pops the next pair into key1, key2 and
' KeyMergeDir. MergeKeyPlanes merges that pair, adjusts the next queued pair and loads it, so
' callers loop until KPDone. MergeKeys moves blocks and BCs from the removed key to the surviving
' one. The Key and UserKey classes hold per-plane data and menu commands that echo themselves
' through User.PrintCmd.
Imports Microsoft.VisualBasic
Imports ElectroFlo.GlbDefinition
Imports ElectroFlo.GlbDefinition.User

Module GlbKey

    ''' <summary>
    ''' Shared comparer that orders Key objects by XK ascending; keys with equal XK compare as 0, so
    ''' the sort leaves their relative order unspecified.
    ''' </summary>
    Public KeySort As New KeySorter
    Class KeySorter
        Implements IComparer(Of Key)
        Public Function Compare(ByVal x As Key, ByVal y As Key) As Integer _
            Implements IComparer(Of Key).Compare
            ' Starts at 0 and is changed by at most one of the two tests, e.g. x.XK = 1.5 and y.XK
            ' = 2.0 gives -1, and the reverse gives 1.
            Dim order = 0
            If x.XK < y.XK Then order = -1
            If x.XK > y.XK Then order = 1
            Return order
        End Function
    End Class

    Public jKmaxT, iKmaxT, kKmaxT As Short  ' used in solid mesh summary report
    Public jKmaxO, iKmaxO, kKmaxO As Short  ' used in solid mesh summary report
    Public TOLM2, TOLM1, TOLM3 As Double
    Public SwKeyDisable As Short

    ''' <summary>
    ''' Each queue entry is a two-element array {lower key, next key} taken from adjacent positions
    ''' in an axis list. LocateKeyPlanes fills the queues; LoadNextKeyPlnPair and MergeKeyPlanes
    ''' consume them from the front. Elements are read back as Key through (0)(0) and (0)(1).
    ''' </summary>
    Public xKeyPairs, yKeyPairs, zKeyPairs As List(Of Array)
    ''' <summary>
    ''' The pair currently loaded for merging. LoadNextKeyPlnPair sets it from the queues, and
    ''' merge_keys sets it from explicit indexes, so each overwrites whatever pair the other loaded.
    ''' </summary>
    Public key1, key2 As Key
    ''' <summary>
    ''' Lower-case "x", "y" or "z" for the loaded pair; it selects which axis list and which block
    ''' ends MergeKeys and CheckForCollapseSolids work on.
    ''' </summary>
    Public KeyMergeDir As String = ""
    ''' <summary>
    ''' Set True by LoadNextKeyPlnPair once all three queues are empty; the merge loops in
    ''' MergeAllKeyPlanes and merge_all_keys stop on it.
    ''' </summary>
    Dim KPDone As Boolean = False
    ''' <summary>
    ''' True only when the current LoadNextKeyPlnPair call found a pair that passed the collapse
    ''' check; together with KPDone it ends that call's loop.
    ''' </summary>
    Dim KPLoaded As Boolean = False
    ''' <summary>
    ''' Rewritten by every LocateKeyPlanes call and read by CheckForCollapseSolids, so it applies to
    ''' all later checks until the next locate.
    ''' </summary>
    Public AllowComplexCollapse As Boolean = False
    ''' <summary>
    ''' Only locate_keys sets this, recording the tolerance of the last locate.
    ''' </summary>
    Public LastMergeTolerance As Double

#Region "Key Merge Functions"

    ''' <summary>
    ''' Queues pairs on all three axes with no range limits, loads the first pair and merges until
    ''' the queues are empty. The result is the number of pairs found by the locate, not the number
    ''' merged. shiftDir is the fallback used by MergeKeyPlanes: 0 keeps the first key, 1 meets in
    ''' the middle, 2 keeps the second key; user keys override it.
    ''' </summary>
    Function MergeAllKeyPlanes(ByVal tol As Double, ByVal shiftDir As Byte, Optional allowCmpColpse As Boolean = False) As Integer
        'merge all keys
        'locate possible key pairs
        Dim cnt As Integer = LocateKeyPlanes(tol, True, True, True, , , , , , , , , , , , , allowCmpColpse)

        ' Must run before the loop, because MergeKeyPlanes works on key1, key2 and KPDone, which
        ' only this call sets. With empty queues it sets KPDone True and the loop body never runs.
        LoadNextKeyPlnPair(True) 'Load the first key plane pair
        'merge all remaining key pairs
        While Not KPDone
            ' Each call merges the loaded pair and then loads the next one, which is what advances
            ' the loop.
            MergeKeyPlanes(tol, shiftDir, True) 'merge current keyplane pair and load the next pair
        End While

        Return cnt
    End Function

    ''' <summary>
    ''' For each enabled axis, walks adjacent keys i and i+1 and queues the pair when
    ''' User.isAtLeastAsBigAsTolerance returns False for their XK values. The min bound is tested
    ''' against the lower key and the max bound against the upper key, so a pair is kept only when
    ''' it lies wholly inside the range. For example, with Xmin = 1 a pair at 0.9 and 1.0 is
    ''' skipped. Returns the total number of queued pairs.
    ''' </summary>
    Function LocateKeyPlanes(ByVal tol As Double, ByVal xDir As Boolean, ByVal yDir As Boolean, ByVal zDir As Boolean, _
                             Optional ByVal blnXmin As Boolean = False, Optional ByVal Xmin As Double = 0, _
                             Optional ByVal blnXmax As Boolean = False, Optional ByVal Xmax As Double = 0, _
                             Optional ByVal blnYmin As Boolean = False, Optional ByVal Ymin As Double = 0, _
                             Optional ByVal blnYmax As Boolean = False, Optional ByVal Ymax As Double = 0, _
                             Optional ByVal blnZmin As Boolean = False, Optional ByVal Zmin As Double = 0, _
                             Optional ByVal blnZmax As Boolean = False, Optional ByVal Zmax As Double = 0, Optional allowCmpColpse As Boolean = False) As Integer
        'locate key planes within tolerance
        AllowComplexCollapse = allowCmpColpse

        ' New lists replace the old ones, so any pairs still pending from an earlier locate are
        ' discarded.
        xKeyPairs = New List(Of Array)
        yKeyPairs = New List(Of Array)
        zKeyPairs = New List(Of Array)
        ' Collects the pairs where both keys carry user keys. These are reported in one warning
        ' instead of being queued.
        Dim SkipSets As String = ""

        If xDir = True Then
            ' The upper bound Count - 2 keeps i + 1 valid. A list with zero or one key gives an
            ' empty loop.
            For i As Integer = 0 To EMod.MeshProperties.KeyPntsX.Count - 2
                Dim curKey As Key = EMod.MeshProperties.KeyPntsX(i)
                ' OrElse means the bound value is only compared when its flag is set.
                If Not blnXmin OrElse Xmin <= curKey.XK Then
                    Dim nextKey As Key = EMod.MeshProperties.KeyPntsX(i + 1)
                    If Not blnXmax OrElse Xmax >= nextKey.XK Then
                        If User.isAtLeastAsBigAsTolerance(curKey.XK, nextKey.XK, tol) = False Then
                            If nextKey.UserKeys.Count > 0 AndAlso curKey.UserKeys.Count > 0 Then
                                ' Numbers are 1-based positions in EMod.UserKeys, matching
                                ' UserKey.Name, and only the first user key on each key is named.
                                ' For example, user keys 3 and 4 on the two planes append "(3,
                                ' 4)".
                                SkipSets &= "(" & (EMod.UserKeys.IndexOf(curKey.UserKeys(0)) + 1).ToString() & ", " & (EMod.UserKeys.IndexOf(nextKey.UserKeys(0)) + 1).ToString() & ")"
                            Else
                                ' A pair that would flatten a block is dropped without any message
                                ' here, unlike the user-key pairs above.
                                If CheckForCollapseSolids(curKey, nextKey, "x") = "" Then
                                    xKeyPairs.Add({curKey, nextKey})
                                End If
                            End If
                        End If
                    End If
                End If
            Next
        End If

        If yDir = True Then
            ' Same scan as the x axis over KeyPntsY; XK holds the coordinate along whichever axis
            ' list contains the key.
            For i As Integer = 0 To EMod.MeshProperties.KeyPntsY.Count - 2
                Dim curKey As Key = EMod.MeshProperties.KeyPntsY(i)
                If Not blnYmin OrElse Ymin <= curKey.XK Then
                    Dim nextKey As Key = EMod.MeshProperties.KeyPntsY(i + 1)
                    If Not blnYmax OrElse Ymax >= nextKey.XK Then
                        If User.isAtLeastAsBigAsTolerance(curKey.XK, nextKey.XK, tol) = False Then
                            If nextKey.UserKeys.Count > 0 AndAlso curKey.UserKeys.Count > 0 Then
                                SkipSets &= "(" & (EMod.UserKeys.IndexOf(curKey.UserKeys(0)) + 1).ToString() & ", " & (EMod.UserKeys.IndexOf(nextKey.UserKeys(0)) + 1).ToString() & ")"
                            Else
                                If CheckForCollapseSolids(curKey, nextKey, "y") = "" Then
                                    yKeyPairs.Add({curKey, nextKey})
                                End If
                            End If
                        End If
                    End If
                End If
            Next
        End If

        If zDir = True Then
            ' Same scan over KeyPntsZ with the Z bounds.
            For i As Integer = 0 To EMod.MeshProperties.KeyPntsZ.Count - 2
                Dim curKey As Key = EMod.MeshProperties.KeyPntsZ(i)
                If Not blnZmin OrElse Zmin <= curKey.XK Then
                    Dim nextKey As Key = EMod.MeshProperties.KeyPntsZ(i + 1)
                    If Not blnZmax OrElse Zmax >= nextKey.XK Then
                        If User.isAtLeastAsBigAsTolerance(curKey.XK, nextKey.XK, tol) = False Then
                            If nextKey.UserKeys.Count > 0 AndAlso curKey.UserKeys.Count > 0 Then
                                SkipSets &= "(" & (EMod.UserKeys.IndexOf(curKey.UserKeys(0)) + 1).ToString() & ", " & (EMod.UserKeys.IndexOf(nextKey.UserKeys(0)) + 1).ToString() & ")"
                            Else
                                If CheckForCollapseSolids(curKey, nextKey, "z") = "" Then
                                    zKeyPairs.Add({curKey, nextKey})
                                End If
                            End If
                        End If
                    End If
                End If
            Next
        End If

        ' Printed once, after all axes, with every skipped pair concatenated.
        If SkipSets <> "" Then
            User.PrintWarn("The following sets of user keyplanes are within the tolerance, but will not be shown for merging: " & SkipSets)
        End If

        Return xKeyPairs.Count + yKeyPairs.Count + zKeyPairs.Count
    End Function

    ''' <summary>
    ''' Pops queued pairs in the order x, then y, then z, and repeats the collapse check, because
    ''' merges since the locate may have moved blocks onto these keys. It loops until one pair
    ''' passes or every queue is empty. A pair that fails is discarded and never retried.
    ''' </summary>
    Public Sub LoadNextKeyPlnPair(Optional ByVal dontDraw As Boolean = False)
        'load the next 2 key planes into 2 variables
        KPDone = False
        KPLoaded = False
        Do

            If xKeyPairs.Count > 0 Then 'check x direction first
                ' The pair is removed from the queue before it is checked, so a failing pair is
                ' not seen again and the next pass moves on.
                key1 = xKeyPairs(0)(0)
                key2 = xKeyPairs(0)(1)
                KeyMergeDir = "x"
                'remove key pair from xKeyPair list
                xKeyPairs.RemoveAt(0)
                If CheckForCollapseSolids(key1, key2, KeyMergeDir) = "" Then
                    KPLoaded = True 'Key Planes Successfully Loaded Successfully
                End If
            ElseIf yKeyPairs.Count > 0 Then 'check y direction after x direction
                key1 = yKeyPairs(0)(0)
                key2 = yKeyPairs(0)(1)
                KeyMergeDir = "y"
                'remove key pair from yKeyPair list
                yKeyPairs.RemoveAt(0)
                If CheckForCollapseSolids(key1, key2, KeyMergeDir) = "" Then
                    KPLoaded = True 'Key Planes Successfully Loaded Successfully
                End If
            ElseIf zKeyPairs.Count > 0 Then 'lastly, check z direction
                key1 = zKeyPairs(0)(0)
                key2 = zKeyPairs(0)(1)
                KeyMergeDir = "z"
                'remove key pair from zKeyPair list
                zKeyPairs.RemoveAt(0)
                If CheckForCollapseSolids(key1, key2, KeyMergeDir) = "" Then
                    KPLoaded = True 'Key Planes Successfully Loaded Successfully
                End If
            Else 'no more key plane pairs available
                'no key pairs available, so reset key locate tab
                KPDone = True
                'remove keyplane locate tab
                RemoveTab(TabFrmKeyMerge)
                ' When nothing is left to load, the merge tab is removed and highlights are
                ' cleared in every 2D window. Only this path sets KPDone.
                Draw_Model(DrawEnum.Clear_Highlights, True, Draw2DWindow.All, False)
            End If
        Loop While KPDone = False AndAlso KPLoaded = False

    End Sub

    ''' <summary>
    ''' Merges the loaded key1/key2 along KeyMergeDir, rewrites the head of the next queue that
    ''' still names the removed key, and loads the next pair. The caller's shiftDir is only a
    ''' fallback: a key carrying user keys never moves. For example, if only key1 is a user key, the
    ''' code takes shiftDir 0, key2's blocks go to key1, and key2 is removed.
    ''' </summary>
    Private Sub MergeKeyPlanes(ByVal tol As Double, ByVal shiftDir As Byte, Optional ByVal dontDraw As Boolean = False)
        'merge the 2 currently loaded key planes

        Dim keysToBeRemoved As Key = Nothing
        ' These record which key disappeared and which survived, so the queued pair below can be
        ' re-pointed.
        Dim keysToRemain As Key = Nothing

        '*** CALCULATE SHIFT DIRECTION, BASED ON SHIFT DIRECTION PLACEHOLDER
        If key1.UserKeys.Count > 0 Then
            If key2.UserKeys.Count > 0 Then
                shiftDir = 3 'No Shift (both are user keys)
            Else
                shiftDir = 0 '2nd key shifted to 1st key (first key is a user key)
            End If
        ElseIf key2.UserKeys.Count > 0 Then
            shiftDir = 2 '1st key shifted to 2nd key (second key is a user key)
        End If

        ' key1 is emptied into key2 and removed from its axis list; key2 keeps its XK.
        If shiftDir = 2 Then '1st key to be merged to 2nd key (1st key is removed)
            keysToBeRemoved = key1
            MergeKeys(key1, key2, KeyMergeDir)
            keysToRemain = key2
        ElseIf shiftDir = 1 Then 'keys meet in the middle
            keysToBeRemoved = key1
            ' For example, key1.XK = 1.0 and key2.XK = 1.2 give valN = 1.1. The value passes
            ' through User.getKeyValueWithTolerance before key2 moves there, and then key1 is
            ' merged into the moved key2.
            Dim valN As Double = (key1.XK + key2.XK) / 2.0
            key2.XK = User.getKeyValueWithTolerance(valN)
            MergeKeys(key1, key2, KeyMergeDir)
            keysToRemain = key2
        ElseIf shiftDir = 0 Then '2nd key shifted to 1st key (2nd key is removed)
            keysToBeRemoved = key2
            MergeKeys(key2, key1, KeyMergeDir)
            keysToRemain = key1
        Else
            ' For 3 or any other value nothing is merged. The names are still set so the queue
            ' check below behaves consistently.
            keysToBeRemoved = key1
            keysToRemain = key2
        End If

        'check if removed key is available in xKeyPairs, yKeyPairs, or zKeyPairs
        'if so, change key pair 1 with the remaining key
        If xKeyPairs.Count > 0 Then
            ' Only the head of the first non-empty queue is examined, in the same x, y, z order
            ' LoadNextKeyPlnPair pops, because that is the pair loaded next. The head shares a key
            ' with the merged pair when the two were adjacent, e.g. queued (a,b),(b,c).
            Dim curKeyPoint As Key = xKeyPairs(0)(0)
            ' If b was removed by merging it into a, the head (b,c) becomes (a,c), so the next
            ' merge uses a key that still exists.
            If ReferenceEquals(keysToBeRemoved, curKeyPoint) Then
                xKeyPairs(0)(0) = keysToRemain
                curKeyPoint = keysToRemain
            End If
            ' The surviving key may differ in position from the one originally queued (the far key
            ' or a midpoint), so the gap is tested again. For example, with a = 0, b = 0.08, c =
            ' 0.16 and tol 0.1, merging b into a gives (a,c) with gap 0.16, and the pair is
            ' dropped.
            If ReferenceEquals(keysToRemain, curKeyPoint) Then
                Dim nextKeyPoint As Key = xKeyPairs(0)(1)
                ' A plain difference against tol is used here, unlike the
                ' User.isAtLeastAsBigAsTolerance test in LocateKeyPlanes.
                If nextKeyPoint.XK - keysToRemain.XK > tol Then
                    'keys no longer within allowable tolerance
                    xKeyPairs.RemoveAt(0)
                Else
                    'check if these keys would be better as a collapse instead of a merge
                    If CheckForCollapseSolids(keysToRemain, nextKeyPoint, "x") = "" Then
                        'do nothing
                    Else
                        xKeyPairs.RemoveAt(0)
                    End If
                End If
            End If
        ElseIf yKeyPairs.Count > 0 Then
            ' Same head fix-up for the y queue; it runs only when the x queue is empty.
            Dim curKeyPoint As Key = yKeyPairs(0)(0)
            If ReferenceEquals(keysToBeRemoved, curKeyPoint) Then
                yKeyPairs(0)(0) = keysToRemain
                curKeyPoint = keysToRemain
            End If
            If ReferenceEquals(keysToRemain, curKeyPoint) Then
                Dim nextKeyPoint As Key = yKeyPairs(0)(1)
                If nextKeyPoint.XK - keysToRemain.XK > tol Then
                    'keys no longer within allowable tolerance
                    yKeyPairs.RemoveAt(0)
                Else
                    'check if these keys would be better as a collapse instead of a merge
                    If CheckForCollapseSolids(keysToRemain, nextKeyPoint, "y") = "" Then
                        'do nothing
                    Else
                        yKeyPairs.RemoveAt(0)
                    End If
                End If
            End If
        ElseIf zKeyPairs.Count > 0 Then
            ' Same head fix-up for the z queue; it runs only when the x and y queues are empty.
            Dim curKeyPoint As Key = zKeyPairs(0)(0)
            If ReferenceEquals(keysToBeRemoved, curKeyPoint) Then
                zKeyPairs(0)(0) = keysToRemain
                curKeyPoint = keysToRemain
            End If
            If ReferenceEquals(keysToRemain, curKeyPoint) Then
                Dim nextKeyPoint As Key = zKeyPairs(0)(1)
                If nextKeyPoint.XK - keysToRemain.XK > tol Then
                    'keys no longer within allowable tolerance
                    zKeyPairs.RemoveAt(0)
                Else
                    'check if these keys would be better as a collapse instead of a merge
                    If CheckForCollapseSolids(keysToRemain, nextKeyPoint, "z") = "" Then
                        'do nothing
                    Else
                        zKeyPairs.RemoveAt(0)
                    End If
                End If
            End If
        End If

        ' Always called, so each MergeKeyPlanes call consumes exactly one loaded pair and moves
        ' KPDone forward.
        LoadNextKeyPlnPair(dontDraw)
    End Sub

    ''' <summary>
    ''' This function will examine solid names for possible collapse candidates
    ''' - Note: This is called every time a key gets merged (i.e. called many times in a loop) (also, called in LocateKeyPlanes(...))
    ''' </summary>
    ''' <param name="key1"></param>
    ''' <param name="key2"></param>
    ''' <remarks></remarks>
    Sub CheckForCollapseSolids_old(ByVal key1 As Key, ByVal key2 As Key, ByVal dir As String)
        ' Same test as CheckForCollapseSolids, but it raises an exception for the first collapsing
        ' block instead of returning its message.
        Dim tmpAllowComplexCollapse As Boolean = AllowComplexCollapse
        Select Case dir.ToLower
            Case "x"
                For Each SolidBlock As Block In key1.Blocks
                    If ReferenceEquals(SolidBlock.X1key, key1) And ReferenceEquals(SolidBlock.X2key, key2) Then
                        If Not (tmpAllowComplexCollapse AndAlso (TypeOf SolidBlock.Solid Is Solid_Complex OrElse TypeOf SolidBlock.Solid Is Solid_Imported)) Then
                            Throw New Exception("Merge will result in the collapse of block < " & SolidBlock.ToString() & " >")
                        End If
                    End If
                Next
            Case "y"
                For Each SolidBlock As Block In key1.Blocks
                    If ReferenceEquals(SolidBlock.Y1key, key1) And ReferenceEquals(SolidBlock.Y2key, key2) Then
                        If Not (tmpAllowComplexCollapse AndAlso (TypeOf SolidBlock.Solid Is Solid_Complex OrElse TypeOf SolidBlock.Solid Is Solid_Imported)) Then
                            Throw New Exception("Merge will result in the collapse of block < " & SolidBlock.ToString() & " >")
                        End If
                    End If
                Next
            Case "z"
                For Each SolidBlock As Block In key1.Blocks
                    If ReferenceEquals(SolidBlock.Z1key, key1) And ReferenceEquals(SolidBlock.Z2key, key2) Then
                        If Not (tmpAllowComplexCollapse AndAlso (TypeOf SolidBlock.Solid Is Solid_Complex OrElse TypeOf SolidBlock.Solid Is Solid_Imported)) Then
                            Throw New Exception("Merge will result in the collapse of block < " & SolidBlock.ToString() & " >")
                        End If
                    End If
                Next
            Case Else
        End Select
    End Sub

    ''' <summary>
    ''' A block collapses when its lower end along dir is exactly key1 and its upper end exactly
    ''' key2, since merging the two keys would give it zero thickness. Only key1.Blocks is scanned,
    ''' so key1 must be the lower key of the pair. Returns the message for the first such block, or
    ''' "" when none is found or dir is not x, y or z.
    ''' </summary>
    Function CheckForCollapseSolids(ByVal key1 As Key, ByVal key2 As Key, ByVal dir As String) As String
        ' The module flag is read once. Collapse is tolerated only when it is set and the block's
        ' solid is a Solid_Complex or Solid_Imported.
        Dim tmpAllowComplexCollapse As Boolean = AllowComplexCollapse
        Select Case dir.ToLower
            Case "x"
                For Each SolidBlock As Block In key1.Blocks
                    If ReferenceEquals(SolidBlock.X1key, key1) And ReferenceEquals(SolidBlock.X2key, key2) Then
                        If Not (tmpAllowComplexCollapse AndAlso (TypeOf SolidBlock.Solid Is Solid_Complex OrElse TypeOf SolidBlock.Solid Is Solid_Imported)) Then
                            Return "Merge will result in the collapse of block < " & SolidBlock.ToString() & " >"
                        End If
                    End If
                Next
            Case "y"
                For Each SolidBlock As Block In key1.Blocks
                    If ReferenceEquals(SolidBlock.Y1key, key1) And ReferenceEquals(SolidBlock.Y2key, key2) Then
                        If Not (tmpAllowComplexCollapse AndAlso (TypeOf SolidBlock.Solid Is Solid_Complex OrElse TypeOf SolidBlock.Solid Is Solid_Imported)) Then
                            Return "Merge will result in the collapse of block < " & SolidBlock.ToString() & " >"
                        End If
                    End If
                Next
            Case "z"
                For Each SolidBlock As Block In key1.Blocks
                    If ReferenceEquals(SolidBlock.Z1key, key1) And ReferenceEquals(SolidBlock.Z2key, key2) Then
                        If Not (tmpAllowComplexCollapse AndAlso (TypeOf SolidBlock.Solid Is Solid_Complex OrElse TypeOf SolidBlock.Solid Is Solid_Imported)) Then
                            Return "Merge will result in the collapse of block < " & SolidBlock.ToString() & " >"
                        End If
                    End If
                Next
            Case Else
        End Select
        Return ""
    End Function

    ''' <summary>
    ''' Re-points every block and BC attached to kyFrom so they reference kyTo on the dir axis,
    ''' moves them into kyTo's lists, and removes kyFrom from that axis list. It does not check for
    ''' collapse; callers do that first. For a block spanning exactly kyFrom to kyTo, the rewrite
    ''' leaves both ends on kyTo, which is the zero-thickness case delete0thickblks handles in
    ''' merge_all_keys.
    ''' </summary>
    Sub MergeKeys(ByVal kyFrom As Key, ByVal kyTo As Key, ByVal dir As String)
        Dim blocksMoved As New List(Of Block)
        Select Case dir.ToLower

            Case "x"
                ' Iterating downward means removing item i never shifts an item not yet visited.
                For i As Integer = kyFrom.Blocks.Count - 1 To 0 Step -1  'descending so no rectangle.Collections are missed when removing after add
                    Dim kyBlk As Block = kyFrom.Blocks(i)
                    ' A block in kyFrom's list is taken to bound kyFrom on one end: if X1key is
                    ' not kyFrom, X2key is rewritten.
                    If ReferenceEquals(kyBlk.X1key, kyFrom) Then
                        kyBlk.X1key = kyTo
                    Else
                        kyBlk.X2key = kyTo
                    End If
                    kyFrom.Blocks.Remove(kyBlk)
                    kyTo.Blocks.Add(kyBlk)
                    blocksMoved.Add(kyBlk)
                Next
                For i As Integer = kyFrom.BCs.Count - 1 To 0 Step -1  'descending so no rectangle.Collections are missed when removing after add
                    Dim kyBC As BC = kyFrom.BCs(i)
                    ' BC ends are tested independently, so a BC whose two ends both reference
                    ' kyFrom has both moved to kyTo.
                    If ReferenceEquals(kyBC.X1Key, kyFrom) Then
                        kyBC.X1Key = kyTo
                    End If
                    If ReferenceEquals(kyBC.X2Key, kyFrom) Then
                        kyBC.X2Key = kyTo
                    End If
                    kyFrom.BCs.Remove(kyBC)
                    kyTo.BCs.Add(kyBC)

                Next
                ' Removes the emptied key only from the X list; its user keys are not transferred.
                EMod.MeshProperties.KeyPntsX.Remove(kyFrom)

            Case "y"
                ' Same transfer on the Y ends of blocks and BCs.
                For i As Integer = kyFrom.Blocks.Count - 1 To 0 Step -1  'descending so no rectangle.Collections are missed when removing after add
                    Dim kyBlk As Block = kyFrom.Blocks(i)
                    If ReferenceEquals(kyBlk.Y1key, kyFrom) Then
                        kyBlk.Y1key = kyTo
                    Else
                        kyBlk.Y2key = kyTo
                    End If
                    kyFrom.Blocks.Remove(kyBlk)
                    kyTo.Blocks.Add(kyBlk)
                    blocksMoved.Add(kyBlk)
                Next
                For i As Integer = kyFrom.BCs.Count - 1 To 0 Step -1  'descending so no rectangle.Collections are missed when removing after add
                    Dim kyBC As BC = kyFrom.BCs(i)
                    If ReferenceEquals(kyBC.Y1Key, kyFrom) Then
                        kyBC.Y1Key = kyTo
                    End If
                    If ReferenceEquals(kyBC.Y2Key, kyFrom) Then
                        kyBC.Y2Key = kyTo
                    End If
                    kyFrom.BCs.Remove(kyBC)
                    kyTo.BCs.Add(kyBC)

                Next
                EMod.MeshProperties.KeyPntsY.Remove(kyFrom)

            Case "z"
                ' Same transfer on the Z ends of blocks and BCs.
                For i As Integer = kyFrom.Blocks.Count - 1 To 0 Step -1  'descending so no rectangle.Collections are missed when removing after add
                    Dim kyBlk As Block = kyFrom.Blocks(i)
                    If ReferenceEquals(kyBlk.Z1key, kyFrom) Then
                        kyBlk.Z1key = kyTo
                    Else
                        kyBlk.Z2key = kyTo
                    End If
                    kyFrom.Blocks.Remove(kyBlk)
                    kyTo.Blocks.Add(kyBlk)
                    blocksMoved.Add(kyBlk)
                Next
                For i As Integer = kyFrom.BCs.Count - 1 To 0 Step -1  'descending so no rectangle.Collections are missed when removing after add
                    Dim kyBC As BC = kyFrom.BCs(i)
                    If ReferenceEquals(kyBC.Z1Key, kyFrom) Then
                        kyBC.Z1Key = kyTo
                    End If
                    If ReferenceEquals(kyBC.Z2Key, kyFrom) Then
                        kyBC.Z2Key = kyTo
                    End If
                    kyFrom.BCs.Remove(kyBC)
                    kyTo.BCs.Add(kyBC)

                Next
                EMod.MeshProperties.KeyPntsZ.Remove(kyFrom)

            ' An unknown direction moves nothing, so the cuboid update below receives an empty
            ' list.
            Case Else

        End Select

        ' update cuboids to retain global values...
        UpdateCuboidsWithModifiedBlockKeys(blocksMoved)

    End Sub

    ''' <summary>
    ''' For each moved block whose solid is a Cuboid, copies the block's X1..Z2 values back into the
    ''' cuboid's own X1..Z2 fields. When the cuboid is defined in a named coordinate frame, the
    ''' values are first converted through that CoordFrame. Blocks of any other solid type are
    ''' skipped.
    ''' </summary>
    Public Sub UpdateCuboidsWithModifiedBlockKeys(blocksMoved As List(Of Block))
        For Each bl As Block In blocksMoved

            If TypeOf bl.solid Is Cuboid Then
                ' this solid probably has global coordinates
                Dim X1, Y1, Z1, X2, Y2, Z2 As Double
                ' Any Coord other than the exact string "Global" is looked up as a frame name in
                ' EMod.CoordFrames.
                If bl.solid.Coord <> "Global" Then
                    Dim cf As CoordFrame = User.getObjectFromList(bl.solid.Coord, EMod.CoordFrames)
                    Block.getSolidValuesFromBlockValuesAndCoordFrame(bl.X1, bl.Y1, bl.Z1, cf, X1, Y1, Z1)
                    Block.getSolidValuesFromBlockValuesAndCoordFrame(bl.X2, bl.Y2, bl.Z2, cf, X2, Y2, Z2)
                    ' The converted pairs go through User.FixLeftRight before being stored; the
                    ' Global branch below copies the block values unchanged.
                    User.FixLeftRight(X1, X2, Y1, Y2, Z1, Z2)
                Else
                    X1 = bl.X1 : X2 = bl.X2 : Y1 = bl.Y1 : Y2 = bl.Y2 : Z1 = bl.Z1 : Z2 = bl.Z2
                End If

                ' The TypeOf test above guarantees this assignment succeeds.
                Dim sol As Cuboid = bl.solid ' must be a Cuboid at this point
                sol.X1 = X1
                sol.X2 = X2
                sol.Y1 = Y1
                sol.Y2 = Y2
                sol.Z1 = Z1
                sol.Z2 = Z2

            End If

        Next bl
    End Sub

    ''' <summary>
    ''' Builds display text for a pair: a "Left" and a "Right" section, each marked "User" when the
    ''' key carries user keys, with the key position, the blocks' ToString and the BC names,
    ''' separated by a dashed line. For example, the first line can read "Left User Key-Plane at X =
    ''' 1.5".
    ''' </summary>
    Function getKeyPlnPairInfo(ByVal key1 As Key, ByVal key2 As Key, ByVal dir As String) As String
        Dim output As String = "Left "
        If key1.UserKeys.Count > 0 Then
            output = output & "User "
        End If
        output = output & "Key-Plane at " & dir.ToUpper() & " = " & key1.XK & vbCrLf
        If key1.Blocks.Count > 0 Then
            output = output & " Blocks:" & vbCrLf
            For Each blk As Block In key1.Blocks
                output = output & "  " & blk.ToString() & vbCrLf
            Next
        End If
        If key1.BCs.Count > 0 Then
            output = output & " BCs:" & vbCrLf
            For Each bc As BC In key1.BCs
                output = output & "  " & bc.Name & vbCrLf
            Next
        End If
        output = output & vbCrLf & "-----------------------" & vbCrLf

        output = output & "Right "
        If key2.UserKeys.Count > 0 Then
            output = output & "User "
        End If
        output = output & "Key-Plane at " & dir.ToUpper() & " = " & key2.XK & vbCrLf
        If key2.Blocks.Count > 0 Then
            output = output & " Blocks:" & vbCrLf
            For Each blk As Block In key2.Blocks
                output = output & "  " & blk.ToString() & vbCrLf
            Next
        End If
        If key2.BCs.Count > 0 Then
            output = output & " BCs:" & vbCrLf
            For Each bc As BC In key2.BCs
                output = output & "  " & bc.Name & vbCrLf
            Next
        End If

        Return output
    End Function

#End Region

#Region "Classes"

    ''' <summary>
    ''' One key-plane position on one axis. Blocks, BCs and UserKeys are back-references to
    ''' everything bounded by or pinned to the plane, and MergeKeys moves these between keys. The
    ''' lists are enumerated as Block elsewhere in this module although declared as BlockBase.
    ''' </summary>
    <Serializable()> _
    Public Class Key

        Public XK As Double
        Public Blocks As New List(Of BlockBase)
        Public BCs As New List(Of BC)
        Public UserKeys As New List(Of UserKey)
        Public Modified As Boolean = False
        Public xKt As Double
        Public XKO As Double
        Public MshTp As Short
        Public Ncv As Short
        Public Rfl As Double
        Public Dxl As Double
        Public Dxr As Double
        Public Grdl As Double
        Public Grdr As Double
        Public Dxmx As Double
        Public MshTpO As Short
        Public NcvO As Short
        Public FirstMeshEltIndex As Integer

        ''' <summary>
        ''' Copies only Ncv into NcvO and always returns True.
        ''' </summary>
        Function setOld() As Boolean
            NcvO = Ncv
            Return True
        End Function
        ''' <summary>
        ''' Counts blocks, BCs and user keys together; True only when the total exceeds 1.
        ''' UserKey.Delete and modify_userkey use it to decide whether a key holding just the user
        ''' key being removed should be dropped. For example, one user key and no blocks gives 1, so
        ''' False; one user key and one block gives 2, so True.
        ''' </summary>
        Function hasOtherMembers() As Boolean
            Dim count As Integer = 0
            count = count + Blocks.Count
            count = count + BCs.Count
            count = count + UserKeys.Count
            If count > 1 Then
                Return True
            Else
                Return False
            End If
        End Function

#Region "Menu Callable Functions"

        ' KEY  ====================================================================================


        Sub modify_key_mesh(dir_ As String, index_ As String, methodNumber_ As String, thickL_ As String, thickR_ As String, gradeL_ As String, gradeR_ As String, dxMax_ As String, ratio_ As String, cv_ As String)
            'check input validity
            Dim en As String = dir_.ToLower
            ' key1 is the key at index_ and key2 the next one, so the settings describe the
            ' interval between them. index_ must therefore be below the last position. The string
            ' index is converted implicitly, and index_ + 1 adds numerically, e.g. "3" gives 4.
            Dim key1 As Key = Nothing
            Dim key2 As Key = Nothing


            ' Lower-casing lets "X" and "x" select the same list.
            Select Case en

                Case "x"
                    key1 = EMod.meshProperties.keyPntsX(index_)
                    key2 = EMod.meshProperties.keyPntsX(index_ + 1)
                Case "y"
                    key1 = EMod.meshProperties.keyPntsY(index_)
                    key2 = EMod.meshProperties.keyPntsY(index_ + 1)
                Case "z"
                    key1 = EMod.meshProperties.keyPntsZ(index_)
                    key2 = EMod.meshProperties.keyPntsZ(index_ + 1)

                Case Else
                    Throw New Exception("Invalid Keypoint Direction < " & dir_ & " > (syntax: x, y, z)")
            End Select
            ' All string arguments are assigned through implicit conversion to the numeric fields.
            key1.MshTp = methodNumber_
            key1.Modified = True

            ' Method "1" sets the two sides of the interval: key1's right-side fields and key2's
            ' left-side fields, plus key1.Dxmx. Any other method sets only key1's Rfl and Ncv.
            If methodNumber_ = "1" Then
                key1.Dxr = thickL_
                key2.Dxl = thickR_
                key1.Grdr = gradeL_
                key2.Grdl = gradeR_
                key1.Dxmx = dxMax_
            Else
                key1.Rfl = ratio_
                key1.Ncv = cv_
            End If

            ' The model is remeshed after every change, before the command is echoed.
            EMod.MeshProperties.mesh()

            User.PrintCmd("key.modify_key_mesh(" & dir_ & ", " & index_ & ", " & methodNumber_ & ", " & thickL_ & ", " & thickR_ & ", " & gradeL_ & ", " & gradeR_ & ", " & dxMax_ & ", " & ratio_ & ", " & cv_ & ")", True)
            User.PrintComment("Mesh parameters of key < " & index_ & " > in " & dir_.ToUpper() & " direction modified", False)
        End Sub

        ''' <summary>
        ''' Converts the strings implicitly, records the tolerance, and queues pairs on the chosen
        ''' axes without range limits. It does not load a pair into key1/key2; that needs
        ''' LoadNextKeyPlnPair. Returns the number of queued pairs.
        ''' </summary>
        Function locate_keys(tolerance_ As String, xDir_ As String, yDir_ As String, zDir_ As String, Optional allowCmpColpse_ As Boolean = False) As Integer
            Dim tolerance As Double = tolerance_
            Dim xDir As Boolean = xDir_
            Dim yDir As Boolean = yDir_
            Dim zDir As Boolean = zDir_
            LastMergeTolerance = tolerance
            Dim cnt As Integer = LocateKeyPlanes(tolerance, xDir, yDir, zDir, , , , , , , , , , , , , allowCmpColpse_)

            User.PrintCmd("key.locate_keys(" & tolerance_ & ", " & xDir_ & ", " & yDir_ & ", " & zDir_ & ", " & allowCmpColpse_ & ")", True)
            If cnt > 0 Then
                ' Right after LocateKeyPlanes this sum equals cnt.
                User.PrintComment(xKeyPairs.Count + yKeyPairs.Count + zKeyPairs.Count & " Key Plane pairs found to merge withing tolerance < " & tolerance_ & " >.", False)
            Else
                User.PrintComment("No Key Planes within specified tolerance < " & tolerance_ & " >", True)
            End If
            Return cnt
        End Function


        ''' <summary>
        ''' Merges every queued pair until the queues are empty, then remeshes once. The string
        ''' bounds are converted implicitly when passed to LocateKeyPlanes. The result counts loop
        ''' passes, including passes where both keys carried user keys and nothing moved.
        ''' </summary>
        Function merge_all_keys(tolerance_ As String, shiftDir_ As String, xDir_ As String, yDir_ As String, zDir_ As String, Optional blnXmin As String = "False", Optional Xmin As String = "0.0", _
        Optional blnXmax As String = "False", Optional Xmax As String = "0.0", Optional blnYmin As String = "False", Optional Ymin As String = "0.0", Optional blnYmax As String = "False", _
        Optional Ymax As String = "0.0", Optional blnZmin As String = "False", Optional Zmin As String = "0.0", Optional blnZmax As String = "False", Optional Zmax As String = "0.0", _
        Optional AlreadyLocatedKeys As Boolean = False, Optional allowCmpColpse As Boolean = False) As Integer

            'merge all keys within tolerance
            Dim tolerance As Double = tolerance_
            Dim xDir As Boolean = xDir_
            Dim yDir As Boolean = yDir_
            Dim zDir As Boolean = zDir_

            User.incMultiFuncLevel()    'this is so that all user keys aren't removed.  Multiple keys at the same place are removed instead of extending the coordinates.

            ' AlreadyLocatedKeys = True reuses the queues and the pair already loaded by an
            ' earlier locate and load; only KPDone is cleared.
            If Not AlreadyLocatedKeys Then
                LocateKeyPlanes(tolerance, xDir, yDir, zDir, blnXmin, Xmin, blnXmax, Xmax, blnYmin, Ymin, blnYmax, Ymax, blnZmin, Zmin, blnZmax, Zmax, allowCmpColpse)
                LoadNextKeyPlnPair(True) 'Load the first key plane pair
            Else
                KPDone = False
            End If

            Dim cnt As Integer = 0
            'merge all remaining key pairs
            While Not KPDone
                cnt += 1
                ' shiftDir_ is converted implicitly to the Byte parameter.
                MergeKeyPlanes(tolerance, shiftDir_, True) 'merge current keyplane pair and load the next pair
            End While

            ' With complex collapse allowed, merged blocks can be left with zero thickness, so
            ' they are deleted before remeshing.
            If allowCmpColpse = True Then
                EUtil.delete0thickblks()
            End If

            EMod.meshProperties.mesh()
            ' Left True so a later call with AlreadyLocatedKeys does not see a stale pending
            ' state.
            KPDone = True
            User.decMultiFuncLevel()

            ' The echoed command always passes False for AlreadyLocatedKeys.
            User.PrintCmd("key.merge_all_keys(" & tolerance_ & ", " & shiftDir_ & ", " & xDir_ & ", " & yDir_ & ", " & zDir_ & ", " & blnXmin & ", " & Xmin & ", " & blnXmax & ", " & Xmax & ", " & blnYmin & ", " & Ymin & ", " & blnYmax & ", " & Ymax & ", " & blnZmin & ", " & Zmin & ", " & blnZmax & ", " & Zmax & ", False, " & allowCmpColpse & ")", True)
            User.PrintComment("All remaining keys merged.", False)
            Return cnt
        End Function

        ''' <summary>
        ''' Merges two keys chosen by list position on one axis, bypassing the queues. There is no
        ''' collapse check and no remesh here. It overwrites the module key1, key2 and KeyMergeDir.
        ''' </summary>
        Sub merge_keys(XYZdir_ As String, ind1_ As String, ind2_ As String, shiftDir_ As String)
            'check input val
            KeyMergeDir = XYZdir_.ToLower


            Select Case XYZdir_.ToLower
                Case "x"
                    key1 = EMod.MeshProperties.KeyPntsX(ind1_)
                    key2 = EMod.MeshProperties.KeyPntsX(ind2_)
                Case "y"
                    key1 = EMod.MeshProperties.KeyPntsY(ind1_)
                    key2 = EMod.MeshProperties.KeyPntsY(ind2_)
                Case "z"
                    key1 = EMod.MeshProperties.KeyPntsZ(ind1_)
                    key2 = EMod.MeshProperties.KeyPntsZ(ind2_)
                Case Else
                    Throw New Exception("Invalid XYZ Direction given in merge_keys")
            End Select

            '*** CALCULATE SHIFT DIRECTION, BASED ON SHIFT DIRECTION PLACEHOLDER
            If key1.UserKeys.Count > 0 Then
                ' The numeric override is stored in the string parameter, so the echoed command
                ' shows the shift direction actually used.
                If key2.UserKeys.Count > 0 Then
                    shiftDir_ = 3 'No Shift (both are user keys)
                Else
                    shiftDir_ = 0 '2nd key shifted to 1st key (first key is a user key)
                End If
            ElseIf key2.UserKeys.Count > 0 Then
                shiftDir_ = 2 '1st key shifted to 2nd key (second key is a user key)
            End If


            ' For 3 or any other value MergeKeys is not called, but both messages below are still
            ' printed.
            If shiftDir_ = 2 Then '1st key to be merged to 2nd key
                MergeKeys(key1, key2, KeyMergeDir)
            ElseIf shiftDir_ = 1 Then 'keys meet in the middle
                ' The midpoint is rounded by User.getKeyValueWithTolerance before key2 moves, as
                ' in MergeKeyPlanes.
                Dim valN As Double = (key1.XK + key2.XK) / 2.0
                key2.XK = User.getKeyValueWithTolerance(valN)
                MergeKeys(key1, key2, KeyMergeDir)
            ElseIf shiftDir_ = 0 Then '2nd key merged to 1st key
                MergeKeys(key2, key1, KeyMergeDir)
            End If

            User.PrintCmd("key.merge_keys(" & XYZdir_ & ", " & ind1_ & ", " & ind2_ & ", " & shiftDir_ & ")", True)
            User.PrintComment(XYZdir_ & " Keys " & ind1_ & " and " & ind2_ & " merged.", False)
        End Sub

        ''' <summary>
        ''' Restricts merging to planes of the listed solids. It puts user keys on every bounding
        ''' plane of each solid not in the list, so those planes either stay fixed or are skipped.
        ''' It then runs merge_all_keys and deletes the temporary user keys. Returns the
        ''' merge_all_keys count.
        ''' </summary>
        Function merge_keys_of_solids(solNames_ As String, tolerance_ As String, shiftDir_ As String, xDir_ As String, yDir_ As String, zDir_ As String, Optional blnXmin As String = "False", Optional Xmin As String = "0.0", _
        Optional blnXmax As String = "False", Optional Xmax As String = "0.0", Optional blnYmin As String = "False", Optional Ymin As String = "0.0", Optional blnYmax As String = "False", _
        Optional Ymax As String = "0.0", Optional blnZmin As String = "False", Optional Zmin As String = "0.0", Optional blnZmax As String = "False", Optional Zmax As String = "0.0", _
        Optional AlreadyLocatedKeys As Boolean = False, Optional allowCmpColpse As Boolean = False) As Integer

            Dim Ukeys As List(Of UserKey)
            Dim listedSolids As New Dictionary(Of String, Solid)
            Dim Sols As New List(Of Solid)

            ' Splitting on spaces with empty entries removed lets "A  B" yield two names.
            Dim solStrs() As String = solNames_.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)

            For i As Integer = 0 To solStrs.Length - 1
                Dim sname As String = solStrs(i)
                Dim thisSol As Solid = EMod.Solid_GetByName(sname)
                ' Adding the same solid name twice makes the Dictionary.Add call throw.
                listedSolids.Add(thisSol.Name, thisSol)
            Next

            For Each S As Solid In EMod.Solids
                If Not listedSolids.ContainsKey(S.Name) Then
                    Sols.Add(S)
                End If
            Next
            ' CreateUserKeysForSolids removes repeated positions per axis, so each plane gets one
            ' temporary user key.
            Ukeys = UserKey.CreateUserKeysForSolids(Sols)

            ' The extra level keeps the multi-function level raised across merge_all_keys's own
            ' increment and decrement.
            User.incMultiFuncLevel()    'this is so that all user keys aren't removed.  Multiple keys at the same place are removed instead of extending the coordinates.

            Dim cnt As Integer = merge_all_keys(tolerance_, shiftDir_, xDir_, yDir_, zDir_, blnXmin, Xmin, blnXmax, Xmax, blnYmin, Ymin, blnYmax, Ymax, blnZmin, Zmin, blnZmax, Zmax, AlreadyLocatedKeys, allowCmpColpse)

            User.decMultiFuncLevel()

            ' Delete drops a plane only when the temporary key is its last member; planes that
            ' still bound blocks just lose the user key.
            For i As Integer = Ukeys.Count - 1 To 0 Step -1
                Ukeys(i).Delete()
            Next

            User.PrintCmd("key.merge_keys_of_solids(" & solNames_ & ", " & tolerance_ & ", " & shiftDir_ & ", " & xDir_ & ", " & yDir_ & ", " & zDir_ & ", " & blnXmin & ", " & Xmin & ", " & blnXmax & ", " & Xmax & ", " & blnYmin & ", " & Ymin & ", " & blnYmax & ", " & _
                     Ymax & ", " & blnZmin & ", " & Zmin & ", " & blnZmax & ", " & Zmax & ", False, " & allowCmpColpse & ")", True)
            If cnt > 0 Then
                User.PrintComment(cnt & " keys of the following solids were merged: " & solNames_, False)
            Else
                User.PrintComment("No keys of the following solids were merged: " & solNames_, False)
            End If

            Return cnt
        End Function

        ''' <summary>
        ''' Sets the key mesh to the default values stored in the global mesh section.
        ''' </summary>
        ''' <remarks></remarks>
        Sub setMeshDefaults()
            ' Both grade fields take the global Grade. Only this key's fields change; there is no
            ' remesh and Modified is left as is.
            With EMod.meshProperties
                MshTp = 1  ' dxhi, dxlo, grade, dxmx now available
                Dxl = .Dxhi : Dxr = .Dxlo : Grdl = .Grade : Grdr = .Grade : Dxmx = .Dxmx
            End With
        End Sub
#End Region

    End Class

    ''' <summary>
    ''' A plane position pinned by the user. It links to its Key through KeyIndx, to its owning part
    ''' through PartPtr, and to EMod.UserKeys, whose position gives its Name. Names of later user
    ''' keys therefore shift when an earlier one is removed.
    ''' </summary>
    <Serializable()> _
    Public Class UserKey

        ''' <summary>
        ''' Returns the key name(defaults to the index in the list of EMod.UserKeys plus 1).  Type String
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property Name() As String
            Get
                ' A user key not in EMod.UserKeys gets IndexOf -1, so its name is "0".
                Return (EMod.UserKeys.IndexOf(Me) + 1).ToString()
            End Get
        End Property

        ''' <summary>
        ''' Holds the coordinate value itself: create_userkey, modify_userkey and AddToKeyPntList
        ''' use it as the key's XK.
        ''' </summary>
        Public ValNK As Double 'key plane index
        ''' <summary>
        ''' Holds the Key object, not a position.
        ''' </summary>
        Public KeyIndx As Key  'points to corresponding key index
        Public Coord As String 'cordinate direction of key -plane
        Public PartPtr As PaRtE 'ptrs to part name


#Region "Menu Callable Functions"

        ' UKEY ====================================================================================


        Sub create_userkey(coord_ As String, value_ As String, Optional prtName_ As String = "", Optional asmName_ As String = "")
            ' The value is rounded before use, so the key looked up or created below sits at the
            ' rounded coordinate, and the echoed command shows that value.
            value_ = User.getKeyValueWithTolerance(value_)
            'get Key value
            Coord = coord_.ToLower
            ValNK = CDbl(value_)

            Dim Prt As PaRtE

            ' Uses an existing key at the same value when one is found. Otherwise it creates a key
            ' holding only this user key and inserts it. The two are linked in both directions.
            Select Case coord_.ToLower
                Case "x"
                    'Key exist?
                    Dim kyIndex As Key = User.getKeyFromKeyPntsList(EMod.MeshProperties.KeyPntsX, CDbl(value_))

                    If kyIndex Is Nothing Then
                        Dim newKey As New Key
                        ' The string converts implicitly to XK; the z branch uses CDbl, which
                        ' gives the same value.
                        newKey.XK = value_
                        newKey.UserKeys.Add(Me)
                        User.insertKeyIntoKeyPntsList(EMod.MeshProperties.KeyPntsX, newKey)
                        Me.KeyIndx = newKey
                    Else
                        Me.KeyIndx = kyIndex
                        kyIndex.UserKeys.Add(Me)
                    End If
                Case "y"
                    Dim kyIndex As Key = User.getKeyFromKeyPntsList(EMod.MeshProperties.KeyPntsY, CDbl(value_))
                    If kyIndex Is Nothing Then
                        Dim newKey As New Key
                        newKey.XK = value_
                        newKey.UserKeys.Add(Me)
                        User.insertKeyIntoKeyPntsList(EMod.MeshProperties.KeyPntsY, newKey)
                        Me.KeyIndx = newKey
                    Else
                        Me.KeyIndx = kyIndex
                        kyIndex.UserKeys.Add(Me)
                    End If
                Case "z"
                    Dim kyIndex As Key = User.getKeyFromKeyPntsList(EMod.MeshProperties.KeyPntsZ, CDbl(value_))
                    If kyIndex Is Nothing Then
                        Dim newKey As New Key
                        newKey.XK = CDbl(value_)
                        newKey.UserKeys.Add(Me)
                        User.insertKeyIntoKeyPntsList(EMod.MeshProperties.KeyPntsZ, newKey)
                        Me.KeyIndx = newKey
                    Else
                        Me.KeyIndx = kyIndex
                        kyIndex.UserKeys.Add(Me)
                    End If
            End Select

            ' The current part is the default. It is replaced only when both names are given and
            ' the lookup succeeds; on failure the warning names the current part, which is kept.
            Prt = EMod.CurrentPart

            If asmName_ <> "" AndAlso prtName_ <> "" Then
                Try
                    Prt = User.getPartFromName(prtName_, asmName_)
                Catch ex As Exception
                    User.PrintWarn("Part < " & asmName_ & " - " & prtName_ & " > . user key added to current part < " & Prt.AssemblyPtr.Name & " - " & Prt.Name)
                End Try
            End If

            Prt.UserKeyPlanes.Add(Me)
            Me.PartPtr = Prt
            ' Name depends on the position in EMod.UserKeys, so it is only meaningful after this
            ' Add; the message below uses it.
            EMod.UserKeys.Add(Me)

            ' The echoed command omits the part and assembly names.
            User.PrintCmd("uky.create_userkey(" & coord_ & ", " & value_ & ")", True)
            User.PrintComment("User Key " & Name & " created successfully", False)
        End Sub

        Sub delete_userkey(index As String)
            ' Deletes one user key, then remeshes, unlike modify_userkey, which does not remesh.
            Dim uk As UserKey = User.getObjectFromList(index, EMod.UserKeys)
            uk.Delete()

            EMod.meshProperties.mesh()

            User.PrintCmd("uky.delete_userkey(" & index & ")", True)
            User.PrintComment("User Key " & index & " deleted successfully", False)
        End Sub

        Sub delete_userkeys(indexStr As String)
            ' get delete_userkey() to accept multiple index values
            Dim listStr() As String = indexStr.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)

            ' The names are positions in EMod.UserKeys, so every key is found before any is deleted.
            Dim uks As New List(Of UserKey)
            For i As Integer = 0 To listStr.Length - 1

                ' Non-numeric tokens are ignored without a message.
                If IsNumeric(listStr(i)) Then
                    uks.Add(User.getObjectFromList(listStr(i), EMod.UserKeys))
                End If

            Next i
            For Each uk As UserKey In uks
                uk.Delete()
            Next

            EMod.meshProperties.mesh()

            User.PrintCmd("uky.delete_userkeys(" & indexStr & ")", True)
            User.PrintComment("User Keys <" & indexStr & "> deleted successfully", False)

        End Sub

        ''' <summary>
        ''' Detaches the user key from its plane, from EMod.UserKeys and from its part. When the
        ''' plane holds nothing else, the whole Key is removed instead. List.Remove does nothing on
        ''' lists that lack it, so all three axis lists are tried.
        ''' </summary>
        Public Sub Delete()

            'delete from keyPntsX, Y or Z lists/ remove link from list, delete key if necessary
            If KeyIndx.hasOtherMembers() Then
                KeyIndx.UserKeys.Remove(Me)
            Else
                EMod.meshProperties.keyPntsX.Remove(Me.KeyIndx)
                EMod.meshProperties.keyPntsY.Remove(Me.KeyIndx)
                EMod.meshProperties.keyPntsZ.Remove(Me.KeyIndx)
            End If

            'remove from part list...
            EMod.UserKeys.Remove(Me)
            ' PartPtr is cleared after use, so it is Nothing once Delete returns.
            Me.PartPtr.UserKeyPlanes.Remove(Me)
            Me.PartPtr = Nothing
        End Sub

        Sub delete_all_userkeys()
            User.incMultiFuncLevel() 'this is so that the model isn't rebuilt each time
            ' Counting down from Count means each delete removes the highest-numbered key, so the
            ' numbers still to be visited stay valid.
            For cnt As Integer = EMod.UserKeys.Count To 1 Step -1
                Dim uk As UserKey = User.getObjectFromList(cnt, EMod.UserKeys)
                uk.Delete()
            Next

            User.decMultiFuncLevel() 'this rebuilds the 3Dmodel
            EMod.meshProperties.mesh()

            User.PrintCmd("uky.delete_all_userkeys()", True)
            User.PrintComment("All User Keys deleted successfully", False)
        End Sub

        ''' <summary>
        ''' Detaches the user key from its current plane, dropping that plane when it held only this
        ''' key, and then attaches it at the new axis and value as create_userkey does. The part
        ''' links are unchanged and no remesh is done.
        ''' </summary>
        Sub modify_userkey(index As String, coord_ As String, value_ As String)
            value_ = User.getKeyValueWithTolerance(value_)
            'get key associated with given index
            Dim uk As UserKey = User.getObjectFromList(index, EMod.UserKeys)

            ' The test runs before uk is unlinked, so its count includes uk itself; a total of 1
            ' means uk was the plane's only member.
            If Not uk.KeyIndx.hasOtherMembers Then
                EMod.meshProperties.keyPntsX.Remove(uk.KeyIndx)
                EMod.meshProperties.keyPntsY.Remove(uk.KeyIndx)
                EMod.meshProperties.keyPntsZ.Remove(uk.KeyIndx)
            End If

            ' The old plane is detached in both cases; when it was removed above, this clears its
            ' last link to uk.
            uk.keyIndx.UserKeys.Remove(uk)

            'modify values
            uk.Coord = coord_.ToLower
            ' The string value converts implicitly, after the rounding at the top.
            uk.ValNK = value_

            Select Case coord_.ToLower
                Case "x"
                    ' The lookup uses the rounded value, so a key within the rounding of an
                    ' existing one is shared.
                    Dim kyIndex As Key = User.getKeyFromKeyPntsList(EMod.MeshProperties.KeyPntsX, value_)
                    If kyIndex Is Nothing Then
                        Dim newKey As New Key
                        newKey.XK = value_
                        newKey.UserKeys.Add(uk)
                        User.insertKeyIntoKeyPntsList(EMod.MeshProperties.KeyPntsX, newKey)
                        uk.KeyIndx = newKey
                    Else
                        uk.KeyIndx = kyIndex
                        kyIndex.UserKeys.Add(uk)
                    End If
                Case "y"
                    Dim kyIndex As Key = User.getKeyFromKeyPntsList(EMod.MeshProperties.KeyPntsY, value_)
                    If kyIndex Is Nothing Then
                        Dim newKey As New Key
                        newKey.XK = value_
                        newKey.UserKeys.Add(uk)
                        User.insertKeyIntoKeyPntsList(EMod.MeshProperties.KeyPntsY, newKey)
                        uk.KeyIndx = newKey
                    Else
                        uk.KeyIndx = kyIndex
                        kyIndex.UserKeys.Add(uk)
                    End If
                Case "z"
                    Dim kyIndex As Key = User.getKeyFromKeyPntsList(EMod.MeshProperties.KeyPntsZ, value_)
                    If kyIndex Is Nothing Then
                        Dim newKey As New Key
                        newKey.XK = value_
                        newKey.UserKeys.Add(uk)
                        User.insertKeyIntoKeyPntsList(EMod.MeshProperties.KeyPntsZ, newKey)
                        uk.KeyIndx = newKey
                    Else
                        uk.KeyIndx = kyIndex
                        kyIndex.UserKeys.Add(uk)
                    End If
            End Select

            User.PrintCmd("uky.modify_userkey(" & index & ", " & coord_ & ", " & value_ & ")", True)
            User.PrintComment("User Key " & index & " modified successfully", False)
        End Sub

#End Region
        ''' <summary>
        ''' Rebuilds KeyIndx from the stored Coord and ValNK by finding or creating a Key on the
        ''' matching axis. Unlike create_userkey it does not add this user key to the key's UserKeys
        ''' list. Coord must already be lower case; any other value links nothing.
        ''' </summary>
        Sub AddToKeyPntList()
            Select Case Me.Coord
                Case "x"
                    Dim kyIndex As Key = User.getKeyFromKeyPntsList(EMod.MeshProperties.KeyPntsX, Me.ValNK)
                    If kyIndex Is Nothing Then
                        'doesn't exist... add a new key for this user key
                        Dim newKey As New Key
                        newKey.XK = Me.ValNK
                        User.insertKeyIntoKeyPntsList(EMod.MeshProperties.KeyPntsX, newKey)
                        Me.KeyIndx = newKey
                    Else
                        Me.KeyIndx = kyIndex
                    End If

                Case "y"
                    Dim kyIndex As Key = User.getKeyFromKeyPntsList(EMod.MeshProperties.KeyPntsY, Me.ValNK)
                    If kyIndex Is Nothing Then
                        'doesn't exist... add a new key for this user key
                        Dim newKey As New Key
                        newKey.XK = Me.ValNK
                        User.insertKeyIntoKeyPntsList(EMod.MeshProperties.KeyPntsY, newKey)
                        Me.KeyIndx = newKey
                    Else
                        Me.KeyIndx = kyIndex
                    End If

                Case "z"
                    Dim kyIndex As Key = User.getKeyFromKeyPntsList(EMod.MeshProperties.KeyPntsZ, Me.ValNK)
                    If kyIndex Is Nothing Then
                        'doesn't exist... add a new key for this user key
                        Dim newKey As New Key
                        newKey.XK = Me.ValNK
                        User.insertKeyIntoKeyPntsList(EMod.MeshProperties.KeyPntsZ, newKey)
                        Me.KeyIndx = newKey
                    Else
                        Me.KeyIndx = kyIndex
                    End If
            End Select
        End Sub


        Sub create_userkeys_for_solids(SlistStr_ As String)
            Dim Slist() As String
            Dim Sols As New List(Of Solid)

            ' Splitting on a single space yields empty tokens for repeated spaces; the test below
            ' skips them.
            Slist = SlistStr_.Split(" ")


            For i As Integer = 0 To Slist.Length - 1
                If Slist(i) <> "" Then

                    Dim cmpts() As String = Slist(i).Split(".")
                    ' Only plain solid names are used; tokens containing a dot have more than one
                    ' component and are ignored.
                    Select Case cmpts.Length
                        Case 1 'solid name only
                            Dim S As Solid = EMod.Solid_GetByName(cmpts(0))
                            Sols.Add(S)
                    End Select
                End If
            Next

            ' The returned keys are kept in the model, unlike in merge_keys_of_solids, which
            ' deletes them afterwards.
            CreateUserKeysForSolids(Sols)

            User.PrintCmd("uky.create_userkeys_for_solids(" & SlistStr_ & ")", True)
            User.PrintComment("User Keys added successfully", False)
        End Sub

        Overrides Function toString() As String
            ' For example, a user key with Coord "x" and ValNK 1.5 gives "X = 1.5".
            Return Me.Coord.ToUpper & " = " & Me.ValNK
        End Function

        ''' <summary>
        ''' Gathers the distinct XK values of the six bounding keys of every component block of the
        ''' given solids, per axis. It creates one user key per value in the current part and
        ''' returns them in X, Y, Z order. Distinctness is exact Double equality, so two blocks
        ''' spanning 0 to 1 and 1 to 2 on X give X values {0, 1, 2} and three X user keys.
        ''' </summary>
        Public Shared Function CreateUserKeysForSolids(ByVal sols As List(Of Solid)) As List(Of UserKey)

            Dim Ukeys As New List(Of UserKey)

            Dim Xvals As New List(Of Double)
            Dim Yvals As New List(Of Double)
            Dim Zvals As New List(Of Double)

            ' create keylists
            For Each S As Solid In sols
                For Each bl As Block In S.Components.Values

                    If Not Xvals.Contains(bl.X1key.XK) Then
                        Xvals.Add(bl.X1key.XK)
                    End If
                    If Not Xvals.Contains(bl.X2key.XK) Then
                        Xvals.Add(bl.X2key.XK)
                    End If

                    If Not Yvals.Contains(bl.Y1key.XK) Then
                        Yvals.Add(bl.Y1key.XK)
                    End If
                    If Not Yvals.Contains(bl.Y2key.XK) Then
                        Yvals.Add(bl.Y2key.XK)
                    End If

                    If Not Zvals.Contains(bl.Z1key.XK) Then
                        Zvals.Add(bl.Z1key.XK)
                    End If
                    If Not Zvals.Contains(bl.Z2key.XK) Then
                        Zvals.Add(bl.Z2key.XK)
                    End If
                Next
            Next

            ' Keeps the model from being redrawn while many user keys are created;
            ' decMultiFuncLevel below releases it.
            User.incMultiFuncLevel()   ' don't redraw the model

            For Each xkey As Double In Xvals
                Dim uk As New UserKey
                ' The Double is passed to a string parameter through implicit conversion, and
                ' create_userkey lower-cases the axis.
                uk.create_userkey("X", xkey, "", "")
                Ukeys.Add(uk)
            Next
            For Each ykey As Double In Yvals
                Dim uk As New UserKey
                uk.create_userkey("Y", ykey, "", "")
                Ukeys.Add(uk)
            Next
            For Each zkey As Double In Zvals
                Dim uk As New UserKey
                uk.create_userkey("Z", zkey, "", "")
                Ukeys.Add(uk)
            Next

            User.decMultiFuncLevel() ' redraw the model now

            Return Ukeys

        End Function

    End Class
#End Region

End Module
