' Stand-in for the XPTable library (a WinForms table control that no package registry serves), written for the
' ElectroFlo project from the calls its list views make; not the original library.
' Row: the cells of one table line, with the line's colours and its position in the TableModel.

Namespace Models

    Public Class Row
        Friend ReadOnly Cells As New List(Of Cell)
        Private _index As Integer = -1

        Public Sub New(ByVal cells As Cell())
            For Each c As Cell In cells
                If c IsNot Nothing Then c.Row = Me
                Me.Cells.Add(c)
            Next
        End Sub

        ''' <summary>Position of the row in its TableModel's Rows (-1 when the row is in no model).</summary>
        Public ReadOnly Property Index As Integer
            Get
                Return If(TableModel Is Nothing, -1, _index)
            End Get
        End Property

        Public Property BackColor As Color
        Public Property ForeColor As Color

        ''' <summary>The model that holds the row (the last one it was added to).</summary>
        Friend Property TableModel As TableModel

        Friend Sub SetIndex(ByVal i As Integer)
            _index = i
        End Sub
    End Class

End Namespace
