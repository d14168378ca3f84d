' Stand-in for FarPoint Spread, written from this project's calls: the spreadsheet control. It
' shows its active SheetView in a DataGridView in virtual mode, so the cells live in the sheet.
Imports System.ComponentModel
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread.Model

Namespace FarPoint.Win.Spread

    Public Class LeaveCellEventArgs
        Inherits EventArgs
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Column As Integer
        Public ReadOnly Property NewRow As Integer
        Public ReadOnly Property NewColumn As Integer

        Friend Sub New(ByVal row As Integer, ByVal column As Integer, ByVal newRow As Integer, ByVal newColumn As Integer)
            Me.Row = row : Me.Column = column : Me.NewRow = newRow : Me.NewColumn = newColumn
        End Sub
    End Class

    Public Class EditModeStartingEventArgs
        Inherits CancelEventArgs
        Public Property EditFormula As Boolean
    End Class

    Public Class EditorNotifyEventArgs
        Inherits EventArgs
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Column As Integer
        Public ReadOnly Property EditingControl As Control

        Friend Sub New(ByVal row As Integer, ByVal column As Integer, ByVal editingControl As Control)
            Me.Row = row : Me.Column = column : Me.EditingControl = editingControl
        End Sub
    End Class

    Public Class CellClickEventArgs
        Inherits EventArgs
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Column As Integer
        Public ReadOnly Property ColumnHeader As Boolean

        Friend Sub New(ByVal row As Integer, ByVal column As Integer)
            Me.Row = row : Me.Column = column : Me.ColumnHeader = row < 0
        End Sub
    End Class

    Public Enum InputMapMode
        WhenFocused
        WhenAncestorOfFocused
    End Enum

    Public Enum SpreadActions
        None
        MoveToNextRow
        MoveToNextColumnWrap
    End Enum

    Public Class Keystroke
        Friend ReadOnly KeyData As Keys

        Public Sub New(ByVal key As Keys, ByVal modifiers As Keys)
            KeyData = key Or modifiers
        End Sub
    End Class

    ' Keys that the spread turns into its own actions instead of the grid's.
    Public Class InputMap
        Friend ReadOnly Map As New Dictionary(Of Keys, SpreadActions)

        Public Sub Put(ByVal key As Keystroke, ByVal action As SpreadActions)
            Map(key.KeyData) = action
        End Sub
    End Class

    Public Class FpSpread
        Inherits Control
        Implements ISupportInitialize

        Private WithEvents Grid As New SpreadGrid With {.Owner = Me}
        Private ReadOnly focusedMap As New InputMap, editingMap As New InputMap
        Private _dataSource As Object
        Private WithEvents Combo As New ComboBox
        Private comboRow, comboCol As Integer
        Private syncing, editing, syncPosted As Boolean
        Private lastRow As Integer = -1, lastCol As Integer = -1

        Public ReadOnly Property Sheets As SheetViewCollection
        ''' <summary>
        ''' Never assigned in this stub, so it stays 0 and ActiveSheet is always the first sheet, or
        ''' Nothing when there are no sheets. In FarPoint Spread, ActiveSheetIndex can also be set
        ''' to switch sheets.
        ''' </summary>
        Public ReadOnly Property ActiveSheetIndex As Integer
        ''' <summary>
        ''' Both scroll-bar policies are only stored in this stub and never reach the grid, whose
        ''' scroll bars follow its own rules. In FarPoint Spread they decide when each scroll bar is
        ''' shown.
        ''' </summary>
        Public Property HorizontalScrollBarPolicy As ScrollBarPolicy
        Public Property VerticalScrollBarPolicy As ScrollBarPolicy
        Public Property EditModeReplace As Boolean
        ''' <summary>
        ''' Stored but never read in this stub. In FarPoint Spread it lets the text being edited run
        ''' on over the neighbouring cells.
        ''' </summary>
        Public Property AllowEditOverflow As Boolean

        Public Event LeaveCell As EventHandler(Of LeaveCellEventArgs)
        Public Event EditModeStarting As EventHandler(Of EditModeStartingEventArgs)
        Public Event EditModeOn As EventHandler
        Public Event EditModeOff As EventHandler
        Public Event ButtonClicked As EventHandler(Of EditorNotifyEventArgs)
        Public Event ComboCloseUp As EventHandler(Of EditorNotifyEventArgs)
        Public Event CellDoubleClick As EventHandler(Of CellClickEventArgs)

        Public Sub New()
            Sheets = New SheetViewCollection(Me)
            With Grid
                .Dock = DockStyle.Fill
                .VirtualMode = True
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                .AllowUserToResizeRows = False
                .EnableHeadersVisualStyles = False
                .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
                .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
                .RowTemplate.Height = 20
                .RowHeadersWidth = 40
                .RowHeadersVisible = False
                .ColumnHeadersVisible = False
            End With
            Combo.Visible = False
            Grid.Controls.Add(Combo)
            Controls.Add(Grid)
        End Sub

        Public ReadOnly Property ActiveSheet As SheetView
            Get
                Return If(Sheets.Count > ActiveSheetIndex, Sheets(ActiveSheetIndex), Nothing)
            End Get
        End Property

        ' True while a cell is being edited; set True to start editing the active cell.
        Public Property EditMode As Boolean
            Get
                Return Grid.IsCurrentCellInEditMode OrElse Combo.Visible
            End Get
            Set(ByVal value As Boolean)
                SyncSheet()
                If value Then Grid.BeginEdit(EditModeReplace) Else Grid.EndEdit()
            End Set
        End Property

        Public Function GetInputMap(ByVal mode As InputMapMode) As InputMap
            Return If(mode = InputMapMode.WhenFocused, focusedMap, editingMap)
        End Function

        ' The grid that asks the input maps first about each key.
        Private Class SpreadGrid
            Inherits DataGridView
            Friend Owner As FpSpread

            Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
                Dim action As SpreadActions
                If Not If(IsCurrentCellInEditMode, Owner.editingMap, Owner.focusedMap).Map.TryGetValue(keyData, action) Then
                    Dim done = MyBase.ProcessCmdKey(msg, keyData)
                    ' Escape cancels the edit without CellEndEdit; the spread still leaves edit mode.
                    If keyData = Keys.Escape AndAlso Owner.editing AndAlso Not IsCurrentCellInEditMode Then Owner.Grid_CellEndEdit(Me, Nothing)
                    Return done
                End If
                Dim p = CurrentCellAddress
                If action = SpreadActions.None Then
                    Owner.OnKeyDown(New KeyEventArgs(keyData))
                    Return True
                End If
                EndEdit()
                If p.Y < 0 Then Return True
                Dim r = p.Y, c = p.X
                Do
                    If action = SpreadActions.MoveToNextRow Then
                        r += 1
                    Else
                        c += 1
                        If c >= ColumnCount Then c = 0 : r += 1
                    End If
                Loop While r < RowCount AndAlso Not Columns(c).Visible
                If r < RowCount Then CurrentCell = Me(c, r)
                Return True
            End Function
        End Class

        Public Sub StartCellEditing(ByVal e As EventArgs, ByVal selectAll As Boolean)
            SyncSheet()
            Grid.BeginEdit(selectAll)
        End Sub

        Public Sub StopCellEditing()
            Grid.EndEdit()
        End Sub

        ''' <summary>
        ''' Always 0 in this stub, which has a single viewport. FarPoint Spread returns the index of
        ''' the column viewport that holds the active cell when the view is split.
        ''' </summary>
        Public Function GetActiveColumnViewportIndex() As Integer
            Return 0
        End Function

        ' Scrolls the grid so that the column is the first one shown.
        Public Sub SetViewportLeftColumn(ByVal viewport As Integer, ByVal column As Integer)
            ' The viewport argument is ignored here. FarPoint Spread uses it to choose which of
            ' its viewports scrolls.
            SyncSheet()
            Dim p = Grid.CurrentCellAddress
            If Grid.RowCount = 0 OrElse column >= Grid.ColumnCount OrElse Not Grid.Columns(column).Visible Then Return
            ' Mono's grid scrolls only by moving the current cell, so it visits the column and comes back.
            syncing = True
            Grid.CurrentCell = Grid(column, Math.Max(p.Y, 0))
            If p.X >= 0 AndAlso p.Y >= 0 Then Grid.CurrentCell = Grid(p.X, p.Y)
            syncing = False
        End Sub

        ' A DataSet (its first table) or a DataTable fills the active sheet: one column per field.
        Public Property DataSource As Object
            Get
                Return _dataSource
            End Get
            Set(ByVal value As Object)
                ' The table's values are copied once into the sheet here, so later changes to the
                ' table don't show and edits don't go back to it. FarPoint Spread binds the sheet
                ' to the source instead.
                _dataSource = value
                Dim t = If(TypeOf value Is DataSet, CType(value, DataSet).Tables(0), TryCast(value, DataTable))
                If t Is Nothing Then Return
                Dim s = ActiveSheet
                s.RowCount = 0
                s.ColumnCount = t.Columns.Count
                s.RowCount = t.Rows.Count
                For c = 0 To t.Columns.Count - 1
                    s.Columns(c).Label = t.Columns(c).ColumnName
                    For r = 0 To t.Rows.Count - 1
                        s.SetValue(r, c, If(IsDBNull(t.Rows(r)(c)), Nothing, t.Rows(r)(c)))
                    Next
                Next
            End Set
        End Property

        Public Overrides Sub Refresh()
            SyncSheet()
            MyBase.Refresh()
        End Sub

        ' A change to a sheet posts one sync for the next message loop pass, so a load of many cells
        ' shows once, after it, whether the loop is Application.Run or DoEvents.
        Friend Sub SheetChanged()
            If syncPosted OrElse syncing OrElse Not IsHandleCreated Then Return
            syncPosted = True
            BeginInvoke(New MethodInvoker(AddressOf PostedSync))
        End Sub

        Private Sub PostedSync()
            syncPosted = False
            If Not IsDisposed AndAlso ActiveSheet IsNot Nothing AndAlso (ActiveSheet.Dirty OrElse ActiveSheet.HeaderSheet.Dirty) Then SyncSheet()
        End Sub

        Protected Overrides Sub OnHandleCreated(ByVal e As EventArgs)
            MyBase.OnHandleCreated(e)
            SheetChanged()
        End Sub

        ' Brings the grid in line with the sheet: columns, rows, headers and the active cell.
        Friend Sub SyncSheet()
            Dim s = ActiveSheet
            If s Is Nothing OrElse syncing Then Return
            syncing = True
            Try
                s.Dirty = False : s.HeaderSheet.Dirty = False
                If Grid.ColumnCount <> s.ColumnCount Then Grid.ColumnCount = s.ColumnCount
                For c = 0 To Grid.ColumnCount - 1
                    Dim col = s.ColAt(c), gc = Grid.Columns(c)
                    ' A column without a label gets a letter only up to Z; after that it is headed
                    ' by its 1-based number (index 26 shows "27"). FarPoint Spread goes on with
                    ' AA, AB and so on.
                    gc.HeaderText = If(col.Label, If(c < 26, ChrW(65 + c).ToString(), (c + 1).ToString()))
                    gc.Width = Math.Max(2, CInt(col.Width))
                    gc.Visible = col.Visible
                    gc.Resizable = If(col.Resizable, DataGridViewTriState.True, DataGridViewTriState.False)
                    gc.SortMode = DataGridViewColumnSortMode.Programmatic
                    gc.HeaderCell.SortGlyphDirection = If(Not col.ShowSortIndicator OrElse col.SortIndicator = SortIndicator.None, SortOrder.None, If(col.SortIndicator = SortIndicator.Ascending, SortOrder.Ascending, SortOrder.Descending))
                Next
                Dim n = If(Grid.ColumnCount > 0, s.RowCount, 0)
                If Grid.RowCount <> n Then Grid.RowCount = n
                If s.CustomHeights Then
                    For r = 0 To Math.Min(n, s.RowList.Count) - 1
                        Grid.Rows(r).Height = Math.Max(2, CInt(s.RowList(r).Height))
                    Next
                End If
                Grid.ColumnHeadersHeight = Math.Max(4, CInt(s.HeaderSheet.RowAt(0).Height))
                ' Mono's grid fails to paint headers without any column, so a sheet without columns shows none.
                Grid.RowHeadersVisible = s.RowHeader.ColumnCount > 0 AndAlso Grid.ColumnCount > 0
                Grid.ColumnHeadersVisible = Grid.ColumnCount > 0
                If s.RowHeader.List.Count > 0 Then Grid.RowHeadersWidth = Math.Max(4, CInt(s.RowHeader.List(0).Width))
                If Not s.ColumnHeader.DefaultStyle.BackColor.IsEmpty Then Grid.ColumnHeadersDefaultCellStyle.BackColor = s.ColumnHeader.DefaultStyle.BackColor
                If Not s.RowHeader.DefaultStyle.BackColor.IsEmpty Then Grid.RowHeadersDefaultCellStyle.BackColor = s.RowHeader.DefaultStyle.BackColor
                If Not s.GrayAreaBackColor.IsEmpty Then Grid.BackgroundColor = s.GrayAreaBackColor
                Grid.SelectionMode = If(s.OperationMode = OperationMode.RowMode, DataGridViewSelectionMode.FullRowSelect, DataGridViewSelectionMode.CellSelect)
                s.HeaderSheet.Dirty = False
                MoveCurrentCell()
            Finally
                syncing = False
            End Try
            Grid.Invalidate()
        End Sub

        Private Sub MoveCurrentCell()
            Dim s = ActiveSheet
            Dim r = s.ActiveRowIndex, c = s.ActiveColumnIndex
            ' The grid can't make a hidden column current: the row's first shown cell stands for it.
            If c >= 0 AndAlso c < Grid.ColumnCount AndAlso Not Grid.Columns(c).Visible Then
                c = 0
                Do While c < Grid.ColumnCount AndAlso Not Grid.Columns(c).Visible : c += 1 : Loop
            End If
            If r >= 0 AndAlso r < Grid.RowCount AndAlso c >= 0 AndAlso c < Grid.ColumnCount AndAlso Grid.Columns(c).Visible Then
                If Grid.CurrentCellAddress <> New Point(c, r) Then Grid.CurrentCell = Grid(c, r)
                lastRow = r : lastCol = c
            End If
        End Sub

        ' Called when code moves the active cell: the grid follows without LeaveCell.
        Friend Sub ShowActiveCell()
            If syncing Then Return
            SyncSheet()
        End Sub

        Friend Sub SelectCells(ByVal row As Integer, ByVal column As Integer, ByVal rowCount As Integer, ByVal columnCount As Integer)
            SyncSheet()
            For r = row To Math.Min(row + rowCount, Grid.RowCount) - 1
                For c = column To Math.Min(column + columnCount, Grid.ColumnCount) - 1
                    Grid(c, r).Selected = True
                Next
            Next
        End Sub

        Private Function CellAt(ByVal r As Integer, ByVal c As Integer) As Cell
            Dim s = ActiveSheet
            If s Is Nothing OrElse r < 0 OrElse c < 0 OrElse r >= s.RowCount Then Return Nothing
            Return s.PeekCell(r, c)
        End Function

        Private Function TypeAt(ByVal r As Integer, ByVal c As Integer) As BaseCellType
            Dim s = ActiveSheet
            Dim cell = CellAt(r, c)
            If cell IsNot Nothing Then Return cell.EffectiveType()
            Dim rt = If(r < s.RowList.Count, s.RowList(r).CellType, Nothing)
            Return If(rt, If(c < s.ColList.Count, s.ColList(c).CellType, Nothing))
        End Function

        ' The first of cell, row and column that sets the value.
        Private Function Pick(Of T)(ByVal r As Integer, ByVal c As Integer, ByVal f As Func(Of StyleInfo, T), ByVal isSet As Func(Of T, Boolean), ByVal dflt As T) As T
            Dim s = ActiveSheet
            For Each st As StyleInfo In {CellAt(r, c), If(r < s.RowList.Count, s.RowList(r), Nothing), If(c < s.ColList.Count, s.ColList(c), Nothing)}
                If st IsNot Nothing AndAlso isSet(f(st)) Then Return f(st)
            Next
            Return dflt
        End Function

        Private Function IsLocked(ByVal r As Integer, ByVal c As Integer) As Boolean
            Return Pick(Of Boolean?)(r, c, Function(st) st.Locked, Function(v) v.HasValue, False).Value
        End Function

        Private Sub Grid_CellValueNeeded(ByVal sender As Object, ByVal e As DataGridViewCellValueEventArgs) Handles Grid.CellValueNeeded
            Dim cell = CellAt(e.RowIndex, e.ColumnIndex)
            e.Value = If(cell Is Nothing OrElse TypeOf cell.EffectiveType() Is CheckBoxCellType, "", cell.Text)
        End Sub

        Private Sub Grid_CellValuePushed(ByVal sender As Object, ByVal e As DataGridViewCellValueEventArgs) Handles Grid.CellValuePushed
            If e.RowIndex < ActiveSheet.RowCount Then ActiveSheet.Cells(e.RowIndex, e.ColumnIndex).Text = If(e.Value Is Nothing, "", e.Value.ToString())
        End Sub

        Private Sub Grid_CellFormatting(ByVal sender As Object, ByVal e As DataGridViewCellFormattingEventArgs) Handles Grid.CellFormatting
            Dim r = e.RowIndex, c = e.ColumnIndex
            If ActiveSheet Is Nothing OrElse r < 0 OrElse c < 0 Then Return
            Dim back = Pick(r, c, Function(st) st.BackColor, Function(v) Not v.IsEmpty, Color.Empty)
            Dim fore = Pick(r, c, Function(st) st.ForeColor, Function(v) Not v.IsEmpty, Color.Empty)
            Dim fnt = Pick(r, c, Function(st) st.Font, Function(v) v IsNot Nothing, CType(Nothing, Font))
            Dim h = Pick(r, c, Function(st) st.HorizontalAlignment, Function(v) v <> CellHorizontalAlignment.General, If(TypeOf TypeAt(r, c) Is NumberCellType, CellHorizontalAlignment.Right, CellHorizontalAlignment.Left))
            Dim va = Pick(r, c, Function(st) st.VerticalAlignment, Function(x) x <> CellVerticalAlignment.General, CellVerticalAlignment.Top)
            If Not back.IsEmpty Then e.CellStyle.BackColor = back
            If Not fore.IsEmpty Then e.CellStyle.ForeColor = fore
            If fnt IsNot Nothing Then e.CellStyle.Font = fnt
            e.CellStyle.Alignment = CType(CInt(2 ^ ((va - 1) * 4 + (h - 1))), DataGridViewContentAlignment)
            Dim tt = TryCast(TypeAt(r, c), TextCellType)
            e.CellStyle.WrapMode = If(tt IsNot Nothing AndAlso tt.WordWrap, DataGridViewTriState.True, DataGridViewTriState.False)
        End Sub

        ' Draws row labels, check boxes and line borders.
        Private Sub Grid_CellPainting(ByVal sender As Object, ByVal e As DataGridViewCellPaintingEventArgs) Handles Grid.CellPainting
            Dim s = ActiveSheet
            If s Is Nothing OrElse e.RowIndex < 0 OrElse e.RowIndex >= s.RowCount Then Return
            If e.ColumnIndex < 0 Then
                e.Paint(e.ClipBounds, DataGridViewPaintParts.All And Not DataGridViewPaintParts.ContentForeground)
                Dim label = If(e.RowIndex < s.RowList.Count, s.RowList(e.RowIndex).Label, Nothing)
                TextRenderer.DrawText(e.Graphics, If(label, (e.RowIndex + 1).ToString()), Grid.Font, e.CellBounds, Color.Black, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
                e.Handled = True
                Return
            End If
            Dim ck = TryCast(TypeAt(e.RowIndex, e.ColumnIndex), CheckBoxCellType)
            If ck IsNot Nothing Then
                e.PaintBackground(e.ClipBounds, Grid(e.ColumnIndex, e.RowIndex).Selected)
                Dim cell = CellAt(e.RowIndex, e.ColumnIndex)
                Dim box = New Rectangle(e.CellBounds.X + 4, e.CellBounds.Y + (e.CellBounds.Height - 13) \ 2, 13, 13)
                If ck.Caption = "" Then box.X = e.CellBounds.X + (e.CellBounds.Width - 13) \ 2
                ' ThreeState is never consulted, so a check box here shows only checked or
                ' unchecked. In FarPoint Spread, a three-state check box also draws an
                ' indeterminate state.
                ControlPaint.DrawCheckBox(e.Graphics, box, If(cell IsNot Nothing AndAlso CheckBoxCellType.IsChecked(cell.Value), ButtonState.Checked, ButtonState.Normal) Or ButtonState.Flat)
                If ck.Caption <> "" Then TextRenderer.DrawText(e.Graphics, ck.Caption, e.CellStyle.Font, New Point(box.Right + 2, box.Y - 1), e.CellStyle.ForeColor)
                e.Handled = True
            Else
                e.Paint(e.ClipBounds, DataGridViewPaintParts.All)
                e.Handled = True
            End If
            Dim lb = TryCast(Pick(e.RowIndex, e.ColumnIndex, Function(st) st.Border, Function(x) x IsNot Nothing, CType(Nothing, Object)), LineBorder)
            If lb IsNot Nothing Then
                Dim b = e.CellBounds
                Using p As New Pen(lb.Color, lb.Thickness)
                    If lb.Left Then e.Graphics.DrawLine(p, b.Left, b.Top, b.Left, b.Bottom - 1)
                    If lb.Top Then e.Graphics.DrawLine(p, b.Left, b.Top, b.Right - 1, b.Top)
                    If lb.Right Then e.Graphics.DrawLine(p, b.Right - 1, b.Top, b.Right - 1, b.Bottom - 1)
                    If lb.Bottom Then e.Graphics.DrawLine(p, b.Left, b.Bottom - 1, b.Right - 1, b.Bottom - 1)
                End Using
            End If
        End Sub

        Private Sub Grid_CurrentCellChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Grid.CurrentCellChanged
            Dim s = ActiveSheet
            Dim p = Grid.CurrentCellAddress
            If s Is Nothing OrElse p.Y < 0 OrElse p.X < 0 Then Return
            Dim oldRow = lastRow, oldCol = lastCol
            lastRow = p.Y : lastCol = p.X
            ' While syncing the grid follows the sheet, not the other way round.
            If syncing Then Return
            s.SetActive(p.Y, p.X)
            If oldRow >= 0 AndAlso (oldRow <> p.Y OrElse oldCol <> p.X) Then RaiseEvent LeaveCell(Me, New LeaveCellEventArgs(oldRow, oldCol, p.Y, p.X))
        End Sub

        Private Sub Grid_CellBeginEdit(ByVal sender As Object, ByVal e As DataGridViewCellCancelEventArgs) Handles Grid.CellBeginEdit
            Dim r = e.RowIndex, c = e.ColumnIndex
            Dim t = TypeAt(r, c)
            e.Cancel = True
            If IsLocked(r, c) OrElse TypeOf t Is CheckBoxCellType Then Return
            Dim args As New EditModeStartingEventArgs
            RaiseEvent EditModeStarting(Me, args)
            If args.Cancel Then Return
            Dim cb = TryCast(t, ComboBoxCellType)
            If cb IsNot Nothing Then
                comboRow = r : comboCol = c
                Combo.Items.Clear()
                Combo.Items.AddRange(cb.Items)
                Combo.DropDownStyle = ComboBoxStyle.DropDownList
                Combo.SelectedIndex = Array.IndexOf(cb.Items, ActiveSheet.Cells(r, c).Text)
                Combo.Bounds = Grid.GetCellDisplayRectangle(c, r, False)
                Combo.Visible = True
                Combo.Focus()
                RaiseEvent EditModeOn(Me, EventArgs.Empty)
                Combo.DroppedDown = True
                Return
            End If
            e.Cancel = False
            editing = True
            RaiseEvent EditModeOn(Me, EventArgs.Empty)
        End Sub

        Private Sub Grid_CellEndEdit(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles Grid.CellEndEdit
            editing = False
            RaiseEvent EditModeOff(Me, EventArgs.Empty)
        End Sub

        Private Sub Combo_DropDownClosed(ByVal sender As Object, ByVal e As EventArgs) Handles Combo.DropDownClosed
            If Not Combo.Visible Then Return
            ActiveSheet.Cells(comboRow, comboCol).Text = Combo.Text
            Grid.InvalidateCell(comboCol, comboRow)
            RaiseEvent ComboCloseUp(Me, New EditorNotifyEventArgs(comboRow, comboCol, Combo))
        End Sub

        Private Sub Combo_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles Combo.Leave
            If Not Combo.Visible Then Return
            Combo.Visible = False
            RaiseEvent EditModeOff(Me, EventArgs.Empty)
        End Sub

        Private Sub Combo_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Combo.KeyDown
            If e.KeyCode = Keys.Enter OrElse e.KeyCode = Keys.Escape Then Grid.Focus()
        End Sub

        Private Sub Toggle(ByVal r As Integer, ByVal c As Integer)
            If Not TypeOf TypeAt(r, c) Is CheckBoxCellType OrElse IsLocked(r, c) Then Return
            Dim cell = ActiveSheet.Cells(r, c)
            cell.Value = Not CheckBoxCellType.IsChecked(cell.Value)
            Grid.InvalidateCell(c, r)
            RaiseEvent ButtonClicked(Me, New EditorNotifyEventArgs(r, c, Nothing))
        End Sub

        Private Sub Grid_CellMouseClick(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs) Handles Grid.CellMouseClick
            If e.Button <> MouseButtons.Left OrElse e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Return
            Toggle(e.RowIndex, e.ColumnIndex)
            If TypeOf TypeAt(e.RowIndex, e.ColumnIndex) Is ComboBoxCellType Then Grid.BeginEdit(False)
        End Sub

        Private Sub Grid_CellMouseDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs) Handles Grid.CellMouseDoubleClick
            RaiseEvent CellDoubleClick(Me, New CellClickEventArgs(e.RowIndex, e.ColumnIndex))
            If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 AndAlso Not EditMode Then Grid.BeginEdit(False)
        End Sub

        Private Sub Grid_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs) Handles Grid.ColumnHeaderMouseClick
            Dim col = ActiveSheet.ColAt(e.ColumnIndex)
            If Not col.AllowAutoSort Then Return
            ActiveSheet.SortRows(e.ColumnIndex, col.SortIndicator <> SortIndicator.Ascending, True)
            SyncSheet()
        End Sub

        Private Sub Grid_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Grid.KeyDown
            OnKeyDown(e)
            If Not e.Handled AndAlso e.KeyCode = Keys.Space AndAlso Grid.CurrentCell IsNot Nothing Then Toggle(Grid.CurrentCellAddress.Y, Grid.CurrentCellAddress.X)
        End Sub

        Private Sub Grid_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Grid.KeyUp
            OnKeyUp(e)
        End Sub

        Private Sub Grid_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Grid.Click
            OnClick(e)
        End Sub

        ' Writes the active sheet as an Excel XML workbook, with the chosen header labels.
        Public Sub SaveExcel(ByVal fileName As String, ByVal headers As IncludeHeaders)
            ' This stub writes an XML spreadsheet (SpreadsheetML) whatever the file name is. It
            ' contains only the text or number of each visible column, with no styles. FarPoint
            ' Spread's SaveExcel writes a binary Excel workbook.
            Dim s = ActiveSheet
            Dim withCol = (headers And IncludeHeaders.ColumnHeadersCustomOnly) <> 0
            Dim withRow = (headers And IncludeHeaders.RowHeadersCustomOnly) <> 0
            Dim x = New Xml.XmlTextWriter(fileName, System.Text.Encoding.UTF8)
            x.WriteStartDocument()
            x.WriteProcessingInstruction("mso-application", "progid=""Excel.Sheet""")
            x.WriteStartElement("Workbook", "urn:schemas-microsoft-com:office:spreadsheet")
            x.WriteStartElement("Worksheet")
            x.WriteAttributeString("ss", "Name", "urn:schemas-microsoft-com:office:spreadsheet", If(s.SheetName, "Sheet1"))
            x.WriteStartElement("Table")
            For r = If(withCol, -1, 0) To s.RowCount - 1
                x.WriteStartElement("Row")
                For c = If(withRow, -1, 0) To s.ColumnCount - 1
                    If c >= 0 AndAlso Not s.ColAt(c).Visible Then Continue For
                    Dim v As Object
                    If r < 0 Then
                        v = If(c < 0, "", s.ColAt(c).Label)
                    ElseIf c < 0 Then
                        v = If(r < s.RowList.Count, s.RowList(r).Label, Nothing)
                    Else
                        Dim cell = s.PeekCell(r, c)
                        v = If(cell Is Nothing, Nothing, If(TypeOf cell.Value Is String OrElse TypeOf cell.Value Is Boolean OrElse Not IsNumeric(cell.Value), CObj(cell.Text), cell.Value))
                    End If
                    x.WriteStartElement("Cell")
                    x.WriteStartElement("Data")
                    x.WriteAttributeString("ss", "Type", "urn:schemas-microsoft-com:office:spreadsheet", If(v IsNot Nothing AndAlso Not TypeOf v Is String, "Number", "String"))
                    x.WriteString(If(v Is Nothing, "", Convert.ToString(v, Globalization.CultureInfo.InvariantCulture)))
                    x.WriteEndElement()
                    x.WriteEndElement()
                Next
                x.WriteEndElement()
            Next
            x.WriteEndDocument()
            x.Close()
        End Sub

        ' Prints a sheet's cells as a plain table, one page after the other.
        Public Sub PrintSheet(ByVal sheet As Integer)
            ' Of PrintInfo, only ShowColumnHeaders, ShowGrid and ShowPrintDialog are honoured
            ' here, along with row page breaks, and cells print as plain black text. FarPoint
            ' Spread's printing also applies the sheet's colours, borders and its other PrintInfo
            ' settings.
            Dim s = Sheets(sheet)
            Dim info = s.PrintInfo
            Dim doc As New Drawing.Printing.PrintDocument
            Dim row = 0
            AddHandler doc.PrintPage,
                Sub(sender As Object, e As Drawing.Printing.PrintPageEventArgs)
                    Dim y = e.MarginBounds.Top
                    If info.ShowColumnHeaders Then y += PrintRow(e.Graphics, s, -1, y, e.MarginBounds.Left)
                    While row < s.RowCount AndAlso y < e.MarginBounds.Bottom
                        y += PrintRow(e.Graphics, s, row, y, e.MarginBounds.Left)
                        row += 1
                        If row < s.RowCount AndAlso s.RowAt(row).PageBreak Then Exit While
                    End While
                    e.HasMorePages = row < s.RowCount
                End Sub
            If info.ShowPrintDialog Then
                Using d As New PrintDialog With {.Document = doc}
                    If d.ShowDialog() <> DialogResult.OK Then Return
                End Using
            End If
            doc.Print()
        End Sub

        Private Function PrintRow(ByVal g As Graphics, ByVal s As SheetView, ByVal r As Integer, ByVal y As Integer, ByVal x As Integer) As Integer
            Dim h = If(r < 0, CInt(s.HeaderSheet.RowAt(0).Height), CInt(s.RowAt(r).Height))
            For c = 0 To s.ColumnCount - 1
                Dim col = s.ColAt(c)
                If Not col.Visible Then Continue For
                Dim rc = New Rectangle(x, y, CInt(col.Width), h)
                Dim cell = If(r < 0, Nothing, s.PeekCell(r, c))
                TextRenderer.DrawText(g, If(r < 0, col.Label, If(cell Is Nothing, "", cell.Text)), If(cell IsNot Nothing AndAlso cell.Font IsNot Nothing, cell.Font, Font), rc, Color.Black, TextFormatFlags.VerticalCenter Or TextFormatFlags.WordBreak)
                If s.PrintInfo.ShowGrid Then g.DrawRectangle(Pens.Gray, rc)
                x += rc.Width
            Next
            Return h
        End Function

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            SyncSheet()
        End Sub

    End Class

End Namespace
