Imports System.Reflection
Imports NET.MegaGrid

''' <summary>
''' Test helpers: open the forms as the program opens them, reach their controls, and act on the
''' grid's sub-grids as a user's mouse and keys do.
''' </summary>
Public Module UI
    Public Function Member(Of T)(owner As Object, name As String) As T
        Dim flags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public
        Dim p = owner.GetType().GetProperty(name, flags)
        Return DirectCast(If(p IsNot Nothing, p.GetValue(owner), owner.GetType().GetField(name, flags).GetValue(owner)), T)
    End Function

    Public Function OpenMain() As Demo.MainForm
        Dim form As New Demo.MainForm()
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    Private Iterator Function Descendants(c As Control) As IEnumerable(Of Control)
        For Each child As Control In c.Controls
            Yield child
            For Each d In Descendants(child)
                Yield d
            Next
        Next
    End Function

    ''' <summary>The sub-grids' views, top to bottom.</summary>
    Public Function Views(grid As Control) As List(Of DataGridView)
        Return Descendants(grid).OfType(Of DataGridView)().ToList()
    End Function

    Public Function Labels(grid As Control) As String()
        Return Descendants(grid).OfType(Of Label)().Select(Function(l) l.Text).ToArray()
    End Function

    Public Function ColumnOf(v As DataGridView, title As String) As Integer
        Return v.Columns.Cast(Of DataGridViewColumn)().First(Function(c) c.HeaderText.Split(ChrW(10)).Contains(title)).Index
    End Function

    ''' <summary>The text of each row in the column with that title.</summary>
    Public Function Texts(v As DataGridView, title As String) As String()
        Dim j = ColumnOf(v, title)
        Return v.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).Select(Function(r) Convert.ToString(r.Cells(j).Value)).ToArray()
    End Function
End Module
