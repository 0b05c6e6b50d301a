' Stand-in for the XPTable library (a WinForms table control that no package registry serves), written for the
' ElectroFlo project from the calls its list views make; not the original library.
' ColumnModel and the column kinds. A column's index in Columns is the index of its cell in every Row. The kind
' decides how a cell is shown and edited: TextColumn and ComboBoxColumn show Text, NumberColumn shows Data (a
' number; edits store a Decimal), CheckBoxColumn shows Checked (a click toggles it), ColorColumn shows the Color in
' Data (a double-click picks a new one).

Imports XPTable.Editors

Namespace Models

    Public Class ColumnModel
        Public ReadOnly Property Columns As ColumnCollection

        ''' <summary>The table that shows these columns (set by Table.ColumnModel).</summary>
        Friend Property Table As Table

        Public Sub New()
            Columns = New ColumnCollection(Me)
        End Sub

        Public Sub New(ByVal columns As Column())
            Me.New()
            For Each c As Column In columns
                Me.Columns.Add(c)
            Next
        End Sub
    End Class

    Public Class ColumnCollection
        Inherits System.Collections.ObjectModel.Collection(Of Column)
        Private ReadOnly owner As ColumnModel

        Friend Sub New(ByVal owner As ColumnModel)
            Me.owner = owner
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As Column)
            MyBase.InsertItem(index, item)
            item.Model = owner
            If owner.Table IsNot Nothing Then owner.Table.SyncColumns()
        End Sub
    End Class

    Public Enum ColumnAlignment
        Left
        Center
        Right
    End Enum

    Public MustInherit Class Column
        Private _visible As Boolean = True

        Protected Sub New(ByVal text As String, ByVal width As Integer)
            Me.Text = text
            Me.Width = width
        End Sub

        Public Property Text As String
        Public Property Width As Integer
        Public Property Editable As Boolean = True
        Public Property Alignment As ColumnAlignment = ColumnAlignment.Left

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(ByVal value As Boolean)
                _visible = value
                If Model IsNot Nothing AndAlso Model.Table IsNot Nothing Then Model.Table.SyncColumnVisible(Me)
            End Set
        End Property

        Friend Property Model As ColumnModel

        ''' <summary>A new editor for a cell of this column (Nothing: not edited in place).</summary>
        Friend Overridable Function CreateEditor() As CellEditor
            Return Nothing
        End Function
    End Class

    Public Class TextColumn
        Inherits Column

        Public Sub New(ByVal text As String)
            MyBase.New(text, 75)
        End Sub

        Public Sub New(ByVal text As String, ByVal width As Integer)
            MyBase.New(text, width)
        End Sub

        Friend Overrides Function CreateEditor() As CellEditor
            Return New TextCellEditor()
        End Function
    End Class

    Public Class NumberColumn
        Inherits Column

        Public Sub New(ByVal text As String, ByVal width As Integer)
            MyBase.New(text, width)
        End Sub

        ''' <summary>Edited values are clamped to Minimum..Maximum.</summary>
        Public Property Minimum As Decimal = Decimal.MinValue
        Public Property Maximum As Decimal = Decimal.MaxValue
        Public Property ShowUpDownButtons As Boolean

        Friend Overrides Function CreateEditor() As CellEditor
            Return New NumberCellEditor(Minimum, Maximum)
        End Function
    End Class

    Public Class ComboBoxColumn
        Inherits Column

        Public Sub New(ByVal text As String, ByVal width As Integer)
            MyBase.New(text, width)
        End Sub

        Friend Overrides Function CreateEditor() As CellEditor
            Return New ComboBoxCellEditor()
        End Function
    End Class

    Public Class CheckBoxColumn
        Inherits Column

        Public Sub New(ByVal text As String, ByVal width As Integer)
            MyBase.New(text, width)
        End Sub
    End Class

    Public Class ColorColumn
        Inherits Column

        Public Sub New(ByVal text As String, ByVal width As Integer)
            MyBase.New(text, width)
        End Sub
    End Class

    ''' <summary>Designer companion of Table.DataSourceColumnBinder; the table shows its TableModel only.</summary>
    Public Class DataSourceColumnBinder
    End Class

End Namespace
