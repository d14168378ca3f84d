' Stand-in for FarPoint Spread, written from this project's calls: the enums the forms set.
Namespace FarPoint.Win.Spread

    Public Enum CellHorizontalAlignment
        General = 0
        Left
        Center
        Right
    End Enum

    Public Enum CellVerticalAlignment
        General = 0
        Top
        Center
        Bottom
    End Enum

    Public Enum ScrollBarPolicy
        AsNeeded = 0
    End Enum

    ' RowMode selects whole rows.
    Public Enum OperationMode
        Normal = 0
        RowMode
    End Enum

End Namespace

Namespace FarPoint.Win.Spread.Model

    Public Enum SortIndicator
        None = 0
        Ascending
        Descending
    End Enum

    ' Which headers SaveExcel writes.
    <Flags()> Public Enum IncludeHeaders
        ColumnHeadersCustomOnly = 1
        RowHeadersCustomOnly = 2
        BothCustomOnly = 3
    End Enum

End Namespace
