Namespace Demo
    ''' <summary>
    ''' One line of Cities.txt split on "|", as MainForm reads it.
    ''' </summary>
    Public Class Row
        Public CellsArr As String()
    End Class
End Namespace
