' Loads a saved level book from a text file into the six header boxes and the grid, turns the
' current book into an HTML report in WebBrowser1, and sends that report to the browser's print,
' preview and page setup dialogs. The html field is shared state: createHTML rebuilds it from
' TextBox1 to TextBox6 and every grid row, then hands it to the browser. The print paths must call
' createHTML and wait for the browser's ReadyState before opening a dialog. The saved flag is
' cleared by each TextChanged handler and set after a successful open, and both opening and
' closing ask before unsaved data is dropped. The KeyPress handlers stop double quotes being typed
' into the header and remark boxes.
Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Report markup from the last createHTML call. Each call replaces it completely rather than
    ''' appending to it, and the result goes straight to WebBrowser1.DocumentText.
    ''' </summary>
    Dim html As String

    ''' <summary>
    ''' Reads a file chosen by the user into the header boxes and grid. After reading the signature,
    ''' it reads each field in a fixed order with Input on file number 1. Every exit path closes
    ''' that file number, including the invalid signature, the zero rows case and the error handler.
    ''' </summary>
    Private Sub OpenLevelBook()

        Dim field As String
        Dim i As Integer = 0
        Dim rowcount, remark As String
        Dim signature As String = Nothing
        rowcount = Nothing
        field = Nothing
        remark = Nothing
        ' From here, any runtime error jumps to err1. This covers an unreadable file, a
        ' non-numeric row count and a file that ends early. An error after NewBook leaves whatever
        ' header text and rows were read before the failure.
        On Error GoTo err1

        ' Only files with a .lev extension are listed.
        OpenFileDialog1.Filter = "LevelBook Files (*.lev*)|*.lev"
        ' Clears the name from the previous use so the dialog does not open with an earlier file
        ' already selected.
        OpenFileDialog1.FileName = Nothing

        ' Asks for confirmation only while there are unsaved changes. Answering No returns before
        ' the dialog opens, so nothing changes.
        If saved = False Then
            If MessageBox.Show("All unsaved data will be lost - Do you wish to continue?", "Open LevelBook", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = System.Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
        Else
            saved = True
        End If


        If OpenFileDialog1.ShowDialog = DialogResult.OK Then

            ' Fixed file number 1 is also used by the error handler's FileClose, so the two must
            ' stay the same.
            FileOpen(1, OpenFileDialog1.FileName, OpenMode.Input)

            ' File layout, one Input field each: the signature, six header fields, the row count,
            ' then nine fields per row in grid column order. The signature is checked before the
            ' book is cleared, so a file that is not a LevelBook leaves the book as it was.
            Input(1, signature)
            If signature <> "BELSAVEX LEVELBOOK DATA" Then
                MessageBox.Show("Invalid LEVELBOOK file - cannot continue", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                FileClose(1)
                Exit Sub
            End If

            ' Set here so the path and clean state are recorded once the file is known to be a
            ' LevelBook. They are set again at the end because the header reads below change them.
            savedname = OpenFileDialog1.FileName
            saved = True

            ' Clears the current book only after the signature check has passed.
            NewBook()

            ' Each Input into a TextBox's Text writes the property back and fires that box's
            ' TextChanged handler, which sets saved to False. That is why saved is set to True
            ' again after the loop.
            Input(1, TextBox1.Text)
            Input(1, TextBox2.Text)
            Input(1, TextBox3.Text)
            Input(1, TextBox4.Text)
            Input(1, TextBox5.Text)
            Input(1, TextBox6.Text)

            Input(1, rowcount)

            ' rowcount is text, converted to a number for this comparison and for the loop bound.
            ' A count that is not numeric raises an error and ends up at err1.
            If rowcount = 0 Then
                MessageBox.Show("LEVELBOOK file contains no data - cannot continue", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                FileClose(1)
                Exit Sub
            End If


            ' Reads nine fields for each row. For example, a count of 3 gives i = 0, 1, 2 and
            ' reads 27 fields. Rows(i) points at the row just added only if the grid had no data
            ' rows when the loop started.
            For i = 0 To rowcount - 1
                DataGridView1.Rows.Add()

                Input(1, field)
                ' An empty field is stored as Nothing, not as "". This lets createHTML's IsNot
                ' Nothing test print a blank cell; an empty string would go through Val and print
                ' as 0.000.
                If field <> "" Then
                    DataGridView1.Rows(i).Cells(0).Value = field
                Else
                    DataGridView1.Rows(i).Cells(0).Value = Nothing
                End If

                Input(1, field)
                If field <> "" Then
                    DataGridView1.Rows(i).Cells(1).Value = field
                Else
                    DataGridView1.Rows(i).Cells(1).Value = Nothing
                End If


                Input(1, field)
                If field <> "" Then
                    DataGridView1.Rows(i).Cells(2).Value = field
                Else
                    DataGridView1.Rows(i).Cells(2).Value = Nothing
                End If


                Input(1, field)
                If field <> "" Then
                    DataGridView1.Rows(i).Cells(3).Value = field
                Else
                    DataGridView1.Rows(i).Cells(3).Value = Nothing
                End If

                Input(1, field)
                If field <> "" Then
                    DataGridView1.Rows(i).Cells(4).Value = field
                Else
                    DataGridView1.Rows(i).Cells(4).Value = Nothing
                End If


                Input(1, field)
                If field <> "" Then
                    DataGridView1.Rows(i).Cells(5).Value = field
                Else
                    DataGridView1.Rows(i).Cells(5).Value = Nothing
                End If

                Input(1, field)
                If field <> "" Then
                    DataGridView1.Rows(i).Cells(6).Value = field
                Else
                    DataGridView1.Rows(i).Cells(6).Value = Nothing
                End If

                Input(1, field)
                If field <> "" Then
                    DataGridView1.Rows(i).Cells(7).Value = field
                Else
                    DataGridView1.Rows(i).Cells(7).Value = Nothing
                End If

                ' The remark is stored as read, even when empty. It is text, so it is never
                ' converted to a number, and createHTML encodes it rather than formatting it.
                Input(1, remark)
                DataGridView1.Rows(i).Cells(8).Value = remark

            Next i

            FileClose(1)

            ' After a load, the panel is greyed and the entry boxes are disabled, so the loaded
            ' rows are shown without the single-reading entry controls.
            Panel1.BackColor = Color.Silver

            BS.Enabled = False
            Inter.Enabled = False
            FS.Enabled = False
            RL.Enabled = False
            REMS.Enabled = False

            ' Restores the clean state that the TextChanged handlers cleared while the header
            ' boxes were filled.
            saved = True
            savedname = OpenFileDialog1.FileName

            ' Renders the loaded book at once so the browser shows the new data and not the
            ' previous report.
            createHTML()
            Me.Text = "Belsavex LevelBook Free v1.0 - [" & OpenFileDialog1.FileName & "]"
            ToolStripStatusLabel1.Text = ""

        End If

        ' Keeps the normal path, and a cancelled dialog, from running into the error handler
        ' below.
        Exit Sub
' Reached only through On Error. It reports the failure and closes file number 1, whichever step
' failed.
err1:
        MessageBox.Show("Unable to open LevelBook - Please try again.", "Error!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        FileClose(1)

    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        OpenLevelBook()
    End Sub

    Private Sub OpenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripMenuItem.Click
        OpenLevelBook()
    End Sub

    ''' <summary>
    ''' Builds the complete report as one string and loads it into WebBrowser1. It has three tables:
    ''' a centred title from TextBox1, a label and value table for TextBox2 to TextBox6, and the
    ''' nine-column data table. Header text goes through HtmlEncode, so characters such as &lt; and
    ''' &amp; appear literally instead of being read as markup.
    ''' </summary>
    Private Sub createHTML()

        Dim i As Integer = 0

        'build html code for printing

        html = "<html><head>"
        html = html & "<style>body {color:#000; font-family:arial,verdana,sans-serif; font-size:12px;}</style>"
        html = html & "<style>table {color:#000; font-family:arial,verdana,sans-serif; font-size:10px;}</style>"
        html = html & "</head>"

        html = html & "<body>"

        ' The title row and the rule below it sit in their own full-width table, above the details
        ' table.
        html = html & "<table width=100% border=0>"
        html = html & "<tr>"
        html = html & "<td align=center valign=top><font size=4><B>" & System.Net.WebUtility.HtmlEncode(TextBox1.Text) & "</B></font></td>"
        html = html & "</tr>"
        html = html & "<tr><td><HR></td></tr>"
        html = html & "</table>"
        html = html & "<table width=100% border=0>"
        html = html & "<tr>"
        html = html & "<td align=left valign=top width=10%><font size=3><B>Surveyor: </B></font></td>"
        html = html & "<td align=left valign=top><font size=3>" & System.Net.WebUtility.HtmlEncode(TextBox2.Text) & "</td>"
        html = html & "</tr>"
        html = html & "<tr>"
        html = html & "<td align=left valign=top width=10%><font size=3><B>Assitant: </B></font></td>"
        html = html & "<td align=left valign=top><font size=3>" & System.Net.WebUtility.HtmlEncode(TextBox3.Text) & "</td>"
        html = html & "</tr>"
        html = html & "<tr>"
        html = html & "<td align=left valign=top width=10%><font size=3><B>Date: </B></font></td>"
        html = html & "<td align=left valign=top><font size=3>" & System.Net.WebUtility.HtmlEncode(TextBox4.Text) & "</td>"
        html = html & "</tr>"
        html = html & "<tr>"
        html = html & "<td align=left valign=top width=10%><font size=3><B>Location: </B></font></td>"
        html = html & "<td align=left valign=top><font size=3>" & System.Net.WebUtility.HtmlEncode(TextBox5.Text) & "</td>"
        html = html & "</tr>"
        html = html & "<tr>"
        html = html & "<td align=left valign=top width=10%><font size=3><B>Comments: </B></font></td>"
        html = html & "<td align=left valign=top><font size=3>" & System.Net.WebUtility.HtmlEncode(TextBox6.Text) & "</td>"
        html = html & "</tr>"
        html = html & "<tr>"
        html = html & "</tr>"
        html = html & "<tr>"
        html = html & "</tr>"
        html = html & "</table>"
        html = html & "<HR>"

        ' The column header row uses a dark background with white text. Its nine cells follow grid
        ' column order 0 to 8, the same order the file stores for each row.
        html = html & "<table width=100% border=0>"
        html = html & "<tr>"
        html = html & "<td align=center bgcolor=#154062 valign=top width=8%><p style=color:white><font size=3><B>BackSight</B></font></p></td>"
        html = html & "<td align=center bgcolor=#154062 valign=top width=8%><p style=color:white><font size=3><B>InterSight</B></font></p></td>"
        html = html & "<td align=center bgcolor=#154062 valign=top width=8%><p style=color:white><font size=3><B>ForeSight</B></font></p></td>"
        html = html & "<td align=center bgcolor=#154062 valign=top width=8%><p style=color:white><font size=3><B>Rise</B></p></font></td>"
        html = html & "<td align=center bgcolor=#154062 valign=top width=8%><p style=color:white><font size=3><B>Fall</B></p></font></td>"
        html = html & "<td align=center bgcolor=#154062 valign=top width=10%><p style=color:white><font size=3><B>R. Level</B></font></p></td>"
        html = html & "<td align=center bgcolor=#154062 valign=top width=8%><p style=color:white><font size=3><B>Adj</B></font></p></td>"
        html = html & "<td align=center bgcolor=#154062 valign=top width=10%><p style=color:white><font size=3><B>Adj RL</B></font></p></td>"
        html = html & "<td align=left bgcolor=#154062 valign=top><p style=color:white><font size=3><B>Remarks</B></font></p></td>"
        html = html & "</tr>"

        ' Adds one table row for each row counted by RowCount. Any cell holding Nothing is written
        ' as a single space, so every table row has all nine cells.
        For i = 0 To DataGridView1.RowCount - 1

            html = html & "<tr>"

            ' Odd indexes, meaning the second, fourth and later rows, get the #98AFC7 background,
            ' and even indexes keep the page colour. For example, rows 0 to 3 come out plain,
            ' shaded, plain, shaded.
            If i Mod 2 <> 0 Then 'highlight alternate rows
                If DataGridView1.Rows(i).Cells(0).Value IsNot Nothing Then
                    ' Val reads the leading number from the cell and Format gives exactly three
                    ' decimals. For example, "12.3456" becomes 12.346, "-1.2" becomes -1.200,
                    ' "1.5m" becomes 1.500 and "abc" becomes 0.000. The output holds only digits,
                    ' sign and point, so it needs no HTML encoding.
                    html = html & "<td align=right bgcolor =#98AFC7 valign=top><font size=3>" & Format(Val(DataGridView1.Rows(i).Cells(0).Value), "#######0.000") & "</font></td>"
                Else
                    html = html & "<td align=right bgcolor =#98AFC7 valign=top><font size=3>" & " " & "</font></td>"
                End If
            Else
                If DataGridView1.Rows(i).Cells(0).Value IsNot Nothing Then
                    html = html & "<td align=right valign=top><font size=3>" & Format(Val(DataGridView1.Rows(i).Cells(0).Value), "#######0.000") & "</font></td>"
                Else
                    html = html & "<td align=right valign=top><font size=3>" & " " & "</font></td>"
                End If
            End If

            If i Mod 2 <> 0 Then
                If DataGridView1.Rows(i).Cells(1).Value IsNot Nothing Then
                    html = html & "<td align=right bgcolor=#98AFC7 valign=top><font size=3>" & Format(Val(DataGridView1.Rows(i).Cells(1).Value), "#######0.000") & "</font></td>"
                Else
                    html = html & "<td align=right bgcolor=#98AFC7 valign=top><font size=3>" & " " & "</font></td>"
                End If
            Else
                If DataGridView1.Rows(i).Cells(1).Value IsNot Nothing Then
                    html = html & "<td align=right valign=top><font size=3>" & Format(Val(DataGridView1.Rows(i).Cells(1).Value), "#######0.000") & "</font></td>"
                Else
                    html = html & "<td align=right valign=top><font size=3>" & " " & "</font></td>"
                End If
            End If

            If i Mod 2 <> 0 Then
                If DataGridView1.Rows(i).Cells(2).Value IsNot Nothing Then
                    html = html & "<td align=right bgcolor=#98AFC7 valign=top><font size=3>" & Format(Val(DataGridView1.Rows(i).Cells(2).Value), "#######0.000") & "</font></td>"
                Else
                    html = html & "<td align=right bgcolor=#98AFC7 valign=top><font size=3>" & " " & "</font></td>"
                End If
            Else
                If DataGridView1.Rows(i).Cells(2).Value IsNot Nothing Then
                    html = html & "<td align=right valign=top><font size=3>" & Format(Val(DataGridView1.Rows(i).Cells(2).Value), "#######0.000") & "</font></td>"
                Else
                    html = html & "<td align=right valign=top><font size=3>" & " " & "</font></td>"
                End If
            End If

            If i Mod 2 <> 0 Then
                If DataGridView1.Rows(i).Cells(3).Value IsNot Nothing Then
                    html = html & "<td align=right bgcolor=#98AFC7 valign=top><font size=3>" & Format(Val(DataGridView1.Rows(i).Cells(3).Value), "#######0.000") & "</font></td>"
                Else
                    html = html & "<td align=right bgcolor=#98AFC7 valign=top><font size=3>" & " " & "</font></td>"
                End If
            Else
                If DataGridView1.Rows(i).Cells(3).Value IsNot Nothing Then
                    html = html & "<td align=right valign=top><font size=3>" & Format(Val(DataGridView1.Rows(i).Cells(3).Value), "#######0.000") & "</font></td>"
                Else
                    html = html & "<td align=right valign=top><font size=3>" & " " & "</font></td>"
                End If
            End If

            If i Mod 2 <> 0 Then
                If DataGridView1.Rows(i).Cells(4).Value IsNot Nothing Then
                    html = html & "<td align=right bgcolor=#98AFC7 valign=top><font size=3>" & Format(Val(DataGridView1.Rows(i).Cells(4).Value), "#######0.000") & "</font></td>"
                Else
                    html = html & "<td align=right bgcolor=#98AFC7 valign=top><font size=3>" & " " & "</font></td>"
                End If
            Else
                If DataGridView1.Rows(i).Cells(4).Value IsNot Nothing Then
                    html = html & "<td align=right valign=top><font size=3>" & Format(Val(DataGridView1.Rows(i).Cells(4).Value), "#######0.000") & "</font></td>"
                Else
                    html = html & "<td align=right valign=top><font size=3>" & " " & "</font></td>"
                End If
            End If

            If i Mod 2 <> 0 Then
                If DataGridView1.Rows(i).Cells(5).Value IsNot Nothing Then
                    ' Column 5 is shown in bold, in both the shaded and plain branches. Column 7
                    ' follows the same rule further down.
                    html = html & "<td align=right bgcolor=#98AFC7 valign=top><font size=3><B>" & Format(Val(DataGridView1.Rows(i).Cells(5).Value), "#######0.000") & "</B></font></td>"
                Else
                    html = html & "<td align=right bgcolor=#98AFC7 valign=top><font size=3>" & " " & "</font></td>"
                End If
            Else
                If DataGridView1.Rows(i).Cells(5).Value IsNot Nothing Then
                    html = html & "<td align=right valign=top><font size=3><B>" & Format(Val(DataGridView1.Rows(i).Cells(5).Value), "#######0.000") & "</B></font></td>"
                Else
                    html = html & "<td align=right valign=top><font size=3>" & " " & "</font></td>"
                End If
            End If


            If i Mod 2 <> 0 Then
                If DataGridView1.Rows(i).Cells(6).Value IsNot Nothing Then
                    html = html & "<td align=right bgcolor=#98AFC7 valign=top><font size=3>" & Format(Val(DataGridView1.Rows(i).Cells(6).Value), "#######0.000") & "</font></td>"
                Else
                    html = html & "<td align=right bgcolor=#98AFC7 valign=top><font size=3>" & " " & "</font></td>"
                End If
            Else
                If DataGridView1.Rows(i).Cells(6).Value IsNot Nothing Then
                    html = html & "<td align=right valign=top><font size=3>" & Format(Val(DataGridView1.Rows(i).Cells(6).Value), "#######0.000") & "</font></td>"
                Else
                    html = html & "<td align=right valign=top><font size=3>" & " " & "</font></td>"
                End If
            End If

            If i Mod 2 <> 0 Then
                If DataGridView1.Rows(i).Cells(7).Value IsNot Nothing Then
                    html = html & "<td align=right bgcolor=#98AFC7 valign=top><font size=3><B>" & Format(Val(DataGridView1.Rows(i).Cells(7).Value), "#######0.000") & "</B></font></td>"
                Else
                    html = html & "<td align=right bgcolor=#98AFC7 valign=top><font size=3>" & " " & "</font></td>"
                End If
            Else
                If DataGridView1.Rows(i).Cells(7).Value IsNot Nothing Then
                    html = html & "<td align=right valign=top><font size=3><B>" & Format(Val(DataGridView1.Rows(i).Cells(7).Value), "#######0.000") & "</B></font></td>"
                Else
                    html = html & "<td align=right valign=top><font size=3>" & " " & "</font></td>"
                End If
            End If

            ' The remark is encoded rather than formatted, so any text shows as typed. A cell
            ' holding Nothing becomes an empty table cell.
            If i Mod 2 <> 0 Then
                html = html & "<td align=left bgcolor=#98AFC7 valign=top><font size=3>" & System.Net.WebUtility.HtmlEncode(CStr(DataGridView1.Rows(i).Cells(8).Value)) & "</font></td>"
            Else
                html = html & "<td align=left valign=top><font size=3>" & System.Net.WebUtility.HtmlEncode(CStr(DataGridView1.Rows(i).Cells(8).Value)) & "</font></td>"
            End If

            html = html & "</tr>"
        Next i
        html = html & "</table>"
        html = html & "<HR>"
        ' A small grey footer line, aligned right, closes the report.
        html = html & "<font size=1><p style=color:gray align=right>Calculated using Belsavex LevelBook Free v1.0 - www.vendor.example</p></font>"
        html = html & "</body></html>"

        ' Lets pending messages run before the new document is assigned. The browser loads
        ' DocumentText asynchronously, so callers that print must still wait for ReadyState.
        Application.DoEvents()
        WebBrowser1.DocumentText = html

    End Sub

    Private Sub ToolStripButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton6.Click
        printpreview()
    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        saved = False
    End Sub

    Private Sub TextBox2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox2.TextChanged
        saved = False
    End Sub


    Private Sub TextBox3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox3.TextChanged
        saved = False
    End Sub

    Private Sub TextBox4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox4.TextChanged
        saved = False
    End Sub


    Private Sub TextBox5_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox5.TextChanged
        saved = False
    End Sub


    Private Sub TextBox6_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox6.TextChanged
        saved = False

    End Sub

    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        print()
    End Sub

    Private Sub PrintPreviewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintPreviewToolStripMenuItem.Click
        printpreview()
    End Sub

    ''' <summary>
    ''' Refuses to run on an empty grid. Otherwise it regenerates the report so that edits made
    ''' since the last render appear in the preview.
    ''' </summary>
    Private Sub printpreview()

        If DataGridView1.RowCount = 0 Then
            MessageBox.Show("No data - cannot continue", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        createHTML()

        ' Pumps messages until the browser control has loaded the new document, which it does
        ' asynchronously, before the preview dialog reads it.
        Do
            Application.DoEvents()
        Loop Until WebBrowser1.ReadyState = WebBrowserReadyState.Complete

        WebBrowser1.ShowPrintPreviewDialog()

    End Sub

    ''' <summary>
    ''' Follows the same steps as printpreview: check for rows, rebuild, wait for the load to
    ''' finish, then open the browser's print dialog.
    ''' </summary>
    Private Sub print()

        If DataGridView1.RowCount = 0 Then
            MessageBox.Show("No data - cannot continue", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        createHTML()

        ' Pumps messages until the new document has loaded, before the print dialog uses it.
        Do
            Application.DoEvents()
        Loop Until WebBrowser1.ReadyState = WebBrowserReadyState.Complete

        WebBrowser1.ShowPrintDialog()

    End Sub

    Private Sub PrintToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripMenuItem.Click
        print()
    End Sub

    ''' <summary>
    ''' Rebuilds the report before the browser's page setup dialog opens. It runs with an empty grid
    ''' too, and pumps messages only once rather than waiting for ReadyState.
    ''' </summary>
    Private Sub pagesetup()

        createHTML()

        Application.DoEvents()
        WebBrowser1.ShowPageSetupDialog()

    End Sub

    Private Sub ToolStripButton9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton9.Click
        pagesetup()
    End Sub

    Private Sub PageSetupToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PageSetupToolStripMenuItem.Click
        pagesetup()
    End Sub

    ''' <summary>
    ''' Asks only when there are unsaved changes. Answering No sets e.Cancel, so the form stays open
    ''' with its data; Yes, or a clean state, lets it close.
    ''' </summary>
    Private Sub Form1_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If saved = False Then
            If MessageBox.Show("Data has changed - are you sure you wish to exit without saving?", "Belsavex LevelBook", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows a newly created dialog over a fresh PageSettings object each time, so earlier choices
    ''' are not carried into the next opening. This dialog is separate from the browser page setup
    ''' reached through pagesetup.
    ''' </summary>
    Private Sub PageSetupToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PageSetupToolStripMenuItem1.Click
        PageSetupDialog1 = New PageSetupDialog
        PageSetupDialog1.PageSettings = New Printing.PageSettings
        PageSetupDialog1.ShowDialog()
    End Sub

    ''' <summary>
    ''' Creates a new preview dialog on each click and shows it modally.
    ''' </summary>
    Private Sub PrintPreviewToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintPreviewToolStripMenuItem1.Click
        PrintPreviewDialog1 = New PrintPreviewDialog
        PrintPreviewDialog1.ShowDialog()
    End Sub

    ''' <summary>
    ''' Prints PrintDialog1's Document only when the user confirms with OK. Cancel does nothing.
    ''' </summary>
    Private Sub PrintToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripMenuItem1.Click
        Dim result As Windows.Forms.DialogResult = PrintDialog1.ShowDialog()
        If (result = DialogResult.OK) Then
            PrintDialog1.Document.Print()
        End If
    End Sub

    ''' <summary>
    ''' Setting e.Handled discards the keystroke, so a typed double quote never reaches the box.
    ''' This keeps the text free of the character Input treats as the delimiter of a quoted field.
    ''' TextBox2 to TextBox6 and REMS below follow the same rule.
    ''' </summary>
    Private Sub TextBox1_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        If e.KeyChar = """"c Then
            e.Handled = True
        End If
    End Sub

    Private Sub TextBox2_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox2.KeyPress
        If e.KeyChar = """"c Then
            e.Handled = True
        End If
    End Sub

    Private Sub TextBox3_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox3.KeyPress
        If e.KeyChar = """"c Then
            e.Handled = True
        End If
    End Sub

    Private Sub TextBox4_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox4.KeyPress
        If e.KeyChar = """"c Then
            e.Handled = True
        End If
    End Sub

    Private Sub TextBox5_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox5.KeyPress
        If e.KeyChar = """"c Then
            e.Handled = True
        End If
    End Sub

    Private Sub TextBox6_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox6.KeyPress
        If e.KeyChar = """"c Then
            e.Handled = True
        End If
    End Sub

    Private Sub REMS_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles REMS.KeyPress
        If e.KeyChar = """"c Then
            e.Handled = True
        End If
    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        about()
    End Sub

    ''' <summary>
    ''' Shows the dialog modally, owned by this form. The result is not used, and the form is
    ''' disposed explicitly because a form closed after ShowDialog is not disposed automatically.
    ''' </summary>
    Private Sub about()
        Dim about1 As New about
        If about1.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
        End If
        about1.Dispose()
    End Sub

    Private Sub ToolStripButton10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton10.Click
        about()
    End Sub

    ''' <summary>
    ''' Uses the same modal-show-then-dispose steps as about, for the help form.
    ''' </summary>
    Private Sub help()
        Dim help1 As New help
        If help1.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
        End If
        help1.Dispose()
    End Sub

    Private Sub ToolStripButton11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton11.Click
        help()
    End Sub

    Private Sub HelpToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpToolStripMenuItem1.Click
        help()
    End Sub


    ''' <summary>
    ''' Any text change in an entry box marks the book unsaved, so the confirmation on open and on
    ''' close appears. RL, REMS and the other entry handlers below do the same.
    ''' </summary>
    Private Sub BS_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BS.TextChanged
        saved = False
    End Sub

    Private Sub Inter_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Inter.TextChanged
        saved = False
    End Sub

    Private Sub FS_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FS.TextChanged
        saved = False
    End Sub

    Private Sub RL_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RL.TextChanged
        saved = False
    End Sub

    Private Sub REMS_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles REMS.TextChanged
        saved = False
    End Sub

    ''' <summary>
    ''' Marks the book unsaved when the grid raises TextChanged.
    ''' </summary>
    Private Sub DataGridView1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridView1.TextChanged
        saved = False
    End Sub

    ''' <summary>
    ''' Shows the disclaimer form modally, owned by this form, ignores its result and then disposes
    ''' it, the same way as about and help.
    ''' </summary>
    Private Sub DisclaimerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DisclaimerToolStripMenuItem.Click

        Dim disclaimer1 As New Disclaimer
        If disclaimer1.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
        End If
        disclaimer1.Dispose()
    End Sub

End Class
