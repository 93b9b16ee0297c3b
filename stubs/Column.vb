' Stand-in for the third-party grid control, which can't be had: a column and a section as the
' designers describe them. The grid reads them when it lays out its sub-grids (ConfigureAllGrids).
Imports System.Drawing

Namespace NET.MegaGrid

    Public Class Column
        Public Property Alignment As enumHorAlignment
        Public Property AllowSorting As Boolean
        Public Property BackColor As Color
        Public Property CellEditType As enumCellEditType
        Public Property ColumnTitle_1 As String = ""
        Public Property ColumnTitle_2 As String = ""
        Public Property ColumnTitle_3 As String = ""
        Public Property ColumnTitle_4 As String = ""
        Public Property ForeColor As Color
        Public Property GroupTitle As String = ""
        Public Property UseDefaultBackColor As Boolean = True
        Public Property UseDefaultForeColor As Boolean = True
        Public Property Width As Integer = 100
    End Class

    Public Class Section
        Public Property BackColor As Color
        Public Property ForeColor As Color
        Public Property RowsCount As Long
        Public Property SectionImage As Image
        Public Property SectionTitle As String = ""
        Public Property UseDefaultBackColor As Boolean = True
        Public Property UseDefaultForeColor As Boolean = True
    End Class

End Namespace
