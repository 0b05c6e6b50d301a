' Stand-in for the XPTable library (a WinForms table control that no package registry serves), written for the
' ElectroFlo project from the calls its list views make (FormListView, frmComponentListview); not the original
' library. It is built on WinForms' own DataGridView and calls no user32/gdi32 entry point, so it runs under Mono.
'
' Table shows the rows of its TableModel in the columns of its ColumnModel (a DataGridView in virtual mode: the
' grid asks the model for every value it paints, so the model is the only copy of the data).
' - Selection: whole rows (FullRowSelect); SelectedItems gives the selected Rows in row order. Changes to the
'   model's Rows keep the selected rows selected.
' - Sorting: Sort(column, order); NumberColumns sort by value, the others by text.
' - Editing: a double-click (or F2) on a cell of an Editable column raises BeginEditing with the column's editor
'   laid over the cell; Enter or leaving the editor raises EditingStopped and then stores the value in the cell,
'   which raises CellPropertyChanged with the old value; Escape drops the edit. A ColorColumn cell is picked in a
'   ColorDialog (events with Editor Nothing).
' - A click on a cell of an Editable CheckBoxColumn toggles Checked, which raises CellCheckChanged; every click on a
'   cell raises CellClick.

Imports XPTable.Editors
Imports XPTable.Events

