' Stand-in for the XPTable library (a WinForms table control that no package registry serves), written for the
' ElectroFlo project from the calls its list views make; not the original library.
' Cell: one value of a Row. A cell carries a Text, a Data object (a number, a Color, ...) and a Checked flag.
' A cell made from a value only reads that value back as its Text, and a cell made from a text only reads that
' text back as its Data, so either property gives the cell's value. Setting Text or Data to a different value
' raises the table's CellPropertyChanged (with the old value); setting Checked raises CellCheckChanged.

Namespace Models

    Public Class Cell
        Private _text As String
        Private _data As Object
        Private _checked As Boolean
        Private _row As Row

        Public Sub New()
        End Sub

        Public Sub New(ByVal text As String)
            _text = text
        End Sub

        Public Sub New(ByVal data As Object)
            _data = data
        End Sub

        Public Sub New(ByVal text As String, ByVal checked As Boolean)
            _text = text
            _checked = checked
        End Sub

        ''' <summary>The row this cell belongs to (Nothing until the cell is put in a Row).</summary>
        Public Property Row As Row
            Get
                Return _row
            End Get
            Friend Set(ByVal value As Row)
                _row = value
            End Set
        End Property

        ''' <summary>The column index of this cell in its row.</summary>
        Friend ReadOnly Property Index As Integer
            Get
                Return If(Row Is Nothing, -1, Row.Cells.IndexOf(Me))
            End Get
        End Property

        Public Property Text As String
            Get
                If _text IsNot Nothing Then Return _text
                Return If(_data Is Nothing, "", Convert.ToString(_data))
            End Get
            Set(ByVal value As String)
                Dim old As String = Text
                _text = value
                If old <> Text Then Changed(old)
            End Set
        End Property

        Public Property Data As Object
            Get
                Return If(_data, _text)
            End Get
            Set(ByVal value As Object)
                Dim old As Object = Data
                _data = value
                If Not Object.Equals(old, Data) Then Changed(old)
            End Set
        End Property

        ''' <summary>True when the cell holds a value of its own (not a text) in Data.</summary>
        Friend ReadOnly Property HasData As Boolean
            Get
                Return _data IsNot Nothing
            End Get
        End Property

        Public Property Checked As Boolean
            Get
                Return _checked
            End Get
            Set(ByVal value As Boolean)
                If _checked = value Then Return
                _checked = value
                Dim t As Table = OwnerTable()
                If t IsNot Nothing Then t.OnCellCheckChanged(Me)
            End Set
        End Property

        Private Function OwnerTable() As Table
            If Row Is Nothing OrElse Row.TableModel Is Nothing Then Return Nothing
            Return Row.TableModel.Table
        End Function

        Private Sub Changed(ByVal oldValue As Object)
            Dim t As Table = OwnerTable()
            If t IsNot Nothing Then t.OnCellPropertyChanged(Me, oldValue)
        End Sub
    End Class

End Namespace
