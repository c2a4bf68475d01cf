Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the meeting details and every grid row to the file named in savedname, then builds
    ''' the HTML report. With no name yet it goes to Save As instead.
    ''' </summary>
    Private Sub SaveLevelBook()
        ' Any error jumps to the handler, which shows a message and closes file number 1, so the
        ' next save can open that number again.
        On Error GoTo ErrorHandler
        ' In VB a Nothing string compares equal to "", so an unset name also takes the Save As
        ' path.
        If savedname <> "" Then
            Dim thisrow As Integer
            Dim lenstring As Integer
            Dim [char] As String
            Dim newstring As String
            Dim iCount As Integer
            Dim col0, col1, col2, col3, col4, col5, col6, col7 As Object
            Dim col8 As String
            SaveFileDialog1.Filter =
"LevelBook Files (*.lev*)|*.lev"
            SaveFileDialog1.FileName = ""
            ' Check LevelBook is not empty.
            If DataGridView1.RowCount = 0 Then
                MessageBox.Show("Unable to save LevelBook - contains no data.", "Error!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            ' === Detail Section ===
            ' Check input data in DETAIL SECTION for speech marks and replace with apostrophes.
            ' a) Survey Title
            newstring = ""
            ' Text with no double quote is left as it is, without rebuilding it.
            If InStr(TextBox1.Text, Chr(34)) <> 0 Then
                lenstring = Len(TextBox1.Text)
                For iCount = 1 To lenstring
                    [char] = Mid(TextBox1.Text, iCount, 1)
                    ' Each double quote becomes two apostrophes, so the text grows by one
                    ' character per quote. For example, 4 characters with 2 quotes become 6.
                    If [char] = Chr(34) Then [char] = "''"
                    newstring = newstring & [char]
                Next
                ' The replacement is written back into the text box, so the user sees the saved
                ' form.
                TextBox1.Text = newstring
            End If
            ' b) Surveyor
            newstring = ""
            If InStr(TextBox2.Text, Chr(34)) <> 0 Then
                lenstring = Len(TextBox2.Text)
                For iCount = 1 To lenstring
                    [char] = Mid(TextBox2.Text, iCount, 1)
                    If [char] = Chr(34) Then [char] = "''"
                    newstring = newstring & [char]
                Next
                TextBox2.Text = newstring
            End If
            ' c) Assistant
            newstring = ""
            If InStr(TextBox3.Text, Chr(34)) <> 0 Then
                lenstring = Len(TextBox3.Text)
                For iCount = 1 To lenstring
                    [char] = Mid(TextBox3.Text, iCount, 1)
                    If [char] = Chr(34) Then [char] = "''"
                    newstring = newstring & [char]
                Next
                TextBox3.Text = newstring
            End If
            ' d) Date
            newstring = ""
            If InStr(TextBox4.Text, Chr(34)) <> 0 Then
                lenstring = Len(TextBox4.Text)
                For iCount = 1 To lenstring
                    [char] = Mid(TextBox4.Text, iCount, 1)
                    If [char] = Chr(34) Then [char] = "''"
                    newstring = newstring & [char]
                Next
                TextBox4.Text = newstring
            End If
            ' e) Location
            newstring = ""
            If InStr(TextBox5.Text, Chr(34)) <> 0 Then
                lenstring = Len(TextBox5.Text)
                For iCount = 1 To lenstring
                    [char] = Mid(TextBox5.Text, iCount, 1)
                    If [char] = Chr(34) Then [char] = "''"
                    newstring = newstring & [char]
                Next
                TextBox5.Text = newstring
            End If
            ' f) Comments
            newstring = ""
            If InStr(TextBox6.Text, Chr(34)) <> 0 Then
                lenstring = Len(TextBox6.Text)
                For iCount = 1 To lenstring
                    [char] = Mid(TextBox6.Text, iCount, 1)
                    If [char] = Chr(34) Then [char] = "''"
                    newstring = newstring & [char]
                Next
                TextBox6.Text = newstring
            End If
            ' === Readings ===
            ' The readings are stored as text to allow future manipulation in other programs - speech
            ' marks in the remarks are doubled to '' and need to be replaced with single quotes on
            ' input. Empty cells are left blank.
            FileOpen(1, savedname, OpenMode.Output)
            ' The file layout is fixed: this header, six detail lines, the row count, then one
            ' line of nine fields per row.
            WriteLine(1, "BELSAVEX LEVELBOOK DATA")
            WriteLine(1, TextBox1.Text)
            WriteLine(1, TextBox2.Text)
            WriteLine(1, TextBox3.Text)
            WriteLine(1, TextBox4.Text)
            WriteLine(1, TextBox5.Text)
            WriteLine(1, TextBox6.Text)
            ' The row count comes before the rows so the number of row lines is known in advance.
            WriteLine(1, DataGridView1.RowCount)
            For thisrow = 0 To DataGridView1.RowCount - 1
                ' Write out each row in datagridview to .lev file.
                ' Write row a) Back Sight
                If DataGridView1.Rows(thisrow).Cells(0).Value IsNot Nothing Then
                    ' Val reads only the leading number in the cell, so text with no leading
                    ' number is saved as 0.000. The format gives three decimals, so 3.14159 is
                    ' saved as 3.142 and 0.5 as 0.500.
                    col0 = Format(Val(DataGridView1.Rows(thisrow).Cells(0).Value), "#######0.000")
                Else
                    ' An empty cell is written as an empty field, so each row keeps all nine
                    ' fields.
                    col0 = ""
                End If
                ' Write row b) Intermediate
                If DataGridView1.Rows(thisrow).Cells(1).Value IsNot Nothing Then
                    col1 = Format(Val(DataGridView1.Rows(thisrow).Cells(1).Value), "#######0.000")
                Else
                    col1 = ""
                End If
                ' Write row c) Fore Sight
                If DataGridView1.Rows(thisrow).Cells(2).Value IsNot Nothing Then
                    col2 = Format(Val(DataGridView1.Rows(thisrow).Cells(2).Value), "#######0.000")
                Else
                    col2 = ""
                End If
                ' Write row d) Rise
                If DataGridView1.Rows(thisrow).Cells(3).Value IsNot Nothing Then
                    col3 = Format(Val(DataGridView1.Rows(thisrow).Cells(3).Value), "#######0.000")
                Else
                    col3 = ""
                End If
                ' Write row e) Fall
                If DataGridView1.Rows(thisrow).Cells(4).Value IsNot Nothing Then
                    col4 = Format(Val(DataGridView1.Rows(thisrow).Cells(4).Value), "#######0.000")
                Else
                    col4 = ""
                End If
                ' Write row f) Reduced Level
                If DataGridView1.Rows(thisrow).Cells(5).Value IsNot Nothing Then
                    col5 = Format(Val(DataGridView1.Rows(thisrow).Cells(5).Value), "#######0.000")
                Else
                    col5 = ""
                End If
                ' Write row g) Adj
                If DataGridView1.Rows(thisrow).Cells(6).Value IsNot Nothing Then
                    col6 = Format(Val(DataGridView1.Rows(thisrow).Cells(6).Value), "#######0.000")
                Else
                    col6 = ""
                End If
                ' Write row h) Adj RL
                If DataGridView1.Rows(thisrow).Cells(7).Value IsNot Nothing Then
                    col7 = Format(Val(DataGridView1.Rows(thisrow).Cells(7).Value), "#######0.000")
                Else
                    col7 = ""
                End If
                ' Write row i) Remarks & check for speech marks - convert to '' to allow save.
                col8 = DataGridView1.Rows(thisrow).Cells(8).Value
                newstring = ""
                If InStr(col8, Chr(34)) <> 0 Then
                    lenstring = Len(col8)
                    For iCount = 1 To lenstring
                        [char] = Mid(col8, iCount, 1)
                        If [char] = Chr(34) Then [char] = "''"
                        newstring = newstring & [char]
                    Next
                    col8 = newstring
                End If
                ' WriteLine puts each string inside double quotes and separates fields with
                ' commas. That is why quotes in the remarks are replaced first.
                WriteLine(1, col0, col1, col2, col3, col4, col5, col6, col7, col8)
            Next
            ' Close the .lev file, set saved and create HTML.
            FileClose(1)
            ' saved is set before createHTML runs. An error raised there still shows the failure
            ' message, even though the file has been written.
            saved = True
            createHTML()
            Me.Text = "Belsavex LevelBook Free v1.0 - [" & savedname & "]"
        Else
            SaveLevelBookAs()
        End If
        Exit Sub
ErrorHandler:
        MessageBox.Show("Unable to save LevelBook - Please try again.", "Error!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        FileClose(1)
    End Sub
    Private Sub SaveAsToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SaveAsToolStripMenuItem.Click
        SaveLevelBookAs()
    End Sub
End Class
