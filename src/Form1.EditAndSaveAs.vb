' Filters keystrokes in the FS and RL number boxes, turns a click on a level-book grid cell into
' either a new-entry or an edit action on one input box, and writes the book to a text file. The
' click handler records its decision in form-level fields: status ("INPUT" or "EDIT"), state,
' currentrow, add_as_new, col and row. Panel1's colour shows the outcome: Silver for an invalid
' cell, MistyRose for an edit, DarkSeaGreen for a new entry. The Save button and the Save menu
' item both call SaveLevelBookAs while savedname is empty. SaveLevelBookAs sets savedname once a
' file is opened, so from then on both call SaveLevelBook.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Limits FS to a signed decimal with at most three fraction digits, at most six characters
    ''' before the point, or at most eight characters when there is no point. Backspace (character
    ''' code 8) is always let through so the user can delete.
    ''' </summary>
    Private Sub FS_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles FS.KeyPress

        Dim i As Integer

        ' Characters that are not digits are checked here: only ".", "-" and backspace pass the
        ' first test.
        If e.KeyChar < "0" Or e.KeyChar > "9" Then
            'Not a number
            If Not e.KeyChar = "." And Not Asc(e.KeyChar) = 8 And Not e.KeyChar = "-" Then
                'Not -, ., or Back
                'Cancel Character
                e.Handled = True
            Else
                ' A minus sign is accepted only while the box is empty, so it can only ever be the
                ' first character.
                If e.KeyChar = "-" And Len(FS.Text) > 0 Then
                    'Cancel
                    e.Handled = True
                End If
            End If
            ' A leading point is expanded to "0." instead of being typed. After that expansion the
            ' text already holds a point, so the InStr test below cancels the keystroke as well.
            If e.KeyChar = "." Then
                If Len(FS.Text) = 0 Then
                    e.Handled = True
                    FS.Text = "0."
                    FS.SelectionStart = 3
                End If
                ' Only one decimal point is allowed: any "." typed when the text already has one
                ' is dropped.
                i = InStr(FS.Text, ".")
                If Not i = 0 Then
                    e.Handled = True
                End If
            End If
        Else
            ' Digits are handled here. InStr gives a 1-based position, while SelectionStart is a
            ' 0-based caret index. Without a point the length limit is Len > 7, which allows a
            ' maximum of eight characters, so "12345678" blocks a ninth digit.
            i = InStr(FS.Text, ".")
            ' With a point, a caret index below the point's position means the caret is in the
            ' integer part. That part is blocked once the point sits beyond position 6. For
            ' example, "123456.1" has the point at 7, so no seventh leading character can be
            ' added.
            If Not i = 0 Then
                'Follows a decimal point
                If FS.SelectionStart < InStr(FS.Text, ".") Then
                    'Before decimal point
                    If InStr(FS.Text, ".") > 6 Then e.Handled = True
                End If
                ' Len minus the point's position is the fraction-digit count, and the test is true
                ' once there are three. For "12.345" the point is at 3 and Len is 6, so 3 < 4. A
                ' caret at index 3 or later is then refused, which caps the fraction at three
                ' digits.
                If InStr(FS.Text, ".") < Len(FS.Text) - 2 Then
                    'After decimal point
                    If FS.SelectionStart > InStr(FS.Text, ".") - 1 Then e.Handled = True
                End If
            Else
                'No decimal point
                If Len(FS.Text) > 7 Then e.Handled = True
            End If
        End If
    End Sub


    ''' <summary>
    ''' Applies exactly the same character, sign, point and length rules as FS_KeyPress, but to the
    ''' RL box.
    ''' </summary>
    Private Sub RL_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles RL.KeyPress
        Dim i As Integer

        If e.KeyChar < "0" Or e.KeyChar > "9" Then
            'Not a number
            If Not e.KeyChar = "." And Not Asc(e.KeyChar) = 8 And Not e.KeyChar = "-" Then
                'Not -, ., or Back
                'Cancel Character
                e.Handled = True
            Else
                If e.KeyChar = "-" And Len(RL.Text) > 0 Then
                    'Cancel
                    e.Handled = True
                End If
            End If
            If e.KeyChar = "." Then
                If Len(RL.Text) = 0 Then
                    e.Handled = True
                    RL.Text = "0."
                    RL.SelectionStart = 3
                End If
                i = InStr(RL.Text, ".")
                If Not i = 0 Then
                    e.Handled = True
                End If
            End If
        Else
            i = InStr(RL.Text, ".")
            If Not i = 0 Then
                'Follows a decimal point
                If RL.SelectionStart < InStr(RL.Text, ".") Then
                    'Before decimal point
                    If InStr(RL.Text, ".") > 6 Then e.Handled = True
                End If
                If InStr(RL.Text, ".") < Len(RL.Text) - 2 Then
                    'After decimal point
                    If RL.SelectionStart > InStr(RL.Text, ".") - 1 Then e.Handled = True
                End If
            Else
                'No decimal point
                If Len(RL.Text) > 7 Then e.Handled = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Routes a grid cell click by column. Columns 0 to 2 are back, intermediate and fore sights;
    ''' 3, 4 and 6 are never selectable; 5 and 7 load into RL; 8 is remarks. Earlier input is
    ''' cleared and all five input boxes are disabled first, so at most one box, plus REMS or RL for
    ''' new entries, is enabled afterwards.
    ''' </summary>
    Private Sub DataGridView1_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        ' A RowIndex of -1 means a header was clicked, and nothing happens.
        If e.RowIndex = -1 Then Exit Sub

        clearinput()

        BS.Enabled = False
        Inter.Enabled = False
        FS.Enabled = False
        RL.Enabled = False
        REMS.Enabled = False

        ' The clicked column and row are kept in the form-level col and row fields. The cell at
        ' that address is then made current again.
        col = DataGridView1.CurrentCellAddress.X
        row = DataGridView1.CurrentCellAddress.Y
        DataGridView1.CurrentCell = DataGridView1(col, row)

        ' In every column, a row other than the last can only be edited, and only if it already
        ' holds a value. The last row is where a new reading is entered.
        If col = 0 Then
            'Back Sight 
            If row <> Me.DataGridView1.RowCount - 1 Then
                'Must be only cell in last row
                If DataGridView1.CurrentCell.Value Is Nothing Then
                    Panel1.BackColor = Color.Silver
                    ToolStripStatusLabel1.Text = "Invalid Selection"
                    Exit Sub
                Else
                    status = "EDIT"
                    Panel1.BackColor = Color.MistyRose
                    BS.Enabled = True
                    BS.Text = Format(Val(DataGridView1.CurrentCell.Value), "#######0.000")
                    ToolStripStatusLabel1.Text = "Edit Back Sight"
                End If
            Else
                ' This test reads column 1 of the row held in currentrow. currentrow still has its
                ' value from the earlier selection, because it is only set to row below.
                If Not DataGridView1.Rows(currentrow).Cells(1).Value Is Nothing Then
                    Panel1.BackColor = Color.Silver
                    ToolStripStatusLabel1.Text = "Invalid Selection"
                    Exit Sub
                Else
                    ' A back sight is a new entry in the last row. It sets state "BS", and REMS
                    ' stays disabled for it.
                    status = "INPUT"
                    state = "BS"
                    currentrow = row
                    Panel1.BackColor = Color.DarkSeaGreen
                    BS.Enabled = True
                    REMS.Enabled = False
                    If Not DataGridView1.CurrentCell.Value Is Nothing Then BS.Text = Format(Val(DataGridView1.CurrentCell.Value), "#######0.000")
                    ToolStripStatusLabel1.Text = "Enter Back Sight"
                End If
            End If
            BS.Focus()
        ElseIf col = 1 Then
            'Intermediate 
            If row = 0 Then
                ' Row 0 can never carry an intermediate or fore sight, so those columns are
                ' invalid there.
                Panel1.BackColor = Color.Silver
                ToolStripStatusLabel1.Text = "Invalid Selection"
                Exit Sub
            End If
            ' An intermediate cell must already hold a value before it can be selected, even in
            ' the last row.
            If DataGridView1.CurrentCell.Value Is Nothing Then
                Panel1.BackColor = Color.Silver
                ToolStripStatusLabel1.Text = "Invalid Selection"
                Exit Sub
            End If
            If row <> Me.DataGridView1.RowCount - 1 Then
                'Edit Intermediate
                status = "EDIT"
                Panel1.BackColor = Color.MistyRose
                Inter.Enabled = True
                Inter.Text = Format(Val(DataGridView1.CurrentCell.Value), "#######0.000")
                ToolStripStatusLabel1.Text = "Edit Intermediate Sight"
            Else
                'New Intermediate
                status = "INPUT"
                ' An intermediate sight in the last row becomes a new entry with state "IFS". Any
                ' existing value in that row's column 8 is loaded into REMS so it can be amended.
                state = "IFS"
                currentrow = row
                add_as_new = False
                Panel1.BackColor = Color.DarkSeaGreen
                Inter.Enabled = True
                REMS.Enabled = True
                If Not Me.DataGridView1.CurrentCell.Value Is Nothing Then Me.Inter.Text = Format(Val(Me.DataGridView1.CurrentCell.Value), "#######0.000")
                If Not Me.DataGridView1.Rows(row).Cells(8).Value Is Nothing Then Me.REMS.Text = DataGridView1.Rows(row).Cells(8).Value
                ToolStripStatusLabel1.Text = "Enter Intermediate Sight"
            End If
            Inter.Focus()
        ElseIf col = 2 Then
            'Fore Sight
            If row = 0 Then
                Panel1.BackColor = Color.Silver
                ToolStripStatusLabel1.Text = "Invalid Selection"
                Exit Sub
            End If
            ' A fore sight in a row other than the last is only editable if it already holds a
            ' value.
            If row <> Me.DataGridView1.RowCount - 1 Then
                'Edit Fore Sight
                If DataGridView1.CurrentCell.Value Is Nothing Then
                    Panel1.BackColor = Color.Silver
                    ToolStripStatusLabel1.Text = "Invalid Selection"
                    Exit Sub
                Else
                    status = "EDIT"
                    Panel1.BackColor = Color.MistyRose
                    FS.Enabled = True
                    FS.Text = Format(Val(DataGridView1.CurrentCell.Value), "#######0.000")
                    ToolStripStatusLabel1.Text = "Edit Fore Sight"
                End If
            Else
                ' In the last row, the column 0 and column 1 tests choose the action. Both empty
                ' gives a new fore sight. An intermediate present makes the cell invalid. A back
                ' sight present turns the click into an edit of the fore sight.
                If DataGridView1.Rows(row).Cells(0).Value = Nothing Then
                    ' A new fore sight also enables RL and pre-fills it from column 7, alongside
                    ' FS and remarks. It uses the same "IFS" state as a new intermediate.
                    If DataGridView1.Rows(row).Cells(1).Value = Nothing Then
                        status = "INPUT"
                        state = "IFS"
                        currentrow = row
                        add_as_new = False
                        Panel1.BackColor = Color.DarkSeaGreen
                        FS.Enabled = True
                        REMS.Enabled = True
                        RL.Enabled = True
                        If Not DataGridView1.CurrentCell.Value Is Nothing Then Me.FS.Text = Format(Val(Me.DataGridView1.CurrentCell.Value), "#######0.000")
                        If Not Me.DataGridView1.Rows(row).Cells(8).Value Is Nothing Then Me.REMS.Text = DataGridView1.Rows(row).Cells(8).Value
                        If Not Me.DataGridView1.Rows(row).Cells(7).Value Is Nothing Then Me.RL.Text = Format(Val(Me.DataGridView1.Rows(row).Cells(7).Value), "#######0.000")
                        ToolStripStatusLabel1.Text = "Enter Fore Sight"
                    Else : Panel1.BackColor = Color.Silver
                        ToolStripStatusLabel1.Text = "Invalid Selection"
                        Exit Sub
                    End If
                Else
                    status = "EDIT"
                    Panel1.BackColor = Color.MistyRose
                    FS.Enabled = True
                    FS.Text = Format(Val(DataGridView1.CurrentCell.Value), "#######0.000")
                    ToolStripStatusLabel1.Text = "Edit Fore Sight"
                End If
            End If
            FS.Focus()

        ElseIf col = 3 Then
            'Rise
            Panel1.BackColor = Color.Silver
            ' Columns 3 and 4 are never editable from the grid.
            ToolStripStatusLabel1.Text = "Invalid Selection"
            Exit Sub
        ElseIf col = 4 Then
            'Fall
            Panel1.BackColor = Color.Silver
            ToolStripStatusLabel1.Text = "Invalid Selection"
            Exit Sub
        ElseIf col = 5 Then
            'RL
            If row = 0 Then
                ' Column 5 is accepted only in row 0. With more rows it is an edit. With a single
                ' row it is a new entry with state "RL", still shown in MistyRose.
                If Not DataGridView1.RowCount = 1 Then
                    status = "EDIT"
                    Panel1.BackColor = Color.MistyRose
                    RL.Enabled = True
                    RL.Text = Format(Val(DataGridView1.CurrentCell.Value), "#######0.000")
                    ToolStripStatusLabel1.Text = "Edit Reduced Level"
                    RL.Focus()
                Else
                    status = "INPUT"
                    state = "RL"
                    add_as_new = False
                    Panel1.BackColor = Color.MistyRose
                    RL.Enabled = True
                    RL.Text = Format(Val(DataGridView1.CurrentCell.Value), "#######0.000")
                    ToolStripStatusLabel1.Text = "Edit Reduced Level"
                    RL.Focus()
                End If
            Else
                Panel1.BackColor = Color.Silver
                ToolStripStatusLabel1.Text = "Invalid Selection"
            End If
        ElseIf col = 6 Then
            'Adj
            Panel1.BackColor = Color.Silver
            ToolStripStatusLabel1.Text = "Invalid Selection"
        ElseIf col = 7 Then
            'Adj RL
            If row = Me.DataGridView1.RowCount - 1 Then
                'Edit RL
                status = "EDIT"
                ' Column 7 can only be edited in the last row. An empty cell loads as a blank RL
                ' box rather than "0.000".
                Panel1.BackColor = Color.MistyRose
                RL.Enabled = True
                If Not Me.DataGridView1.CurrentCell.Value Is Nothing Then
                    Me.RL.Text = Format(Val(Me.DataGridView1.CurrentCell.Value), "#######0.000")
                Else : Me.RL.Text = ""
                End If
                ToolStripStatusLabel1.Text = "Edit Reduced Level"
                RL.Focus()
            Else
                Panel1.BackColor = Color.Silver
                ToolStripStatusLabel1.Text = "Invalid Selection"
            End If
        ElseIf col = 8 Then
            'REMS
            status = "EDIT"
            ' Remarks in column 8 can be edited on any row, and the cell text goes straight into
            ' REMS unformatted.
            Panel1.BackColor = Color.MistyRose
            REMS.Enabled = True
            REMS.Text = Me.DataGridView1.CurrentCell.Value
            ToolStripStatusLabel1.Text = "Edit Remarks"
            REMS.Focus()
        End If

    End Sub


    ''' <summary>
    ''' Chooses between a first save, which asks for a file name, and a save to the remembered
    ''' savedname.
    ''' </summary>
    Private Sub ToolStripButton1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        If savedname = "" Then
            SaveLevelBookAs()
        Else : SaveLevelBook()
        End If
    End Sub

    ''' <summary>
    ''' Follows the same rule as the toolbar Save button, so both entry points behave identically.
    ''' </summary>
    Private Sub SaveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripMenuItem.Click
        If savedname = "" Then
            SaveLevelBookAs()
        Else : SaveLevelBook()
        End If
    End Sub


    ''' <summary>
    ''' Asks for a file name and writes the header fields and every grid row as comma-separated
    ''' records. It then marks the book saved and calls createHTML.
    ''' </summary>
    Private Sub SaveLevelBookAs()
        ' Any error in the save, including opening or writing the file, jumps to ErrorHandler,
        ' which reports the failure and closes file number 1.
        On Error GoTo ErrorHandler

        Dim col0, col1, col2, col3, col4, col5, col6, col7
        Dim col8 As String

        Dim x As Integer = 0
        Dim line As String
        Dim thisrow As Integer
        Dim cell As String
        line = ""

        ' The filter limits the dialog to .lev files, and clearing FileName stops an earlier name
        ' from being offered.
        SaveFileDialog1.Filter = "LevelBook Files (*.lev*)|*.lev"
        SaveFileDialog1.FileName = ""

        ' An empty grid is refused before any text is altered or any dialog is shown.
        If DataGridView1.RowCount = 0 Then
            MessageBox.Show("Unable to save LevelBook - contains no data.", "Error!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' WriteLine puts each string inside double quotes, so a quote inside the text would end
        ' the field early. Each quote is therefore replaced by two single quotes, and the result
        ' is written back into the text box. For example, He said "hi" becomes He said ''hi''.
        If InStr(TextBox1.Text, """") <> 0 Then
            For x = 1 To Len(TextBox1.Text)
                cell = Mid(TextBox1.Text, x, 1)
                If cell = """" Then cell = "''"
                line = line & cell
            Next
            TextBox1.Text = line
        End If
        ' line builds each rewritten string, so it is reset before every text box is scanned.
        line = ""

        If InStr(TextBox2.Text, """") <> 0 Then
            For x = 1 To Len(TextBox2.Text)
                cell = Mid(TextBox2.Text, x, 1)
                If cell = """" Then cell = "''"
                line = line & cell
            Next
            TextBox2.Text = line
        End If
        line = ""

        If InStr(TextBox3.Text, """") <> 0 Then
            For x = 1 To Len(TextBox3.Text)
                cell = Mid(TextBox3.Text, x, 1)
                If cell = """" Then cell = "''"
                line = line & cell
            Next
            TextBox3.Text = line
        End If
        line = ""

        If InStr(TextBox4.Text, """") <> 0 Then
            For x = 1 To Len(TextBox4.Text)
                cell = Mid(TextBox4.Text, x, 1)
                If cell = """" Then cell = "''"
                line = line & cell
            Next
            TextBox4.Text = line
        End If
        line = ""

        If InStr(TextBox5.Text, """") <> 0 Then
            For x = 1 To Len(TextBox5.Text)
                cell = Mid(TextBox5.Text, x, 1)
                If cell = """" Then cell = "''"
                line = line & cell
            Next
            TextBox5.Text = line
        End If
        line = ""

        If InStr(TextBox6.Text, """") <> 0 Then
            For x = 1 To Len(TextBox6.Text)
                cell = Mid(TextBox6.Text, x, 1)
                If cell = """" Then cell = "''"
                line = line & cell
            Next
            TextBox6.Text = line
        End If

        ' If the dialog is cancelled, nothing is written and savedname stays as it was.
        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
            ' FileOpen in Output mode creates the file, or replaces its contents, using file
            ' number 1. ErrorHandler also closes that number.
            FileOpen(1, SaveFileDialog1.FileName, OpenMode.Output)
            ' savedname is stored as soon as the file opens, before any rows are written. Later
            ' Save clicks then go to SaveLevelBook.
            savedname = SaveFileDialog1.FileName
            ' The file layout is a marker line, the six header strings in text box order, the row
            ' count, and then one nine-field line per grid row.
            WriteLine(1, "BELSAVEX LEVELBOOK DATA")
            WriteLine(1, TextBox1.Text) 'Survey Title
            WriteLine(1, TextBox2.Text) 'Surveyor
            WriteLine(1, TextBox3.Text) 'Assistant
            WriteLine(1, TextBox4.Text) 'Date
            WriteLine(1, TextBox5.Text) 'Location
            WriteLine(1, TextBox6.Text) 'Comments
            ' The row count is written before the rows, so the number of row lines that follow is
            ' known.
            WriteLine(1, DataGridView1.RowCount)
            For thisrow = 0 To DataGridView1.RowCount - 1
                If Not DataGridView1.Rows(thisrow).Cells(0).Value Is Nothing Then
                    ' Numeric cells are rewritten through Val and Format with three decimals. For
                    ' example, "1.5" becomes "1.500", "-0.25" becomes "-0.250", and text that does
                    ' not parse becomes "0.000". Empty cells are written as "".
                    col0 = Format(Val(DataGridView1.Rows(thisrow).Cells(0).Value), "#######0.000")
                Else : col0 = ""
                End If
                If Not DataGridView1.Rows(thisrow).Cells(1).Value Is Nothing Then
                    col1 = Format(Val(DataGridView1.Rows(thisrow).Cells(1).Value), "#######0.000")
                Else : col1 = ""
                End If
                If Not DataGridView1.Rows(thisrow).Cells(2).Value Is Nothing Then
                    col2 = Format(Val(DataGridView1.Rows(thisrow).Cells(2).Value), "#######0.000")
                Else : col2 = ""
                End If
                If Not DataGridView1.Rows(thisrow).Cells(3).Value Is Nothing Then
                    col3 = Format(Val(DataGridView1.Rows(thisrow).Cells(3).Value), "#######0.000")
                Else : col3 = ""
                End If
                If Not DataGridView1.Rows(thisrow).Cells(4).Value Is Nothing Then
                    col4 = Format(Val(DataGridView1.Rows(thisrow).Cells(4).Value), "#######0.000")
                Else : col4 = ""
                End If
                If Not DataGridView1.Rows(thisrow).Cells(5).Value Is Nothing Then
                    col5 = Format(Val(DataGridView1.Rows(thisrow).Cells(5).Value), "#######0.000")
                Else : col5 = ""
                End If
                If Not DataGridView1.Rows(thisrow).Cells(6).Value Is Nothing Then
                    col6 = Format(Val(DataGridView1.Rows(thisrow).Cells(6).Value), "#######0.000")
                Else : col6 = ""
                End If
                If Not DataGridView1.Rows(thisrow).Cells(7).Value Is Nothing Then
                    col7 = Format(Val(DataGridView1.Rows(thisrow).Cells(7).Value), "#######0.000")
                Else : col7 = ""
                End If
                ' Remarks are written as text without number formatting. Each double quote gets
                ' the same two-single-quote replacement as the header fields.
                col8 = DataGridView1.Rows(thisrow).Cells(8).Value
                line = ""
                If InStr(col8, """") <> 0 Then
                    For x = 1 To Len(col8)
                        cell = Mid(col8, x, 1)
                        If cell = """" Then cell = "''"
                        line = line & cell
                    Next
                    col8 = line
                End If
                ' The nine values go on one line, separated by commas, in grid column order 0 to
                ' 8.
                WriteLine(1, col0, col1, col2, col3, col4, col5, col6, col7, col8)
            Next thisrow

            ' Marking the book saved, creating the HTML and putting the file path in the window
            ' title happen only after every row is written and the file is closed.
            FileClose(1)
            saved = True
            createHTML()
            Me.Text = "Belsavex LevelBook Free v1.0 - [" & SaveFileDialog1.FileName & "]"
        End If

        ' Exit Sub keeps a successful save from falling through into ErrorHandler.
        Exit Sub
' Any failure after the On Error statement lands here. The user is told, and file number 1 is
' closed so a later save can open it again.
ErrorHandler: MessageBox.Show("Unable to save LevelBook - Please try again.", "Error!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        FileClose(1)
    End Sub


End Class
