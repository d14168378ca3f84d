' Stand-in for FarPoint Spread, written from this project's calls: a sheet holding the cells,
' rows and columns that an FpSpread shows. Rows and cells are made when first touched.
Imports System.Linq
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread.Model

Namespace FarPoint.Win.Spread

    ' The look, lock and cell type that a cell takes from itself, else its row, else its column.
    Public MustInherit Class StyleInfo
        Public Property BackColor As Color
        Public Property ForeColor As Color
        Public Property Font As Font
        Public Property Border As Object
        Public Property Locked As Boolean?
        Public Property HorizontalAlignment As CellHorizontalAlignment
        Public Property VerticalAlignment As CellVerticalAlignment
        Public Property CellType As BaseCellType
    End Class

    ' A row or a column.
    Public MustInherit Class Band
        Inherits StyleInfo
        Public Property Label As String
        Public Property Visible As Boolean = True
        Public Property Resizable As Boolean = True
    End Class

    Public Class Column
        Inherits Band
        Public Property Width As Single = 60
        Public Property AllowAutoSort As Boolean
        Public Property ShowSortIndicator As Boolean = True
        Public Property SortIndicator As SortIndicator
    End Class

    Public Class Row
        Inherits Band
        Friend Sheet As SheetView
        Friend CellMap As New Dictionary(Of Integer, Cell)
        Private _height As Single
        Public Property PageBreak As Boolean

        Friend Sub New(ByVal sheet As SheetView)
            Me.Sheet = sheet
        End Sub

        Public Property Height As Single
            Get
                Return If(_height > 0, _height, 20)
            End Get
            Set(ByVal value As Single)
                _height = value
                Sheet.CustomHeights = True
                Sheet.Touch()
            End Set
        End Property
    End Class

    Public Class Cell
        Inherits StyleInfo
        Friend Row As Row
        Friend Col As Integer
        Private _value As Object
        Private _formula As String
        Friend Shared ReadOnly General As New BaseCellType
        Public Property ColumnSpan As Integer = 1
        Public Property RowSpan As Integer = 1
        Public Property ParseFormatInfo As Object
        Public Property ParseFormatString As String

        Friend Sub New(ByVal row As Row, ByVal col As Integer)
            Me.Row = row : Me.Col = col
        End Sub

        Public Property Value As Object
            Get
                Return _value
            End Get
            Set(ByVal value As Object)
                _value = value : _formula = Nothing
                Row.Sheet.Touch()
            End Set
        End Property

        Public Property Text As String
            Get
                Return EffectiveType().Format(_value)
            End Get
            Set(ByVal value As String)
                Me.Value = EffectiveType().Parse(value)
            End Set
        End Property

        ' Only constant formulas are written here: TRUE/FALSE become booleans, numbers Doubles.
        Public Property Formula As String
            Get
                Return _formula
            End Get
            Set(ByVal value As String)
                Dim s = Trim(CStr(value)).TrimStart("="c)
                If s.ToUpper() = "TRUE" OrElse s.ToUpper() = "FALSE" Then
                    Me.Value = (s.ToUpper() = "TRUE")
                ElseIf IsNumeric(s) Then
                    Me.Value = CDbl(s)
                Else
                    ' Any other formula is not worked out: its text, without the leading "=", is
                    ' stored as the cell's value, while Spread works the result out with its
                    ' calculation engine.
                    Me.Value = If(s = "", Nothing, s)
                End If
                _formula = value
            End Set
        End Property

        Public Sub ResetBorder()
            Border = Nothing
        End Sub

        Friend Function EffectiveType() As BaseCellType
            Return If(CellType, If(Row.CellType, If(Row.Sheet.ColAt(Col).CellType, General)))
        End Function
    End Class

    Public Class Cells
        Private ReadOnly sheet As SheetView

        Friend Sub New(ByVal sheet As SheetView)
            Me.sheet = sheet
        End Sub

        Default Public ReadOnly Property Item(ByVal row As Integer, ByVal column As Integer) As Cell
            Get
                Return [Get](row, column)
            End Get
        End Property

        Public Function [Get](ByVal row As Integer, ByVal column As Integer) As Cell
            Dim r = sheet.RowAt(row)
            Dim c As Cell = Nothing
            If Not r.CellMap.TryGetValue(column, c) Then
                c = New Cell(r, column)
                r.CellMap(column) = c
            End If
            Return c
        End Function
    End Class

    Public Class Columns
        Private ReadOnly sheet As SheetView
        Private ReadOnly list As List(Of Column)
        Public ReadOnly Property [Default] As New Column

        Friend Sub New(ByVal sheet As SheetView, ByVal list As List(Of Column))
            Me.sheet = sheet : Me.list = list
        End Sub

        Default Public ReadOnly Property Item(ByVal index As Integer) As Column
            Get
                Return [Get](index)
            End Get
        End Property

        Public Function [Get](ByVal index As Integer) As Column
            sheet.Touch()
            While list.Count <= index
                list.Add(New Column)
            End While
            Return list(index)
        End Function
    End Class

    Public Class Rows
        Private ReadOnly sheet As SheetView

        Friend Sub New(ByVal sheet As SheetView)
            Me.sheet = sheet
        End Sub

        Default Public ReadOnly Property Item(ByVal index As Integer) As Row
            Get
                Return sheet.RowAt(index)
            End Get
        End Property

        Public Function [Get](ByVal index As Integer) As Row
            Return sheet.RowAt(index)
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return sheet.RowCount
            End Get
        End Property

        Public Sub Add(ByVal row As Integer, ByVal count As Integer)
            sheet.AddRows(row, count)
        End Sub

        Public Sub Remove(ByVal row As Integer, ByVal count As Integer)
            sheet.RemoveRows(row, count)
        End Sub
    End Class

    ' A header cell: its text is the label of its column (column header) or row (row header).
    Public Class HeaderCell
        Private ReadOnly band As Band

        Friend Sub New(ByVal band As Band)
            Me.band = band
        End Sub

        Public Property Text As String
            Get
                Return band.Label
            End Get
            Set(ByVal value As String)
                band.Label = value
            End Set
        End Property
    End Class

    Public Class HeaderCells
        Private ReadOnly sheet As SheetView
        Private ReadOnly columnHeader As Boolean

        Friend Sub New(ByVal sheet As SheetView, ByVal columnHeader As Boolean)
            Me.sheet = sheet : Me.columnHeader = columnHeader
        End Sub

        Default Public ReadOnly Property Item(ByVal row As Integer, ByVal column As Integer) As HeaderCell
            Get
                Return [Get](row, column)
            End Get
        End Property

        Public Function [Get](ByVal row As Integer, ByVal column As Integer) As HeaderCell
            sheet.Touch()
            Return New HeaderCell(If(columnHeader, CType(sheet.ColAt(column), Band), sheet.RowAt(row)))
        End Function
    End Class

    Public Class HeaderStyle
        Public Property BackColor As Color
        Public Property Parent As String
    End Class

    Public Class ColumnHeader
        Public ReadOnly Property Cells As HeaderCells
        Public ReadOnly Property Rows As Rows
        Public ReadOnly Property DefaultStyle As New HeaderStyle

        Friend Sub New(ByVal sheet As SheetView)
            Cells = New HeaderCells(sheet, True)
            Rows = New Rows(sheet.HeaderSheet)
        End Sub
    End Class

    Public Class RowHeader
        Friend ReadOnly List As New List(Of Column)
        Public ReadOnly Property Cells As HeaderCells
        Public ReadOnly Property Columns As Columns
        Public ReadOnly Property DefaultStyle As New HeaderStyle
        Public Property ColumnCount As Integer = 1

        Friend Sub New(ByVal sheet As SheetView)
            Cells = New HeaderCells(sheet, False)
            Columns = New Columns(sheet, List)
        End Sub
    End Class

    Public Class Margin
        Public Property Left As Integer
        Public Property Top As Integer
    End Class

    Public Class PrintInfo
        Public ReadOnly Property Margin As New Margin
        Public Property ShowBorder As Boolean = True
        Public Property ShowColumnHeaders As Boolean = True
        Public Property ShowRowHeaders As Boolean = True
        Public Property ShowGrid As Boolean = True
        Public Property ShowPrintDialog As Boolean
    End Class

    Public Class SheetView
        Implements System.ComponentModel.ISupportInitialize

        ' Kept by the designer through a resource; not used otherwise.
        Public Class SaveAutoSortColumns
        End Class

        Friend Parent As FpSpread
        Friend Dirty As Boolean
        Friend CustomHeights As Boolean
        Friend ReadOnly RowList As New List(Of Row)
        Friend ReadOnly ColList As New List(Of Column)
        Friend ReadOnly HeaderSheet As SheetView
        Private _rowCount, _columnCount, _activeRow, _activeColumn As Integer

        Public Property SheetName As String
        Public Property OperationMode As OperationMode
        Public Property GrayAreaBackColor As Color
        Public Property AutoSortColumns As SaveAutoSortColumns
        Public ReadOnly Property SheetCornerStyle As New HeaderStyle
        Public ReadOnly Property Cells As Cells
        Public ReadOnly Property Columns As Columns
        Public ReadOnly Property Rows As Rows
        Public ReadOnly Property ColumnHeader As ColumnHeader
        Public ReadOnly Property RowHeader As RowHeader
        Public ReadOnly Property PrintInfo As New PrintInfo

        Public Sub New()
            Cells = New Cells(Me)
            Rows = New Rows(Me)
            Columns = New Columns(Me, ColList)
            HeaderSheet = New SheetView(True)
            ColumnHeader = New ColumnHeader(Me)
            RowHeader = New RowHeader(Me)
        End Sub

        ' The rows of the column header.
        Private Sub New(ByVal headerOnly As Boolean)
            Rows = New Rows(Me)
            _rowCount = 1
        End Sub

        Public Sub Reset()
            RowList.Clear() : ColList.Clear() : HeaderSheet.RowList.Clear() : RowHeader.List.Clear()
            _rowCount = 0 : _columnCount = 0 : _activeRow = 0 : _activeColumn = 0
            OperationMode = OperationMode.Normal
            CustomHeights = False
            Touch()
        End Sub

        Friend Sub Touch()
            Dirty = True
            If Parent IsNot Nothing Then Parent.SheetChanged()
        End Sub

        Friend Function RowAt(ByVal index As Integer) As Row
            Touch()
            While RowList.Count <= index
                RowList.Add(New Row(Me))
            End While
            Return RowList(index)
        End Function

        Friend Function ColAt(ByVal index As Integer) As Column
            While ColList.Count <= index
                ColList.Add(New Column)
            End While
            Return ColList(index)
        End Function

        ' The cell if it was ever touched, else Nothing; used for drawing.
        Friend Function PeekCell(ByVal row As Integer, ByVal column As Integer) As Cell
            Dim c As Cell = Nothing
            If row < RowList.Count Then RowList(row).CellMap.TryGetValue(column, c)
            Return c
        End Function

        Public Property RowCount As Integer
            Get
                Return _rowCount
            End Get
            Set(ByVal value As Integer)
                _rowCount = value
                If RowList.Count > value Then RowList.RemoveRange(value, RowList.Count - value)
                Touch()
            End Set
        End Property

        Public Property ColumnCount As Integer
            Get
                Return _columnCount
            End Get
            Set(ByVal value As Integer)
                _columnCount = value
                If ColList.Count > value Then ColList.RemoveRange(value, ColList.Count - value)
                For Each r In RowList
                    For Each k In New List(Of Integer)(r.CellMap.Keys)
                        If k >= value Then r.CellMap.Remove(k)
                    Next
                Next
                Touch()
            End Set
        End Property

        Public Property RowHeaderColumnCount As Integer
            Get
                Return RowHeader.ColumnCount
            End Get
            Set(ByVal value As Integer)
                RowHeader.ColumnCount = value
                Touch()
            End Set
        End Property

        Public Sub AddRows(ByVal row As Integer, ByVal count As Integer)
            If row < RowList.Count Then
                For i = 0 To count - 1
                    RowList.Insert(row, New Row(Me))
                Next
            End If
            _rowCount += count
            Touch()
        End Sub

        Public Sub RemoveRows(ByVal row As Integer, ByVal count As Integer)
            If row < RowList.Count Then RowList.RemoveRange(row, Math.Min(count, RowList.Count - row))
            _rowCount = Math.Max(0, _rowCount - count)
            Touch()
        End Sub

        Public Sub SetValue(ByVal row As Integer, ByVal column As Integer, ByVal value As Object)
            Cells(row, column).Value = value
        End Sub

        Public Function GetValue(ByVal row As Integer, ByVal column As Integer) As Object
            Dim c = PeekCell(row, column)
            Return If(c Is Nothing, Nothing, c.Value)
        End Function

        Public Sub SetFormula(ByVal row As Integer, ByVal column As Integer, ByVal value As String)
            Cells(row, column).Formula = value
        End Sub

        Public Property ActiveRowIndex As Integer
            Get
                Return _activeRow
            End Get
            Set(ByVal value As Integer)
                SetActiveCell(value, _activeColumn)
            End Set
        End Property

        Public Property ActiveColumnIndex As Integer
            Get
                Return _activeColumn
            End Get
            Set(ByVal value As Integer)
                SetActiveCell(_activeRow, value)
            End Set
        End Property

        Public Sub SetActiveCell(ByVal row As Integer, ByVal column As Integer)
            _activeRow = row : _activeColumn = column
            If Parent IsNot Nothing AndAlso Parent.ActiveSheet Is Me Then Parent.ShowActiveCell()
        End Sub

        ' Kept in step with the grid when the user moves; no events.
        Friend Sub SetActive(ByVal row As Integer, ByVal column As Integer)
            _activeRow = row : _activeColumn = column
        End Sub

        ' Rows are not shown as a tree here, so a row has nothing to expand.
        Public Sub SetRowExpandable(ByVal row As Integer, ByVal expandable As Boolean)
        End Sub

        Public Sub AddSelection(ByVal row As Integer, ByVal column As Integer, ByVal rowCount As Integer, ByVal columnCount As Integer)
            If Parent IsNot Nothing Then Parent.SelectCells(row, column, rowCount, columnCount)
        End Sub

        ' Sorts the rows by one column: numbers by size, then text; empty cells first.
        Public Sub SortRows(ByVal column As Integer, ByVal ascending As Boolean, ByVal showIndicator As Boolean)
            If _rowCount = 0 Then Return
            RowAt(_rowCount - 1)
            Dim keyed = RowList.Take(_rowCount).Select(Function(r, i) New With {.Row = r, .Index = i}).ToList()
            keyed.Sort(Function(a, b)
                           Dim x = Compare(a.Row, b.Row, column, ascending)
                           Return If(x = 0, a.Index.CompareTo(b.Index), x)
                       End Function)
            RowList.RemoveRange(0, _rowCount)
            RowList.InsertRange(0, keyed.Select(Function(k) k.Row))
            For Each c In ColList
                c.SortIndicator = SortIndicator.None
            Next
            If showIndicator Then ColAt(column).SortIndicator = If(ascending, SortIndicator.Ascending, SortIndicator.Descending)
            Touch()
        End Sub

        ' Empty cells go last in either order.
        Private Shared Function Compare(ByVal a As Row, ByVal b As Row, ByVal column As Integer, ByVal ascending As Boolean) As Integer
            Dim ca As Cell = Nothing, cb As Cell = Nothing
            a.CellMap.TryGetValue(column, ca)
            b.CellMap.TryGetValue(column, cb)
            Dim x1 = If(ca Is Nothing, Nothing, ca.Value), x2 = If(cb Is Nothing, Nothing, cb.Value)
            If x1 Is Nothing OrElse x2 Is Nothing Then Return If(x1 Is Nothing, 1, 0) - If(x2 Is Nothing, 1, 0)
            Dim x As Integer
            If IsNumeric(x1) AndAlso IsNumeric(x2) AndAlso Not TypeOf x1 Is String AndAlso Not TypeOf x2 Is String Then
                x = CDbl(x1).CompareTo(CDbl(x2))
            Else
                x = String.Compare(ca.Text, cb.Text, StringComparison.CurrentCulture)
            End If
            Return If(ascending, x, -x)
        End Function

        ' The height the row needs to show every cell's text, wrapped to its column's width.
        Public Function GetPreferredRowHeight(ByVal row As Integer) As Single
            Dim h = 0
            Dim r = RowAt(row)
            For Each kv In r.CellMap
                Dim f = If(kv.Value.Font, If(Parent IsNot Nothing, Parent.Font, Control.DefaultFont))
                Dim sz = TextRenderer.MeasureText(kv.Value.Text, f, New Size(CInt(ColAt(kv.Key).Width), 0), TextFormatFlags.WordBreak)
                h = Math.Max(h, sz.Height + 4)
            Next
            Return Math.Max(h, 20)
        End Function

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
            Touch()
        End Sub
    End Class

    Public Class SheetViewCollection
        Private ReadOnly owner As FpSpread
        Private ReadOnly list As New List(Of SheetView)

        Friend Sub New(ByVal owner As FpSpread)
            Me.owner = owner
        End Sub

        Default Public ReadOnly Property Item(ByVal index As Integer) As SheetView
            Get
                Return list(index)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return list.Count
            End Get
        End Property

        Public Sub AddRange(ByVal sheets() As SheetView)
            For Each s In sheets
                s.Parent = owner : s.HeaderSheet.Parent = owner
                list.Add(s)
            Next
            owner.ShowActiveCell()
        End Sub
    End Class

End Namespace
