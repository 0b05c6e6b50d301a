' Stand-in for the XPTable library (a WinForms table control that no package registry serves), written for the
' ElectroFlo project from the calls its list views make; not the original library.
' Event data of the Table's cell events: the cell, its column index and its row index.

Imports XPTable.Editors
Imports XPTable.Models

Namespace Events

    Public Class CellEventArgsBase
        Inherits EventArgs

        Public Sub New(ByVal cell As Cell, ByVal column As Integer, ByVal row As Integer)
            Me.Cell = cell
            Me.Column = column
            Me.Row = row
        End Sub

        Public ReadOnly Property Cell As Cell
        Public ReadOnly Property Column As Integer
        Public ReadOnly Property Row As Integer
    End Class

    ''' <summary>CellPropertyChanged: the cell's Text or Data changed; OldValue is the value before.</summary>
    Public Class CellEventArgs
        Inherits CellEventArgsBase

        Public Sub New(ByVal cell As Cell, ByVal column As Integer, ByVal row As Integer, ByVal oldValue As Object)
            MyBase.New(cell, column, row)
            Me.OldValue = oldValue
        End Sub

        Public ReadOnly Property OldValue As Object
    End Class

    ''' <summary>BeginEditing / EditingStopped: Editor is the cell's editor (Nothing for a colour, picked in a dialog).</summary>
    Public Class CellEditEventArgs
        Inherits CellEventArgsBase

        Public Sub New(ByVal cell As Cell, ByVal column As Integer, ByVal row As Integer, ByVal editor As CellEditor)
            MyBase.New(cell, column, row)
            Me.Editor = editor
        End Sub

        Public ReadOnly Property Editor As CellEditor
    End Class

    ''' <summary>CellCheckChanged: the cell's Checked has its new value.</summary>
    Public Class CellCheckBoxEventArgs
        Inherits CellEventArgsBase

        Public Sub New(ByVal cell As Cell, ByVal column As Integer, ByVal row As Integer)
            MyBase.New(cell, column, row)
        End Sub
    End Class

    ''' <summary>CellClick: a cell was clicked (the table's selection is already updated).</summary>
    Public Class CellMouseEventArgs
        Inherits CellEventArgsBase

        Public Sub New(ByVal cell As Cell, ByVal column As Integer, ByVal row As Integer)
            MyBase.New(cell, column, row)
        End Sub
    End Class

End Namespace
