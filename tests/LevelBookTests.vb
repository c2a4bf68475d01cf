<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Each test starts a new Window. Most then click ToolStripButton5 with "Yes" to begin from an
''' empty book. The tests check grid columns, status text, and the dialog titles or messages
''' recorded in Seen. In Seen.Skip(1), the skipped entry is the message from that first click.
''' </summary>
Public Class LevelBookTests

    ' The example book: start 100.000, back sight 1.500, intermediate 1.200, fore sight 0.800 on the
    ' change point, back sight 1.100, then the closing fore sight 2.000; columns 0 to 8 of the grid.
    Friend Shared ReadOnly Readings As String()() = {
        New String() {"1.500", "", "1.100", ""},
        New String() {"", "1.200", "", ""},
        New String() {"", "", "0.800", "2.000"},
        New String() {"", "0.300", "0.700", ""},
        New String() {"", "", "", "0.900"},
        New String() {"100.000", "100.300", "100.700", "99.800"}}

    ''' <summary>
    ''' The start level goes into RL before any sight, because a new book enables only RL. The
    ''' closing level is typed into RL before the last fore sight, which ties that sight to it. REMS
    ''' is filled before the first and last entries, so BM1 and BM2 land in column 8 of those rows.
    ''' </summary>
    Friend Shared Sub EnterExample(w As Window, closing As String)
        w.Book.REMS.Text = "BM1"
        w.Enter(w.Book.RL, "100.000")
        w.Enter(w.Book.BS, "1.500")
        w.Enter(w.Book.Inter, "1.200")
        w.Enter(w.Book.FS, "0.800")
        w.Enter(w.Book.BS, "1.100")
        w.Book.RL.Text = closing
        w.Book.REMS.Text = "BM2"
        w.Enter(w.Book.FS, "2.000")
    End Sub

    ''' <summary>
    ''' Only columns 0 to 5 are compared. Adj and Adj RL depend on the closing level each test
    ''' passes.
    ''' </summary>
    Private Shared Sub AssertReadings(w As Window)
        For col As Integer = 0 To 5
            Assert.Equal(Readings(col), w.Column(col))
        Next
    End Sub

    <Fact>
    Public Sub NewBookAsksWhileUnsavedAndClearsTheBookOnYes()
        Using w As New Window()
            w.Click(w.Book.ToolStripButton5, "Yes")
            EnterExample(w, "99.810")
            w.Book.TextBox1.Text = "Site"
            w.Click(w.Book.ToolStripButton5, "No")
            ' Answering "No" keeps all four rows and the survey details as they were.
            Assert.Equal(4, w.Book.DataGridView1.RowCount)
            Assert.Equal("Site", w.Book.TextBox1.Text)

            w.Click(w.Book.NewToolStripMenuItem, "Yes")
            Assert.Equal("New LevelBook: All unsaved data will be lost - Do you wish to continue?", w.Seen.Last())
            Assert.Equal(0, w.Book.DataGridView1.RowCount)
            Assert.Equal("", w.Book.TextBox1.Text)
            ' After a clear, only RL is enabled, so a book must begin with a reduced level before
            ' any sight.
            Assert.True(w.Book.RL.Enabled)
            Assert.False(w.Book.BS.Enabled OrElse w.Book.Inter.Enabled OrElse w.Book.FS.Enabled)
            Assert.EndsWith("[Unsaved]", w.Book.Text)
        End Using
    End Sub

    <Fact>
    Public Sub EntryReducesRiseAndFallAndSpreadsTheMisclosure()
        Using w As New Window()
            w.Click(w.Book.ToolStripButton5, "Yes")
            EnterExample(w, "99.810")
            AssertReadings(w)
            ' The given close of 99.810 is 0.010 above the reduced 99.800. The adjustment grows
            ' row by row to 0.010, and Adj RL is RL plus Adj: 100.300 + 0.004 = 100.304, 100.700 +
            ' 0.007 = 100.707, 99.800 + 0.010 = 99.810.
            Assert.Equal({"", "0.004", "0.007", "0.010"}, w.Column(6))
            Assert.Equal({"100.000", "100.304", "100.707", "99.810"}, w.Column(7))
            Assert.Equal({"BM1", "", "", "BM2"}, w.Column(8))
            Assert.Equal("Enter Back Sight", w.Book.ToolStripStatusLabel1.Text)
            Assert.True(w.Book.BS.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub AClosingLevelThatMatchesGivesZeroAdjustments()
        Using w As New Window()
            w.Click(w.Book.ToolStripButton5, "Yes")
            EnterExample(w, "99.800")
            ' A closing level equal to the reduced 99.800 leaves no misclosure, so every Adj is
            ' 0.000 and Adj RL copies RL.
            Assert.Equal({"", "0.000", "0.000", "0.000"}, w.Column(6))
            Assert.Equal({"100.000", "100.300", "100.700", "99.800"}, w.Column(7))
        End Using
    End Sub

    <Fact>
    Public Sub AnEmptySightOnTheLastRowDeletesItsEntryOnYes()
        Using w As New Window()
            w.Click(w.Book.ToolStripButton5, "Yes")
            w.Enter(w.Book.RL, "100.000")
            w.Enter(w.Book.BS, "1.500")
            ' ClickCell takes column then row. Picking a cell loads its value back into the
            ' matching entry box.
            w.ClickCell(0, 0)
            Assert.Equal("1.500", w.Book.BS.Text)
            ' Emptying the box asks before deleting. "No" keeps the reading.
            w.Enter(w.Book.BS, "", "No")
            Assert.Equal("1.500", w.Cell(0, 0))
            w.Enter(w.Book.BS, "", "Yes")
            ' Both attempts raised the same delete question, whichever answer was given.
            Assert.Equal({"Delete: Do you wish to DELETE the entry?", "Delete: Do you wish to DELETE the entry?"}, w.Seen.Skip(1))
            Assert.Equal("", w.Cell(0, 0))

            w.Enter(w.Book.BS, "1.500")
            w.Enter(w.Book.Inter, "1.200")
            w.ClickCell(1, 1)
            w.Enter(w.Book.Inter, "", "No")
            ' The intermediate sight was alone on the last row, so deleting it removes the whole
            ' row and returns the status to the prompt for the next sight.
            Assert.Equal(2, w.Book.DataGridView1.RowCount)
            w.Enter(w.Book.Inter, "", "Yes")
            Assert.Equal(1, w.Book.DataGridView1.RowCount)
            Assert.Equal("Enter an Intermediate Sight or Fore Sight", w.Book.ToolStripStatusLabel1.Text)
        End Using

        ' An opened book ending in an intermediate sight that is then given a back sight: emptying
        ' that sight neither deletes the row nor writes a fore sight into it.
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".lev")
        ' The lines are written with apostrophes and turned into double quotes, giving the quoted
        ' layout that saving produces: header, six detail lines, row count, then nine fields per
        ' row.
        IO.File.WriteAllLines(file, {"'BELSAVEX LEVELBOOK DATA'", "''", "''", "''", "''", "''", "''", "2",
            "'1.500','','','','','100.000','','',''", "'','1.200','','0.300','','100.300','','',''"}.Select(Function(line) line.Replace("'", """")))
        Using w As New Window()
            w.Click(w.Book.ToolStripButton3, "Yes", file)
            w.ClickCell(0, 1)
            w.Enter(w.Book.BS, "1.000")
            w.ClickCell(1, 1)
            ' No answer is passed here because no delete question is expected; the row stays and
            ' column 2 gets no fore sight.
            w.Enter(w.Book.Inter, "")
            Assert.Equal(2, w.Book.DataGridView1.RowCount)
            Assert.Equal({"", ""}, w.Column(2))
            Assert.Equal({"100.000", "100.300"}, w.Column(5))
        End Using
        IO.File.Delete(file)
    End Sub

    <Fact>
    Public Sub EditingAnEarlierReadingRecalculatesTheLevelsAfterIt()
        Using w As New Window()
            w.Click(w.Book.ToolStripButton5, "Yes")
            EnterExample(w, "99.810")
            w.ClickCell(0, 0)
            Assert.Equal("Edit Back Sight", w.Book.ToolStripStatusLabel1.Text)
            w.Enter(w.Book.BS, "1.600")
            ' Raising the first back sight by 0.100 lifts every later level by 0.100, so the
            ' reduced close becomes 99.900. Against the given 99.810 that is -0.090, spread as
            ' -0.030 per row, which brings Adj RL back to 99.810.
            Assert.Equal({"", "0.400", "0.800", ""}, w.Column(3))
            Assert.Equal({"100.000", "100.400", "100.800", "99.900"}, w.Column(5))
            Assert.Equal({"", "-0.030", "-0.060", "-0.090"}, w.Column(6))
            Assert.Equal({"100.000", "100.370", "100.740", "99.810"}, w.Column(7))

            ' Rise, Fall and Adj are worked out, not read, so they cannot be picked for editing.
            For Each col As Integer In {3, 4, 6}
                ' Each computed column is tried on the last row. Every entry box, RL included, is
                ' disabled afterwards.
                w.ClickCell(col, 3)
                Assert.Equal("Invalid Selection", w.Book.ToolStripStatusLabel1.Text)
                Assert.Equal(Color.Silver, w.Book.Panel1.BackColor)
                Assert.False(w.Book.BS.Enabled OrElse w.Book.Inter.Enabled OrElse w.Book.FS.Enabled OrElse w.Book.RL.Enabled)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub EntryBoxesTakeOnlySignedNumbersToThreeDecimalsAndTextBoxesNoQuotes()
        Using w As New Window()
            For Each box As TextBox In {w.Book.RL, w.Book.BS, w.Book.Inter, w.Book.FS}
                box.Text = ""
                ' The filter drops the letter, the second minus and the second point, and stops
                ' after three decimals, so "-1a-2.3.4567" becomes "-12.345".
                Window.Type(box, "-1a-2.3.4567")
                Assert.Equal("-12.345", box.Text)
                box.Text = ""
                ' A leading point gets a zero in front of it.
                Window.Type(box, ".5")
                Assert.Equal("0.5", box.Text)
                box.Text = ""
                ' Whole digits stop at eight, so the ninth is refused.
                Window.Type(box, "123456789")
                Assert.Equal("12345678", box.Text)
            Next
            For Each box As TextBox In {w.Book.TextBox1, w.Book.TextBox2, w.Book.TextBox3, w.Book.TextBox4, w.Book.TextBox5, w.Book.TextBox6, w.Book.REMS}
                ' Double quotes are refused as typed, because saving writes text fields inside
                ' quotes.
                Window.Type(box, "a""b")
                Assert.Equal("ab", box.Text)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub SurveyDetailsShowAndHide()
        Using w As New Window()
            Assert.False(w.Book.Panel2.Visible)
            w.Click(w.Book.ToolStripButton2)
            Assert.True(w.Book.Panel2.Visible)
            ' Showing the details panel moves Panel3 down from 50 to 155; hiding it moves Panel3
            ' back.
            Assert.Equal(155, w.Book.Panel3.Top)
            Assert.Equal("Hide Survey Details", w.Book.ToolStripButton2.Text)
            w.Click(w.Book.ShowHideToolStripMenuItem)
            Assert.False(w.Book.Panel2.Visible)
            Assert.Equal(50, w.Book.Panel3.Top)
            Assert.Equal("Show Survey Details", w.Book.ToolStripButton2.Text)
        End Using
    End Sub

    <Fact>
    Public Sub SaveAsAndOpenRoundTripTheBookAndSaveWritesToTheSameName()
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".lev")
        Using w As New Window()
            w.Click(w.Book.ToolStripButton5, "Yes")
            EnterExample(w, "99.810")
            ' All nine columns are captured before saving, so the reopened book can be compared
            ' column by column.
            Dim saved As String()() = Enumerable.Range(0, 9).Select(Function(col) w.Column(col)).ToArray()
            w.Book.TextBox1.Text = "Site levels"
            w.Book.TextBox2.Text = "A. Surveyor"
            w.Click(w.Book.SaveAsToolStripMenuItem, file)
            Assert.EndsWith("[" & file & "]", w.Book.Text)
            w.Book.TextBox6.Text = "second save"
            ' With a name already set, ToolStripButton1 writes straight to that file and opens no
            ' dialog. That is why Seen later holds only Save As and Open.
            w.Click(w.Book.ToolStripButton1)
            ' WriteLine puts the detail text inside double quotes in the file.
            Assert.Contains("""second save""", IO.File.ReadAllText(file))

            ' No answer is given because the book was just saved, so clearing it asks nothing.
            w.Click(w.Book.ToolStripButton5)
            Assert.Equal(0, w.Book.DataGridView1.RowCount)
            w.Click(w.Book.ToolStripButton3, file)
            Assert.Equal({"Save As", "Open"}, w.Seen.Skip(1))
            Assert.Equal({"Site levels", "A. Surveyor", "second save"}, {w.Book.TextBox1.Text, w.Book.TextBox2.Text, w.Book.TextBox6.Text})
            For col As Integer = 0 To 8
                Assert.Equal(saved(col), w.Column(col))
            Next
            Assert.EndsWith("[" & file & "]", w.Book.Text)
        End Using
        IO.File.Delete(file)
    End Sub

    <Fact>
    Public Sub AFileWithoutTheHeaderIsRefusedAndAnEmptyBookIsNotSaved()
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".lev")
        ' The first line is not the expected header, so the file is refused even though the rest
        ' follows the layout.
        IO.File.WriteAllLines(file, {"""OTHER DATA""", """other""", """""", """""", """""", """""", """""", "1"})
        Using w As New Window()
            w.Click(w.Book.ToolStripButton5, "Yes")
            ' A book with no rows is refused before any Save As dialog appears, so Seen holds the
            ' error and no "Save As".
            w.Click(w.Book.SaveAsToolStripMenuItem, "OK")
            ' The refused file leaves the book in the window as it was.
            w.Enter(w.Book.RL, "100.000")
            w.Book.TextBox1.Text = "Site"
            w.Click(w.Book.OpenToolStripMenuItem, "Yes", file, "OK")
            ' The order shows the unsaved-data question comes before the file dialog, and the
            ' header check comes after it.
            Assert.Equal({"Error!: Unable to save LevelBook - contains no data.", "Open LevelBook: All unsaved data will be lost - Do you wish to continue?", "Open", "Error: Invalid LEVELBOOK file - cannot continue"}, w.Seen.Skip(1))
            Assert.Equal({"100.000"}, w.Column(5))
            Assert.Equal("Site", w.Book.TextBox1.Text)
            Assert.EndsWith("[Unsaved]", w.Book.Text)
        End Using
        IO.File.Delete(file)
    End Sub

    <Fact>
    Public Sub ExitWithUnsavedChangesAsksAndNoKeepsTheWindowOpen()
        Using w As New Window()
            w.Click(w.Book.ToolStripButton5, "Yes")
            w.Enter(w.Book.RL, "100.000")
            ' Leaving with unsaved changes asks first. "No" keeps the window open until a later
            ' "Yes".
            w.Click(w.Book.ToolStripButton7, "No")
            Assert.EndsWith("Data has changed - are you sure you wish to exit without saving?", w.Seen.Last())
            Assert.True(w.Book.Visible)
            w.Click(w.Book.ExitToolStripMenuItem, "Yes")
            Assert.False(w.Book.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub AboutAndDisclaimerOpenAndClose()
        Using w As New Window()
            w.Click(w.Book.ToolStripButton10, "OK")
            w.Click(w.Book.DisclaimerToolStripMenuItem, "OK")
            ' No new book is started here, so Seen holds only the two window titles and nothing is
            ' skipped.
            Assert.Equal({"About", "Disclaimer"}, w.Seen)
        End Using
    End Sub
End Class
