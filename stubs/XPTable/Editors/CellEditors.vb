' Stand-in for the XPTable library (a WinForms table control that no package registry serves), written for the
' ElectroFlo project from the calls its list views make; not the original library.
' Cell editors: the control the Table lays over a cell while it is edited. Enter or leaving the control ends
' the edit and stores the value in the cell; Escape drops it.

Imports XPTable.Models

Namespace Editors

    Public MustInherit Class CellEditor
        ''' <summary>The control laid over the cell.</summary>
        Friend MustOverride ReadOnly Property Control As Control
        ''' <summary>Shows the cell's value in the control.</summary>
        Friend MustOverride Sub Start(ByVal cell As Cell)
        ''' <summary>Stores the control's value in the cell.</summary>
        Friend MustOverride Sub Commit(ByVal cell As Cell)
    End Class

    ''' <summary>Edits a cell's Text in a TextBox.</summary>
    Public Class TextCellEditor
        Inherits CellEditor

        Public ReadOnly Property TextBox As New TextBox()

        Friend Overrides ReadOnly Property Control As Control
            Get
                Return TextBox
            End Get
        End Property

        Friend Overrides Sub Start(ByVal cell As Cell)
            TextBox.Text = cell.Text
            TextBox.SelectAll()
        End Sub

        Friend Overrides Sub Commit(ByVal cell As Cell)
            cell.Text = TextBox.Text
        End Sub
    End Class

    ''' <summary>Edits a cell's Data as a Decimal in a TextBox; text that is not a number leaves the cell as it was.</summary>
    Public Class NumberCellEditor
        Inherits CellEditor
        Private ReadOnly min, max As Decimal

        Friend Sub New(ByVal min As Decimal, ByVal max As Decimal)
            Me.min = min
            Me.max = max
        End Sub

        Public ReadOnly Property TextBox As New TextBox() With {.TextAlign = HorizontalAlignment.Right}

        Friend Overrides ReadOnly Property Control As Control
            Get
                Return TextBox
            End Get
        End Property

        Friend Overrides Sub Start(ByVal cell As Cell)
            TextBox.Text = cell.Text
            TextBox.SelectAll()
        End Sub

        Friend Overrides Sub Commit(ByVal cell As Cell)
            Dim d As Decimal
            If Decimal.TryParse(TextBox.Text, d) Then cell.Data = Math.Min(Math.Max(d, min), max)
        End Sub
    End Class

    ''' <summary>An editor with a drop-down list; Text is what the list box shows (picked or typed).</summary>
    Public MustInherit Class DropDownCellEditor
        Inherits CellEditor

        Friend ReadOnly ComboBox As New ComboBox() With {.DropDownStyle = ComboBoxStyle.DropDown}

        Public Property Text As String
            Get
                Return ComboBox.Text
            End Get
            Set(ByVal value As String)
                ComboBox.Text = value
            End Set
        End Property

        Friend Overrides ReadOnly Property Control As Control
            Get
                Return ComboBox
            End Get
        End Property

        Friend Overrides Sub Start(ByVal cell As Cell)
            ComboBox.Text = cell.Text
        End Sub

        Friend Overrides Sub Commit(ByVal cell As Cell)
            cell.Text = ComboBox.Text
        End Sub
    End Class

    ''' <summary>Edits a cell's Text with a combo box; the BeginEditing handler fills Items.</summary>
    Public Class ComboBoxCellEditor
        Inherits DropDownCellEditor

        Public ReadOnly Property Items As ComboBox.ObjectCollection
            Get
                Return ComboBox.Items
            End Get
        End Property
    End Class

End Namespace
