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

    Public Iterator Function Descendants(c As Control) As IEnumerable(Of Control)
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

    ''' <summary>The item of the grid's toolbar with that text.</summary>
    Public Function ToolbarItem(grid As GridControl, text As String) As ToolStripItem
        Return Descendants(grid).OfType(Of ToolStrip)().Single().Items.Cast(Of ToolStripItem)().First(Function(i) i.Text = text)
    End Function

    Public Function Labels(grid As Control) As String()
        Return Descendants(grid).OfType(Of Label)().Select(Function(l) l.Text).ToArray()
    End Function

    ''' <summary>The test's own EditCities.txt, where EditModeForm looks for it.</summary>
    Public ReadOnly EditFile As String = IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "misc", "EditCities.txt"))

    Public Const EditHeader As String = "ID|Latitude|Longitude|City|Province/State|Country|National Flag|In North America?|Last Updated Date"

    ''' <summary>Writes the test's data file, then opens the Edit Mode window with the main window's button.</summary>
    Public Function OpenEditMode(main As Form, ParamArray rows As String()) As Demo.EditModeForm
        IO.File.WriteAllLines(EditFile, {EditHeader}.Concat(rows))
        Member(Of Button)(main, "btnEditGrid").PerformClick()
        Application.DoEvents()
        Return Application.OpenForms.OfType(Of Demo.EditModeForm)().Last()
    End Function

    Public Function EditLines() As String()
        Return IO.File.ReadAllLines(EditFile).Skip(1).ToArray()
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

''' <summary>The user's mouse and keys on a control, sent through the control's own handlers.</summary>
Public Module Mouse
    Private Sub Raise(target As Control, name As String, args As EventArgs)
        target.GetType().GetMethod(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic, Nothing, {args.GetType()}, Nothing).Invoke(target, {args})
    End Sub

    ''' <summary>Presses and releases a mouse button at a point of the control, as the window system tells it.</summary>
    Public Sub ClickAt(target As Control, p As Drawing.Point, Optional button As MouseButtons = MouseButtons.Left)
        target.Focus()
        Dim down = If(button = MouseButtons.Right, &H204, &H201)
        Dim position = New IntPtr((p.Y << 16) Or (p.X And &HFFFF))
        For Each msg In {down, down + 1}
            Dim m = Message.Create(target.Handle, msg, New IntPtr(If(msg = down, If(button = MouseButtons.Right, 2, 1), 0)), position)
            target.GetType().GetMethod("WndProc", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(target, {m})
        Next
        Application.DoEvents()
    End Sub

    ''' <summary>Clicks a cell; row -1 is the column's header.</summary>
    Public Sub ClickCell(v As DataGridView, row As Integer, column As Integer, Optional button As MouseButtons = MouseButtons.Left)
        Dim r = v.GetCellDisplayRectangle(column, row, False)
        ClickAt(v, New Drawing.Point(r.X + r.Width \ 2, r.Y + r.Height \ 2), button)
    End Sub

    ''' <summary>Types a value into a cell as the user does: a click on it, then the value in its editor.</summary>
    Public Sub TypeInto(v As DataGridView, row As Integer, title As String, text As String)
        ClickCell(v, row, ColumnOf(v, title))
        v.BeginEdit(True)
        If TypeOf v.EditingControl Is ComboBox Then
            DirectCast(v.EditingControl, ComboBox).SelectedItem = text
        Else
            v.EditingControl.Text = text
        End If
        Application.DoEvents()
    End Sub

    ''' <summary>Chooses an item of a shown popup menu, as the menu does for a click on it.</summary>
    Public Sub ChooseItem(menu As ContextMenuStrip, text As String)
        Raise(menu, "OnItemClicked", New ToolStripItemClickedEventArgs(menu.Items.Cast(Of ToolStripItem)().First(Function(i) i.Text = text)))
    End Sub

    ''' <summary>Runs an action that shows a message box, closes the box, and gives back its text.</summary>
    Public Function MessageOf(action As Action) As String
        Dim text As String = Nothing
        Using t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   Dim box = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm")
                                   If box Is Nothing Then Return
                                   t.Stop()
                                   text = CStr(box.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(box))
                                   box.Close()
                               End Sub
            t.Start()
            action()
        End Using
        Return text
    End Function
End Module

Public Module Keyboard
    ''' <summary>Presses and releases a key on the focused control, as the window system tells it.</summary>
    Public Sub PressKey(target As Control, key As Keys)
        For Each msg In {&H100, &H101}
            Dim m = Message.Create(target.Handle, msg, New IntPtr(key), IntPtr.Zero)
            target.GetType().GetMethod("WndProc", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(target, {m})
        Next
        Application.DoEvents()
    End Sub
End Module
