' Validates one row of an input DataGridView. Each checker gets a row number two greater than the
' grid index it reads (Row - 2) and returns a Byte code: 0 for a complete row, 1 after a message
' box for a partly filled or non-numeric row, and 2 for an entirely blank row. CheckRow_old judges
' blankness with IsZeroCell, while CheckRow asks GlbDefinition.User per visible cell.
Option Explicit On
Option Infer Off

Imports Microsoft.VisualBasic
Imports System.Windows.Forms

Module GlbGrid
    Public MaxGapInSpreadSheet As Integer = 50

    ''' <summary>
    ''' Column 0 sets the reference: every later checked column must be blank exactly when column 0
    ''' is. With column 3 hidden, (0, 0, 0) returns 2, while (5, 0, 7) shows a message and returns
    ''' 1.
    ''' </summary>
    Public Function CheckRow_old(ByVal Grid As DataGridView, ByVal Row As Integer) As Byte
        Dim i As Integer
        Dim BlankCell As Boolean = False

        ' Check to see if any cell are blank

        If IsZeroCell(Grid.Item(0, Row - 2).Value) Then BlankCell = True
        If IsZeroCell(Grid.Item(1, Row - 2).Value) Then
            If BlankCell Then
            Else
                MsgBox("No text entered in Cell")
                Return 1
            End If
        Else
            If BlankCell Then
                MsgBox("No text entered in Cell")
                Return 1
            End If
        End If
        If IsZeroCell(Grid.Item(2, Row - 2).Value) Then
            If BlankCell Then
                If Not Grid.Columns(3).Visible Then Return 2
            Else
                MsgBox("No text entered in Cell")
                Return 1
            End If
        Else
            If BlankCell Then
                MsgBox("No text entered in Cell")
                Return 1
            End If
        End If
        If Grid.Columns(3).Visible Then
            If IsZeroCell(Grid.Item(3, Row - 2).Value) Then
                If BlankCell Then
                Else
                    MsgBox("No text entered in Cell")
                    Return 1
                End If
            Else
                If BlankCell Then
                    MsgBox("No text entered in Cell")
                    Return 1
                End If
            End If

            If IsZeroCell(Grid.Item(4, Row - 2).Value) Then
                If BlankCell Then
                    Return 2
                Else
                    MsgBox("No text entered in Cell")
                    Return 1
                End If
            Else
                If BlankCell Then
                    MsgBox("No text entered in Cell")
                    Return 1
                End If
            End If
        End If

        ' Only rows not already judged blank reach this loop. Each visible cell must be numeric,
        ' and the message reports the caller's Row, not the grid index.
        For i = 0 To Grid.ColumnCount - 1
            If Grid.Columns(i).Visible Then
                If Not IsNumeric(Grid.Item(i, Row - 2).Value) Then
                    MsgBox("Invalid Text in Col " & i & ", Row " & Row)
                    Return 1
                End If
            End If
        Next
        Return 0

    End Function

    ''' <summary>
    ''' Nothing and a numeric zero both count as blank, so an entered 0 reads as empty. Non-numeric
    ''' text counts as filled, which leaves it for the numeric loop to reject.
    ''' </summary>
    Private Function IsZeroCell(ByVal Value As Object) As Boolean
        If Value Is Nothing Then Return True
        If Not IsNumeric(Value) Then Return False
        Return CDbl(Value) = 0
    End Function
    Public Function CheckRow(ByVal Grid As DataGridView, ByVal Row As Integer) As Byte
        Dim BlankCell As Boolean = False
        Dim UsedCell As Boolean = False

        ' Check to see if any cell are blank
        For i As Integer = 0 To Grid.Columns.Count - 1
            If Grid.Columns(i).Visible Then
                If GlbDefinition.User.isDGVCellValueBlank(Grid, Row - 2, i) Then
                    BlankCell = True
                Else
                    UsedCell = True
                End If
            End If
        Next

        ' With no visible column, or with every visible cell filled, the row passes. A blank cell
        ' among filled ones returns 1, and all-blank returns 2.
        If Not BlankCell Then Return 0

        If UsedCell Then 'one is used and one is blank
            MsgBox("No text entered in Cell")
            Return 1
        Else 'both blank
            Return 2
        End If
    End Function

End Module
