''' <summary>
''' Pairs an integer with a double; IntDblComparer orders such pairs by the double alone, ignoring
''' the integer, for use in sorting.
''' </summary>
Public Class IntDouble
    Public int As Integer
    Public dbl As Double

    Public Sub New(ByVal int_ As Integer, ByVal dbl_ As Double)
        int = int_
        dbl = dbl_
    End Sub

End Class

Public Class IntDblComparer
    Implements IComparer(Of IntDouble)

    Public Function Compare(ByVal x As IntDouble, ByVal y As IntDouble) As Integer Implements IComparer(Of IntDouble).Compare
        Return x.dbl.CompareTo(y.dbl)
    End Function
End Class
