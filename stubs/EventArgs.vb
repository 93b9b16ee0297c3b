' Stand-in for the third-party grid control, which can't be had: what the grid's events carry, in
' the two namespaces that the demo names.
Imports System.Collections

Namespace NET.MegaGrid

    Public Class CheckBoxEventArgs
        Inherits EventArgs
        Public Property SectionIndex As Integer
        Public Property CurrRowIndex As Integer
        Public Property NewValue As Boolean
    End Class

    Public Class ClickLinkEventArgs
        Inherits EventArgs
        Public Property LinkStr As String
        Public Property SectionIndex As Integer
        Public Property CurrRowIndex As Integer
        Public Property CurrColumnIndex As Integer
    End Class

    Public Class CompareRowsEventArgs
        Inherits EventArgs
        Public Property LeftString As String
        Public Property RightString As String
        Public Property Result As Integer
        Public Property Done As Boolean
    End Class

    Public Class MoveColumnEventArgs
        Inherits EventArgs
        Public Property SrcStartColumnIndex As Integer
        Public Property SrcEndColumnIndex As Integer
        Public Property DstColumnIndex As Integer
    End Class

    Public Class NodeEventArgs
        Inherits EventArgs
        Public Property SectionIndex As Integer
        Public Property NewValue As Boolean
    End Class

    Public Class ResizeColumnEventArgs
        Inherits EventArgs
        Public Property LeftColumnIndex As Integer
        Public Property RightColumnIndex As Integer
    End Class

    Public Class SelectCellEventArgs
        Inherits EventArgs
        Public Property SectionIndex As Integer
        Public Property CurrRowIndex As Integer
        Public Property CurrColumnIndex As Integer
    End Class

End Namespace

Namespace NET.MegaGrid.EArgs

    Public Class ChangeGridEventArgs
        Inherits EventArgs
        Public Property CurrGridIndex As Integer
    End Class

    Public Class ChangeSearchMatchEventArgs
        Inherits EventArgs
        Public Property CurrMatchIndex As Integer
    End Class

    Public Class ClickIconEventArgs
        Inherits EventArgs
        Public Property IconFlag As Integer
    End Class

    Public Class ExpandGridEventArgs
        Inherits EventArgs
        Public Property GridTitle As String
        Public Property GridIndex As Integer
    End Class

    Public Class SearchSummaryEventArgs
        Inherits EventArgs
        Public Property TotalMatches As Integer
    End Class

    Public Class ShowPopupEventArgs
        Inherits EventArgs
        Public Property GridIndex As Integer
        Public Property SectionIndex As Integer
        Public Property RowIndex As Integer
    End Class

    Public Class PopupMenuItemClickedEventArgs
        Inherits EventArgs
        Public Property Text As String
        Public Property Tag As Object
        Public Property GridIndex As Integer
        Public Property SectionIndex As Integer
        Public Property RowIndex As Integer
    End Class

    ''' <summary>
    ''' The rows that the user added (Flag 1), changed (Flag 2) or deleted (Flag -1). The handler
    ''' sets Done, and on each row Success, or Message when the change is refused.
    ''' </summary>
    Public Class EditChangeRowsEventArgs
        Inherits EventArgs
        Public Property RowsList As New ArrayList()
        Public Property Done As Boolean
    End Class

    Public Class EventEditGridRow
        Public Property Flag As Integer
        Public Property Tag As Object
        Public Property GridIndex As Integer
        Public Property SectionIndex As Integer
        Public Property RowIndex As Integer
        Public Property MainRowIndex As Integer
        Public Property CellsList As New ArrayList()
        Public Property Success As Boolean
        Public Property Message As String = ""
        Public Property OnBorder As Boolean
        Public Property UseNextCopyGrid As Boolean
    End Class

    Public Class EventEditGridCell
        Public Property ColumnName As String
        Public Property OrigColumnIndex As Integer
        Public Property NewValue As String
    End Class

End Namespace
