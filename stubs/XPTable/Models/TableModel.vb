' Stand-in for the XPTable library (a WinForms table control that no package registry serves), written for the
' ElectroFlo project from the calls its list views make; not the original library.
' TableModel: the rows a Table shows. TableModel(row, column) is the cell at that place (Nothing when the row has
' no cell there). Changing Rows updates the table that shows the model and keeps its selected rows selected.

Namespace Models

    Public Class TableModel
        Public ReadOnly Property Rows As RowCollection
        Public ReadOnly Property Selections As Selection

        ''' <summary>The table that shows this model (set by Table.TableModel).</summary>
        Friend Property Table As Table

        Public Sub New()
            Rows = New RowCollection(Me)
            Selections = New Selection(Me)
        End Sub

        Public Sub New(ByVal rows As Row())
            Me.New()
            Me.Rows.AddRange(rows)
        End Sub

        Default Public ReadOnly Property Item(ByVal row As Integer, ByVal column As Integer) As Cell
            Get
                Dim cells As List(Of Cell) = Rows(row).Cells
                Return If(column >= 0 AndAlso column < cells.Count, cells(column), Nothing)
            End Get
        End Property

        Friend Sub Changing()
            If Table IsNot Nothing Then Table.RowsChanging()
        End Sub

        Friend Sub Changed()
            For i As Integer = 0 To Rows.Count - 1
                If Rows(i).TableModel Is Me Then Rows(i).SetIndex(i)
            Next
            If Table IsNot Nothing Then Table.SyncRows()
        End Sub

        ''' <summary>Selects cells of the table that shows the model.</summary>
        Public Class Selection
            Private ReadOnly owner As TableModel

            Friend Sub New(ByVal owner As TableModel)
                Me.owner = owner
            End Sub

            ''' <summary>Selects the cells from (row1, column1) to (row2, column2), the rows whole in FullRowSelect.</summary>
            Public Sub SelectCells(ByVal row1 As Integer, ByVal column1 As Integer, ByVal row2 As Integer, ByVal column2 As Integer)
                If owner.Table IsNot Nothing Then owner.Table.SelectCells(row1, column1, row2, column2)
            End Sub
        End Class
    End Class

    Public Class RowCollection
        Inherits System.Collections.ObjectModel.Collection(Of Row)
        Private ReadOnly owner As TableModel

        Friend Sub New(ByVal owner As TableModel)
            Me.owner = owner
        End Sub

        Public Sub AddRange(ByVal rows As Row())
            owner.Changing()
            For Each r As Row In rows
                Items.Add(r)
                r.TableModel = owner
            Next
            owner.Changed()
        End Sub

        ''' <summary>Puts the same rows in a new order (Table.Sort).</summary>
        Friend Sub Reorder(ByVal rows As List(Of Row))
            owner.Changing()
            Items.Clear()
            For Each r As Row In rows
                Items.Add(r)
            Next
            owner.Changed()
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As Row)
            owner.Changing()
            MyBase.InsertItem(index, item)
            item.TableModel = owner
            owner.Changed()
        End Sub

        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            owner.Changing()
            Dim r As Row = Me(index)
            MyBase.RemoveItem(index)
            If r.TableModel Is owner Then r.TableModel = Nothing
            owner.Changed()
        End Sub

        Protected Overrides Sub ClearItems()
            owner.Changing()
            For Each r As Row In Me
                If r.TableModel Is owner Then r.TableModel = Nothing
            Next
            MyBase.ClearItems()
            owner.Changed()
        End Sub
    End Class

End Namespace
