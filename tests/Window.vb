Imports System.Reflection

''' <summary>
''' Shows Form1 as the program does and works it as a user would: clicks, typed keys, clicked grid
''' cells, and answers for the modal windows that a click opens.
''' </summary>
Friend Class Window
    Implements IDisposable

    Public ReadOnly Book As New SelteDor.Form1()
    ''' <summary>Each modal window answered, as its title, then ": " and its message where it has one.</summary>
    Public ReadOnly Seen As New List(Of String)
    ''' <summary>The page of each answered window that shows one.</summary>
    Public ReadOnly Pages As New List(Of String)
    Private ReadOnly replies As New Queue(Of String)
    Private answering As Boolean
    Private WithEvents answerer As New Timer With {.Interval = 50}

    Public Sub New()
        Book.Show()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Clicks item and answers each modal window it opens with the next reply: the text of the button
    ''' to click, a file's path for a file dialog, or "" to close the window.
    ''' </summary>
    Public Sub Click(item As Object, ParamArray answers() As String)
        For Each answer As String In answers
            replies.Enqueue(answer)
        Next
        answerer.Start()
        If TypeOf item Is ToolStripItem Then DirectCast(item, ToolStripItem).PerformClick() Else DirectCast(item, Button).PerformClick()
        answerer.Stop()
        Assert.Empty(replies)
    End Sub

    ''' <summary>Types the value into the box and presses Enter.</summary>
    Public Sub Enter(box As TextBox, value As String, ParamArray answers() As String)
        box.Text = value
        Click(Book.Button1, answers)
    End Sub

    ''' <summary>Types each key into the box; the box takes the keys that its KeyPress handlers let through.</summary>
    Public Shared Sub Type(box As TextBox, keys As String)
        For Each key As Char In keys
            Dim e As New KeyPressEventArgs(key)
            GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(box, {e})
            If Not e.Handled Then box.SelectedText = key
        Next
    End Sub

    Public Sub ClickCell(col As Integer, row As Integer)
        Book.DataGridView1.CurrentCell = Book.DataGridView1(col, row)
        GetType(DataGridView).GetMethod("OnCellClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Book.DataGridView1, {New DataGridViewCellEventArgs(col, row)})
    End Sub

    ''' <summary>The grid's cell as the program shows it, to three decimals where it holds a number.</summary>
    Public Function Cell(col As Integer, row As Integer) As String
        Dim value As Object = Book.DataGridView1(col, row).Value
        If value Is Nothing Then Return ""
        Return If(col = 8, CStr(value), Format(Val(value), "0.000"))
    End Function

    Public Function Column(col As Integer) As String()
        Return Enumerable.Range(0, Book.DataGridView1.RowCount).Select(Function(row) Cell(col, row)).ToArray()
    End Function

    Private Sub answerer_Tick(sender As Object, e As EventArgs) Handles answerer.Tick
        Dim window As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Modal)
        If window Is Nothing OrElse answering Then Return
        Dim message As FieldInfo = window.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        Seen.Add(window.Text & If(message Is Nothing, "", ": " & CStr(message.GetValue(window))))
        Dim controls As List(Of Control) = AllControls(window)
        For Each page As Object In controls.Where(Function(c) c.GetType().Name = "WebBrowser")
            Pages.Add(page.DocumentText)
        Next
        Dim reply As String = If(replies.Count = 0, "", replies.Dequeue())
        ' The answer runs once this tick is over, since a timer does not tick again while its own
        ' Tick runs, and the answer may open a window of its own.
        answering = True
        window.BeginInvoke(New Action(Sub() Answer(window, controls, reply)))
    End Sub

    Private Sub Answer(window As Form, controls As List(Of Control), reply As String)
        answering = False
        Dim button As Button = controls.OfType(Of Button)().FirstOrDefault(Function(b) b.Text = reply)
        If button IsNot Nothing Then
            button.PerformClick()
        ElseIf reply <> "" Then
            ' A file dialog: the file name box is its second plain combo box, after the file types.
            controls.Where(Function(c) c.GetType() Is GetType(ComboBox)).Last().Text = reply
            controls.OfType(Of Button)().First(Function(b) b.Text = "Save" OrElse b.Text = "Open").PerformClick()
        Else
            window.Close()
        End If
    End Sub

    Private Shared Function AllControls(parent As Control) As List(Of Control)
        Dim found As New List(Of Control)
        For Each child As Control In parent.Controls
            found.Add(child)
            found.AddRange(AllControls(child))
        Next
        Return found
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        answerer.Dispose()
        Book.Dispose()
    End Sub
End Class
