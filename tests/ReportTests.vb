''' <summary>
''' Drives the level book's form through Window to check its HTML report: printing writes it to
''' print.html in the temp folder, preview and page setup show it, and help prints its own text
''' there. The tests share that one file, so each either deletes it first or compares it with what
''' its own clicks showed. Window's Seen and Pages record the modal windows each click opened, in
''' order, and the assertions index into them.
''' </summary>
Public Class ReportTests

    Private Shared ReadOnly Printed As String = IO.Path.Combine(IO.Path.GetTempPath(), "print.html")

    <Fact>
    Public Sub PrintWritesTheReportOfTheBook()
        ' Deleting first makes the later read fail unless this test's print wrote the file.
        IO.File.Delete(Printed)
        Using w As New Window()
            w.Click(w.Book.ToolStripButton5, "Yes")
            LevelBookTests.EnterExample(w, "99.810")
            w.Book.TextBox1.Text = "Levels <A> & B"
            w.Book.TextBox2.Text = "A. Surveyor"
            w.Click(w.Book.ToolStripButton4, "")
            ' The window that printing opens is titled with the file's path, and the "" reply
            ' closes it.
            Assert.Equal(Printed, w.Seen.Last())
        End Using
        Dim page As String = IO.File.ReadAllText(Printed)
        Assert.Contains("<B>Levels &lt;A&gt; &amp; B</B>", page)
        Assert.Contains(">A. Surveyor<", page)
        For Each reading As String In LevelBookTests.Readings.SelectMany(Function(col) col).Concat({"0.004", "0.007", "0.010", "100.304", "100.707", "99.810", "BM1", "BM2"})
            Assert.Contains(">" & reading & "<", page)
        Next
        Assert.Contains("<font size=3> </font>", page)
        ' Rows 1 and 3 are shaded in all nine of their cells.
        Assert.Equal(18, page.Split({"#98AFC7"}, StringSplitOptions.None).Length - 1)
    End Sub

    <Fact>
    Public Sub PreviewAndPageSetupShowTheBookAsItStandsAndNeedRows()
        IO.File.Delete(Printed)
        Using w As New Window()
            w.Click(w.Book.ToolStripButton5, "Yes")
            w.Click(w.Book.PrintToolStripMenuItem, "OK")
            w.Click(w.Book.ToolStripButton6, "OK")
            ' Skip(1) passes the "Yes" confirmation; with no rows, both commands stop with this
            ' error and write nothing.
            Assert.Equal({"Error: No data - cannot continue", "Error: No data - cannot continue"}, w.Seen.Skip(1))
            Assert.False(IO.File.Exists(Printed))

            LevelBookTests.EnterExample(w, "99.810")
            w.Click(w.Book.PrintPreviewToolStripMenuItem, "")
            w.Book.TextBox6.Text = "checked"
            w.Click(w.Book.PageSetupToolStripMenuItem, "")
            Assert.Equal({"Print Preview", "Page Setup"}, w.Seen.Skip(3))
            Assert.Contains(">99.810<", w.Pages(0))
            ' Each page is captured when its window opens, so the preview lacks the text typed
            ' after it.
            Assert.DoesNotContain(">checked<", w.Pages(0))
            Assert.Contains(">checked<", w.Pages(1))
            Assert.Equal(w.Book.WebBrowser1.DocumentText, w.Pages(1))

            ' The shortcut menu's Page Setup gets page settings to show: the dialog opens, or, with no
            ' printer on the machine, Mono says so.
            w.Click(w.Book.PageSetupToolStripMenuItem1, "")
            Assert.Contains(w.Seen.Last(), {"Page Setup", "Error: No printers are installed."})
        End Using
    End Sub

    <Fact>
    Public Sub HelpShowsItsTextAndPrintsIt()
        Using w As New Window()
            ' "Print..." prints the help page, and the two "" replies close the windows that
            ' follow.
            w.Click(w.Book.ToolStripButton11, "Print...", "", "")
            Assert.Equal(Printed, w.Seen(1))
            Assert.Contains("Getting Started", w.Pages(0))
            Assert.Equal(w.Pages(0), IO.File.ReadAllText(Printed))
        End Using
    End Sub
End Class
