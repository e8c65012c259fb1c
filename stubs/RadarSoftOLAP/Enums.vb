' Stand-in for the enumerations of RadarSoft's OLAP components (RadarSoft.Common and RadarSoft.WinForms),
' with only the types and members the statistics tool's frmMain uses. It is a stand-in, written from the
' tool's calls; the values are this stand-in's own.

Namespace RadarSoft.Common

    ''' <summary>
    ''' The aggregate a measure shows in a cell, over the records that fall in it.
    ''' </summary>
    Public Enum TFunction
        Sum
        Count
        Avg
        Min
        Max
        Median
        DistinctCount
    End Enum

    ''' <summary>
    ''' The date part a BI hierarchy takes from its DateTime column.
    ''' </summary>
    Public Enum TBIMembersType
        Year
        Quarter
        MonthOfYear
        MonthNumber
        WeekOfYear
        DayOfYear
        DayOfMonth
        DayOfWeek
        Hour
    End Enum

    ''' <summary>
    ''' Grid areas (rows, columns) and chart areas (categories are its rows, series its columns).
    ''' </summary>
    Public Enum TLayoutArea
        RowArea
        ColumnArea
        CategoriesArea
        SeriesArea
    End Enum

    ''' <summary>
    ''' None: on no axis; Visible: on the rows or the columns. Hidden is never set by this stand-in.
    ''' </summary>
    Public Enum THierarchyState
        None
        Hidden
        Visible
    End Enum

    ''' <summary>
    ''' Whether the visible measures are laid out across the columns or down the rows.
    ''' </summary>
    Public Enum TMeasurePosition
        Columns
        Rows
    End Enum

    Public Enum TSkinType
        Standard
        Classic
    End Enum

End Namespace

Namespace RadarSoft.WinForms

    Public Enum TPageOrientation
        Portrait
        Landscape
    End Enum

    Public Enum TPageBreakMode
        None
        ByPage
    End Enum

    Public Enum TMeasureUnits
        Millimeters
        Inches
    End Enum

End Namespace
