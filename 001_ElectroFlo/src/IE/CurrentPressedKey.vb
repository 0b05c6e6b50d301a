' Lists the modifier keys the 3D view tracks: none, Ctrl or Shift.
Namespace IE
    
    Public Enum CurrentPressedKey
        CurPressedKey_Nothing
        CurPressedKey_Ctrl
        CurPressedKey_Shift
    End Enum
End Namespace
