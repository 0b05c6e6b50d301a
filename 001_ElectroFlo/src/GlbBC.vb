' Brackets a value within a list of keys ordered by XK, returning start and end indices for a span
' search.
Partial Module GlbBC

    Private Function getStartIndex(ByVal val As Double, ByVal keyPntlist As List(Of GlbKey.Key)) As Integer
        Dim sec As Integer = 0
        For Each pnt As GlbKey.Key In keyPntlist
            If pnt.XK >= val Then
                sec = keyPntlist.IndexOf(pnt)
                ' For XK of 1, 3, 5 and val 4, index 2 matches and 1 is returned; a first-key
                ' match stays at 0.
                If sec > 0 Then
                    sec = sec - 1
                End If
                Return sec
            End If
        Next
        ' No key reaches val, so this falls back to 0.
        Return sec
    End Function

    Private Function getEndIndex(ByVal val As Double, ByVal keyPntlist As List(Of GlbKey.Key)) As Integer
        Dim sec As Integer = 0
        ' Scanning backward yields the last key with XK at or below val, or 0 if none qualifies.
        For i As Integer = keyPntlist.Count - 1 To 0 Step -1
            If keyPntlist(i).XK <= val Then
                sec = i
                Return sec
            End If
        Next
        Return sec
    End Function


End Module