Namespace Models

    Public Class Table
        Inherits DataGridView

        Private _columnModel As ColumnModel
        Private _tableModel As TableModel
        Private keptSelection As Row()
        Private activeEditor As CellEditor
        Private editedCell As Cell

        Public Event BeginEditing(ByVal sender As Object, ByVal e As CellEditEventArgs)
        Public Event EditingStopped(ByVal sender As Object, ByVal e As CellEditEventArgs)
        Public Event CellPropertyChanged(ByVal sender As Object, ByVal e As CellEventArgs)
        Public Event CellCheckChanged(ByVal sender As Object, ByVal e As CellCheckBoxEventArgs)
        ''' <summary>A cell was clicked (this hides DataGridView's own CellClick).</summary>
        Public Shadows Event CellClick(ByVal sender As Object, ByVal e As CellMouseEventArgs)

        Public Sub New()
            VirtualMode = True
            [ReadOnly] = True
            AllowUserToAddRows = False
            AllowUserToDeleteRows = False
            AllowUserToResizeRows = False
            RowHeadersVisible = False
            BackgroundColor = SystemColors.Window
            SelectionMode = DataGridViewSelectionMode.FullRowSelect
        End Sub

        ' Designer settings with no effect on this stand-in's look.
        Public Property BorderColor As Color
        Public Property UnfocusedBorderColor As Color
        Public Property SortedColumnBackColor As Color
        Public Property GridLinesContrainedToData As Boolean
        Public Property DataSourceColumnBinder As DataSourceColumnBinder
        Public Property DragDropRenderer As Renderers.DragDropRenderer

        ''' <summary>Shown in the empty table.</summary>
        Public Property NoItemsText As String

        Public Property FullRowSelect As Boolean
            Get
                Return SelectionMode = DataGridViewSelectionMode.FullRowSelect
            End Get
            Set(ByVal value As Boolean)
                SelectionMode = If(value, DataGridViewSelectionMode.FullRowSelect, DataGridViewSelectionMode.CellSelect)
            End Set
        End Property

        Public Property HeaderFont As Font
            Get
                Return ColumnHeadersDefaultCellStyle.Font
            End Get
            Set(ByVal value As Font)
                ColumnHeadersDefaultCellStyle.Font = value
            End Set
        End Property

        Public Property ColumnModel As ColumnModel
            Get
                Return _columnModel
            End Get
            Set(ByVal value As ColumnModel)
                If _columnModel IsNot Nothing AndAlso _columnModel.Table Is Me Then _columnModel.Table = Nothing
                _columnModel = value
                If value IsNot Nothing Then value.Table = Me
                SyncColumns()
            End Set
        End Property

        Public Property TableModel As TableModel
            Get
                Return _tableModel
            End Get
            Set(ByVal value As TableModel)
                StopEditing(False)
                If _tableModel IsNot Nothing AndAlso _tableModel.Table Is Me Then _tableModel.Table = Nothing
                _tableModel = value
                If value IsNot Nothing Then value.Table = Me
                keptSelection = Nothing
                SyncRows()
            End Set
        End Property

        ''' <summary>The selected rows, in row order.</summary>
        Public ReadOnly Property SelectedItems As Row()
            Get
                If _tableModel Is Nothing Then Return New Row() {}
                Dim idx As New SortedSet(Of Integer)
                If FullRowSelect Then
                    For Each r As DataGridViewRow In SelectedRows
                        idx.Add(r.Index)
                    Next
                Else
                    For Each c As DataGridViewCell In SelectedCells
                        idx.Add(c.RowIndex)
                    Next
                End If
                Return idx.Where(Function(i) i >= 0 AndAlso i < _tableModel.Rows.Count).Select(Function(i) _tableModel.Rows(i)).ToArray()
            End Get
        End Property

        Public Sub BeginUpdate()
            SuspendLayout()
        End Sub

        Public Sub EndUpdate()
            ResumeLayout()
            Invalidate()
        End Sub

        ''' <summary>Orders the model's rows by the given column (stable: equal cells keep their order).</summary>
        Public Overloads Sub Sort(ByVal column As Integer, ByVal sortOrder As SortOrder)
            If _tableModel Is Nothing OrElse _columnModel Is Nothing OrElse column < 0 OrElse column >= _columnModel.Columns.Count Then Return
            Dim numeric As Boolean = TypeOf _columnModel.Columns(column) Is NumberColumn
            Dim cmp As IComparer(Of Row) = Comparer(Of Row).Create(Function(a, b) CompareRows(a, b, column, numeric))
            If sortOrder = SortOrder.Descending Then
                _tableModel.Rows.Reorder(_tableModel.Rows.OrderByDescending(Function(r) r, cmp).ToList())
            Else
                _tableModel.Rows.Reorder(_tableModel.Rows.OrderBy(Function(r) r, cmp).ToList())
            End If
            For Each dc As DataGridViewColumn In Columns
                dc.HeaderCell.SortGlyphDirection = If(dc.Index = column, sortOrder, SortOrder.None)
            Next
        End Sub

        Private Shared Function CompareRows(ByVal a As Row, ByVal b As Row, ByVal column As Integer, ByVal numeric As Boolean) As Integer
            Dim ca As Cell = If(column < a.Cells.Count, a.Cells(column), Nothing)
            Dim cb As Cell = If(column < b.Cells.Count, b.Cells(column), Nothing)
            If numeric Then
                Dim x As Double? = NumberOf(ca), y As Double? = NumberOf(cb)
                If x.HasValue OrElse y.HasValue Then Return Nullable.Compare(x, y)
            End If
            Return String.Compare(If(ca Is Nothing, "", ca.Text), If(cb Is Nothing, "", cb.Text), StringComparison.CurrentCultureIgnoreCase)
        End Function

        Private Shared Function NumberOf(ByVal c As Cell) As Double?
            If c Is Nothing OrElse Not IsNumeric(c.Data) Then Return Nothing
            Return CDbl(c.Data)
        End Function

        Private Function CellAt(ByVal row As Integer, ByVal column As Integer) As Cell
            If _tableModel Is Nothing OrElse _columnModel Is Nothing OrElse row < 0 OrElse row >= _tableModel.Rows.Count _
                OrElse column < 0 OrElse column >= _columnModel.Columns.Count Then Return Nothing
            Return _tableModel(row, column)
        End Function

        ' ---- keeping the grid in step with the models ----

        Friend Sub SyncColumns()
            StopEditing(False)
            Columns.Clear()
            If _columnModel IsNot Nothing Then
                For Each c As Column In _columnModel.Columns
                    Dim dc As DataGridViewColumn
                    If TypeOf c Is CheckBoxColumn Then dc = New DataGridViewCheckBoxColumn() Else dc = New DataGridViewTextBoxColumn()
                    dc.HeaderText = c.Text
                    dc.Width = Math.Max(c.Width, dc.MinimumWidth)
                    dc.Visible = c.Visible
                    dc.SortMode = DataGridViewColumnSortMode.Programmatic
                    If c.Alignment = ColumnAlignment.Center Then
                        dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                    ElseIf c.Alignment = ColumnAlignment.Right Then
                        dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    End If
                    Columns.Add(dc)
                Next
            End If
            SyncRows()
        End Sub

        Friend Sub SyncColumnVisible(ByVal c As Column)
            Dim i As Integer = _columnModel.Columns.IndexOf(c)
            If i >= 0 AndAlso i < Columns.Count Then Columns(i).Visible = c.Visible
        End Sub

        ''' <summary>Called before the model's rows change: remembers the selected rows.</summary>
        Friend Sub RowsChanging()
            If keptSelection Is Nothing Then keptSelection = SelectedItems
        End Sub

        ''' <summary>Shows the model's current rows and selects again the remembered rows still in it.</summary>
        Friend Sub SyncRows()
            StopEditing(False)
            Dim keep As Row() = keptSelection
            keptSelection = Nothing
            RowCount = If(_tableModel Is Nothing OrElse ColumnCount = 0, 0, _tableModel.Rows.Count)
            ClearSelection()
            If keep IsNot Nothing Then
                For Each r As Row In keep
                    If r.TableModel Is _tableModel AndAlso r.Index >= 0 AndAlso r.Index < RowCount Then Rows(r.Index).Selected = True
                Next
            End If
            Invalidate()
        End Sub

        Friend Sub SelectCells(ByVal row1 As Integer, ByVal column1 As Integer, ByVal row2 As Integer, ByVal column2 As Integer)
            ClearSelection()
            For r As Integer = Math.Max(0, Math.Min(row1, row2)) To Math.Min(RowCount - 1, Math.Max(row1, row2))
                If FullRowSelect Then
                    Rows(r).Selected = True
                Else
                    For c As Integer = Math.Max(0, Math.Min(column1, column2)) To Math.Min(ColumnCount - 1, Math.Max(column1, column2))
                        Me(c, r).Selected = True
                    Next
                End If
            Next
        End Sub

        Friend Sub OnCellPropertyChanged(ByVal cell As Cell, ByVal oldValue As Object)
            Dim r As Integer = cell.Row.Index, c As Integer = cell.Index
            If r >= 0 AndAlso r < RowCount AndAlso c >= 0 AndAlso c < ColumnCount Then InvalidateCell(c, r)
            RaiseEvent CellPropertyChanged(Me, New CellEventArgs(cell, c, r, oldValue))
        End Sub

        Friend Sub OnCellCheckChanged(ByVal cell As Cell)
            Dim r As Integer = cell.Row.Index, c As Integer = cell.Index
            If r >= 0 AndAlso r < RowCount AndAlso c >= 0 AndAlso c < ColumnCount Then InvalidateCell(c, r)
            RaiseEvent CellCheckChanged(Me, New CellCheckBoxEventArgs(cell, c, r))
        End Sub

        ' ---- showing the cells ----

        Protected Overrides Sub OnCellValueNeeded(ByVal e As DataGridViewCellValueEventArgs)
            MyBase.OnCellValueNeeded(e)
            Dim cell As Cell = CellAt(e.RowIndex, e.ColumnIndex)
            If cell Is Nothing Then Return
            Dim col As Column = _columnModel.Columns(e.ColumnIndex)
            If TypeOf col Is CheckBoxColumn Then
                e.Value = cell.Checked
            ElseIf TypeOf col Is ColorColumn AndAlso TypeOf cell.Data Is Color Then
                e.Value = CType(cell.Data, Color).Name
            ElseIf TypeOf col Is NumberColumn AndAlso cell.HasData Then
                e.Value = cell.Data
            Else
                e.Value = cell.Text
            End If
        End Sub

        Protected Overrides Sub OnCellFormatting(ByVal e As DataGridViewCellFormattingEventArgs)
            MyBase.OnCellFormatting(e)
            If _tableModel Is Nothing OrElse e.RowIndex < 0 OrElse e.RowIndex >= _tableModel.Rows.Count Then Return
            Dim r As Row = _tableModel.Rows(e.RowIndex)
            If r.BackColor.A = 255 Then e.CellStyle.BackColor = r.BackColor
            If r.ForeColor.A = 255 Then e.CellStyle.ForeColor = r.ForeColor
            Dim cell As Cell = CellAt(e.RowIndex, e.ColumnIndex)
            If cell IsNot Nothing AndAlso TypeOf _columnModel.Columns(e.ColumnIndex) Is ColorColumn AndAlso TypeOf cell.Data Is Color Then
                Dim clr As Color = CType(cell.Data, Color)
                If clr.A = 255 Then
                    e.CellStyle.BackColor = clr
                    e.CellStyle.ForeColor = If(clr.GetBrightness() < 0.5, Color.White, Color.Black)
                End If
            End If
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            If RowCount = 0 AndAlso Not String.IsNullOrEmpty(NoItemsText) Then
                Dim top As Integer = If(ColumnHeadersVisible AndAlso ColumnCount > 0, ColumnHeadersHeight, 0) + 8
                TextRenderer.DrawText(e.Graphics, NoItemsText, Font, New Rectangle(8, top, ClientSize.Width - 16, ClientSize.Height - top),
                                      SystemColors.GrayText, TextFormatFlags.HorizontalCenter Or TextFormatFlags.WordBreak)
            End If
        End Sub

        ' ---- clicks, check boxes and editing ----

        ' Clicks are taken on mouse up, when the grid has already selected the row (Mono's grid raises its own
        ' CellClick before that).
        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            Dim hit As HitTestInfo = HitTest(e.X, e.Y)
            Dim cell As Cell = CellAt(hit.RowIndex, hit.ColumnIndex)
            If hit.Type <> DataGridViewHitTestType.Cell OrElse cell Is Nothing Then Return
            Dim col As Column = _columnModel.Columns(hit.ColumnIndex)
            If e.Button = MouseButtons.Left AndAlso TypeOf col Is CheckBoxColumn AndAlso col.Editable Then cell.Checked = Not cell.Checked
            RaiseEvent CellClick(Me, New CellMouseEventArgs(cell, hit.ColumnIndex, hit.RowIndex))
        End Sub

        Protected Overrides Sub OnCellDoubleClick(ByVal e As DataGridViewCellEventArgs)
            MyBase.OnCellDoubleClick(e)
            EditCell(e.RowIndex, e.ColumnIndex)
        End Sub

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            If e.KeyCode = Keys.F2 AndAlso CurrentCell IsNot Nothing Then
                EditCell(CurrentCell.RowIndex, CurrentCell.ColumnIndex)
                e.Handled = True
                Return
            End If
            MyBase.OnKeyDown(e)
        End Sub

        Protected Overrides Sub OnScroll(ByVal e As ScrollEventArgs)
            StopEditing(True)
            MyBase.OnScroll(e)
        End Sub

        Private Sub EditCell(ByVal row As Integer, ByVal column As Integer)
            StopEditing(True)
            Dim cell As Cell = CellAt(row, column)
            If cell Is Nothing OrElse Not _columnModel.Columns(column).Editable Then Return
            Dim col As Column = _columnModel.Columns(column)
            If TypeOf col Is ColorColumn Then
                RaiseEvent BeginEditing(Me, New CellEditEventArgs(cell, column, row, Nothing))
                Using dlg As New ColorDialog()
                    If TypeOf cell.Data Is Color Then dlg.Color = CType(cell.Data, Color)
                    If dlg.ShowDialog(Me) = DialogResult.OK Then
                        RaiseEvent EditingStopped(Me, New CellEditEventArgs(cell, column, row, Nothing))
                        cell.Data = dlg.Color
                    End If
                End Using
                Return
            End If
            Dim ed As CellEditor = col.CreateEditor()
            If ed Is Nothing Then Return
            RaiseEvent BeginEditing(Me, New CellEditEventArgs(cell, column, row, ed))
            ed.Start(cell)
            activeEditor = ed
            editedCell = cell
            Dim c As Control = ed.Control
            AddHandler c.KeyDown, AddressOf EditorKeyDown
            AddHandler c.Leave, AddressOf EditorLeave
            If TypeOf ed Is DropDownCellEditor Then AddHandler CType(c, ComboBox).SelectionChangeCommitted, AddressOf EditorPicked
            c.Bounds = GetCellDisplayRectangle(column, row, False)
            Controls.Add(c)
            c.Focus()
        End Sub

        ''' <summary>Ends the edit: with commit, raises EditingStopped and stores the editor's value in the cell.</summary>
        Private Sub StopEditing(ByVal commit As Boolean)
            Dim ed As CellEditor = activeEditor, cell As Cell = editedCell
            If ed Is Nothing Then Return
            activeEditor = Nothing
            editedCell = Nothing
            Dim c As Control = ed.Control
            RemoveHandler c.Leave, AddressOf EditorLeave
            If commit Then RaiseEvent EditingStopped(Me, New CellEditEventArgs(cell, cell.Index, cell.Row.Index, ed))
            Controls.Remove(c)
            If commit Then ed.Commit(cell)
            c.Dispose()
        End Sub

        Private Sub EditorKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
            If e.KeyCode = Keys.Enter OrElse e.KeyCode = Keys.Escape Then
                e.SuppressKeyPress = True
                StopEditing(e.KeyCode = Keys.Enter)
                Focus()
            End If
        End Sub

        ' Leaving the editor or picking from its list ends the edit once the control's own event is over, and only if
        ' that edit is still the current one.
        Private Sub EditorLeave(ByVal sender As Object, ByVal e As EventArgs)
            Dim ed As CellEditor = activeEditor
            BeginInvoke(New MethodInvoker(Sub() If activeEditor Is ed Then StopEditing(True)))
        End Sub

        Private Sub EditorPicked(ByVal sender As Object, ByVal e As EventArgs)
            Dim cb As ComboBox = CType(sender, ComboBox)
            If cb.SelectedItem IsNot Nothing Then cb.Text = cb.SelectedItem.ToString()
            Dim ed As CellEditor = activeEditor
            BeginInvoke(New MethodInvoker(Sub()
                                              If activeEditor IsNot ed Then Return
                                              StopEditing(True)
                                              Focus()
                                          End Sub))
        End Sub
    End Class

End Namespace
