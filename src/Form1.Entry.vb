' Drives entry of a levelling book held in DataGridView1, one grid row per staff reading, and
' keeps its level columns current. Button1_Click is the central step. In INPUT status it walks a
' state machine through the shared state, currentrow and add_as_new fields: the starting RL, then
' BS, then repeated IS or FS entries, then back to BS. Each row's difference and reduced level are
' computed as it is entered. In any other status it writes an edited value into the cell chosen by
' row and col, and recalculate rebuilds every level from row 0. When a closing level comes with a
' fore sight, both paths spread the misclosure over the rows. NewBook resets all of this shared
' state, and the KeyPress handlers limit the sight boxes to signed numbers with at most three
' decimals.
Imports System.Math

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Index of the grid row that the next entry writes to. After a fore sight it stays on that
    ''' row, so the following back sight shares it as a change point.
    ''' </summary>
    Dim currentrow As Integer
    ''' <summary>
    ''' Working values of the entry path. recalculate declares locals with the same names, so a
    ''' rebuild leaves these untouched.
    ''' </summary>
    Dim diff, backsightval, intersightval, foresightval, misclosure, adjustment, cumulative As Decimal
    ''' <summary>
    ''' INPUT while readings are being appended. Any other value makes Button1_Click overwrite the
    ''' existing cell at row and col instead.
    ''' </summary>
    Dim status As String
    ''' <summary>
    ''' When true, the next RL, IS or FS entry first appends a grid row; IS and FS also advance
    ''' currentrow. When false, the value goes into the current row.
    ''' </summary>
    Dim add_as_new As Boolean
    ''' <summary>
    ''' Grid column of the cell being edited outside INPUT status. Only 0, 1, 2, 5, 7 and 8 are
    ''' acted on.
    ''' </summary>
    Dim col As Integer
    Dim row As Integer
    ''' <summary>
    ''' Cleared after every completed entry. NewBook asks for confirmation before discarding data
    ''' only while this is false.
    ''' </summary>
    Dim saved As Boolean
    Dim savedname As String

    ''' <summary>
    ''' Column layout per the code's use: 0 BS, 1 IS, 2 FS, 3 and 4 the size of the difference from
    ''' the back sight, 5 RL, 6 adjustment, 7 checked or adjusted RL, 8 remarks.
    ''' </summary>
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Accepts the value from whichever box the current state expects. Every early Exit Sub skips
    ''' the closing lines, so add_as_new, saved and the HTML view stay unchanged on those paths.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim y As Integer = 0
        Dim x As Integer = 0
        Dim i As Integer
        If status = "INPUT" Then 'values
            ' The starting level goes into column 5 of the first row. A blank box does nothing.
            If state = "RL" Then 'set RL
                If RL.Text = "" Then Exit Sub
                If add_as_new = True Then DataGridView1.Rows.Add()
                DataGridView1.Rows(currentrow).Cells(5).Value = Val(RL.Text)
                DataGridView1.Rows(currentrow).Cells(8).Value = REMS.Text
                Set_State_to_BS()
                ToolStripStatusLabel1.Text = "Enter First Back Sight"
            ElseIf state = "BS" Then 'set BS
                If BS.Text = "" Then 'No BS value entered
                    ' Deletion is offered only on the last row. Clearing column 0 drops just the
                    ' back sight; the row stays and entry returns to the back sight.
                    If currentrow = DataGridView1.RowCount - 1 Then
                        If MessageBox.Show("Do you wish to DELETE the entry?", "Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                            DataGridView1.Rows(currentrow).Cells(0).Value = Nothing
                            REMS.Enabled = False

                            state = "BS"
                            ToolStripStatusLabel1.Text = "Enter Back Sight"
                            BS.Enabled = True
                            Inter.Enabled = False
                            FS.Enabled = False
                            RL.Enabled = False
                            BS.Focus()
                            Exit Sub
                        End If
                    End If
                    Exit Sub
                Else
                    ' The back sight is written to the current row without adding one. At a change
                    ' point it therefore shares the row with the preceding fore sight.
                    backsightval = Val(BS.Text)
                    DataGridView1.Rows(currentrow).Cells(0).Value = backsightval
                    REMS.Enabled = True

                    Set_State_to_IFS()
                    ToolStripStatusLabel1.Text = "Enter an Intermediate Sight or Fore Sight"
                End If

            ElseIf state = "IFS" Then 'set IS or FS

                ' An intermediate sight takes priority over a fore sight. The GotFocus handlers
                ' clear the other box, so normally only one is filled.
                If Inter.Text <> "" Then 'Calculate diff
                    If add_as_new = True Then
                        DataGridView1.Rows.Add()
                        currentrow = currentrow + 1
                    End If

                    intersightval = Val(Inter.Text)
                    DataGridView1.Rows(currentrow).Cells(1).Value = intersightval
                    DataGridView1.Rows(currentrow).Cells(8).Value = REMS.Text
                    ' Walks upward to the nearest earlier row holding a back sight, because every
                    ' reading is measured against that back sight.
                    For x = currentrow To 1 Step -1
                        If Not IsNothing(DataGridView1.Rows(x - 1).Cells(0).Value) Then
                            backsightval = DataGridView1.Rows(x - 1).Cells(0).Value
                            Exit For
                        End If
                    Next
                    ' RL is later computed as base minus diff, so a negative diff raises the
                    ' level. Its size therefore goes in column 3 for rises and column 4 for falls.
                    ' Example: BS 1.500 and IS 2.000 give diff 0.500, column 4 = 0.500, and a base
                    ' of 100.000 gives 99.500.
                    diff = intersightval - backsightval
                    If diff < 0 Then
                        DataGridView1.Rows(currentrow).Cells(3).Value = Math.Abs(diff)
                        DataGridView1.Rows(currentrow).Cells(4).Value = Nothing
                    Else
                        DataGridView1.Rows(currentrow).Cells(4).Value = Math.Abs(diff)
                        DataGridView1.Rows(currentrow).Cells(3).Value = Nothing
                    End If


                    ' The base level is taken from the nearest row above that has a fore sight,
                    ' which is the change point carrying the back sight. If none is found, y = 1
                    ' stops the search at row 0, where the starting level sits.
                    For y = currentrow To 1 Step -1
                        If Not IsNothing(DataGridView1.Rows(y - 1).Cells(2).Value) Or y = 1 Then
                            DataGridView1.Rows(currentrow).Cells(5).Value = DataGridView1.Rows(y - 1).Cells(5).Value - diff
                            Exit For
                        End If
                    Next

                    ' A new reading invalidates any earlier spread of misclosure, so columns 6 and
                    ' 7 are emptied in every row until a closing level is given again.
                    For i = 0 To DataGridView1.RowCount - 1
                        DataGridView1.Rows(i).Cells(6).Value = Nothing 'VAL ADJ 
                        DataGridView1.Rows(i).Cells(7).Value = Nothing 'ADJUSTED RL
                    Next

                    Inter.Text = ""
                    REMS.Text = ""
                    REMS.Enabled = True
                    state = "IFS"
                    BS.Enabled = False
                    RL.Enabled = False
                    Inter.Enabled = True
                    FS.Enabled = True
                    ' State stays IFS so more intermediate sights or a fore sight can follow the
                    ' same back sight.
                    FS.Focus()

                Else
                    ' Both the intermediate and fore sight boxes are empty here.
                    If FS.Text = "" Then ' No fore sight: offer to delete the current row
                        ' Deletion is offered only when add_as_new is false and the current row
                        ' has no back sight. Every other case leaves the grid as it is.
                        If add_as_new = False Then
                            If DataGridView1.Rows(currentrow).Cells(0).Value = Nothing Then 'row has no BS
                                If MessageBox.Show("Do you wish to DELETE the entry?", "Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then

                                    ' Removes the grid's selected row, moves currentrow back one
                                    ' and reselects column 0 there. Adjustments are cleared
                                    ' because the levels no longer close the same way.
                                    DataGridView1.Rows.Remove(DataGridView1.CurrentRow)
                                    currentrow = currentrow - 1

                                    Inter.Text = ""
                                    REMS.Text = ""
                                    REMS.Enabled = True

                                    state = "IFS"
                                    BS.Enabled = False
                                    RL.Text = ""
                                    RL.Enabled = False
                                    Inter.Enabled = True
                                    FS.Enabled = True
                                    For i = 0 To DataGridView1.RowCount - 1
                                        DataGridView1.Rows(i).Cells(6).Value = Nothing 'VAL ADJ 
                                        DataGridView1.Rows(i).Cells(7).Value = Nothing 'ADJUSTED RL
                                    Next
                                    DataGridView1.CurrentCell = DataGridView1(0, currentrow)

                                    ToolStripStatusLabel1.Text = "Enter an Intermediate Sight or Fore Sight"
                                    FS.Focus()
                                    add_as_new = True
                                    Exit Sub
                                End If
                                Exit Sub
                            End If
                            ' A row with a back sight is neither removed nor given a fore sight.
                            Exit Sub
                        Else
                            Exit Sub
                        End If
                    End If

                    'Fore sight has a value
                    If add_as_new = True Then
                        DataGridView1.Rows.Add()
                        currentrow = currentrow + 1
                    End If
                    ' The fore sight is stored before the searches below. Both searches start one
                    ' row up, so this row's own fore sight is never taken as its base.
                    foresightval = Val(FS.Text)
                    DataGridView1.Rows(currentrow).Cells(2).Value = foresightval
                    DataGridView1.Rows(currentrow).Cells(8).Value = REMS.Text
                    For x = currentrow To 1 Step -1
                        If Not IsNothing(DataGridView1.Rows(x - 1).Cells(0).Value) Then
                            backsightval = DataGridView1.Rows(x - 1).Cells(0).Value
                            Exit For
                        End If
                    Next

                    ' Same rise and fall rule as for an intermediate sight, with the fore sight in
                    ' place of the intermediate reading.
                    diff = foresightval - backsightval
                    If diff < 0 Then
                        DataGridView1.Rows(currentrow).Cells(3).Value = Math.Abs(diff)
                        DataGridView1.Rows(currentrow).Cells(4).Value = Nothing
                    Else
                        DataGridView1.Rows(currentrow).Cells(4).Value = Math.Abs(diff)
                        DataGridView1.Rows(currentrow).Cells(3).Value = Nothing
                    End If

                    For x = currentrow To 1 Step -1
                        If Not IsNothing(DataGridView1.Rows(x - 1).Cells(2).Value) Or x = 1 Then
                            DataGridView1.Rows(currentrow).Cells(5).Value = DataGridView1.Rows(x - 1).Cells(5).Value - diff
                            Exit For
                        End If
                    Next

                    ' A level typed with the fore sight is treated as a known closing level. It is
                    ' stored in column 7 and compared with the computed level in column 5.
                    If RL.Text <> "" Then 'Misclosure 
                        DataGridView1.Rows(currentrow).Cells(7).Value = Val(RL.Text)

                        If DataGridView1.Rows(currentrow).Cells(5).Value <> DataGridView1.Rows(currentrow).Cells(7).Value Then 'RL does not match calculated 

                            ' Misclosure is known minus computed, rounded half away from zero to 3
                            ' decimals. It is then divided by RowCount - 1, so each row after the
                            ' first takes one more equal share than the row before it.
                            misclosure = Val(DataGridView1.Rows(currentrow).Cells(7).Value) - Val(DataGridView1.Rows(currentrow).Cells(5).Value)
                            misclosure = Math.Round(misclosure, 3, MidpointRounding.AwayFromZero)
                            adjustment = misclosure / (DataGridView1.RowCount - 1)
                            cumulative = adjustment
                            DataGridView1.Rows(0).Cells(6).Value = Nothing
                            DataGridView1.Rows(0).Cells(7).Value = DataGridView1.Rows(0).Cells(5).Value
                            If misclosure < 0 Then

                                ' Cumulative shares are rounded up in size to the next 0.001 and
                                ' keep their negative sign. Example: -0.010 over 4 rows gives an
                                ' adjustment of about -0.00333, so rows 1 and 2 get -0.004 and
                                ' -0.007, subtracted from their computed levels.
                                For x = 1 To DataGridView1.RowCount - 2

                                    DataGridView1.Rows(x).Cells(6).Value = -(Math.Ceiling(Math.Abs(cumulative) * 1000) / 1000)
                                    If x <> DataGridView1.RowCount - 1 Then

                                        DataGridView1.Rows(x).Cells(7).Value = DataGridView1.Rows(x).Cells(5).Value - (Math.Ceiling(Math.Abs(cumulative) * 1000) / 1000)
                                    End If
                                    cumulative = cumulative + adjustment
                                Next
                            Else
                                ' Positive misclosure: +0.010 over 4 rows gives shares of +0.004
                                ' and +0.007, which are added to the computed levels of rows 1 and
                                ' 2.
                                For x = 1 To DataGridView1.RowCount - 2

                                    DataGridView1.Rows(x).Cells(6).Value = (Math.Ceiling(cumulative * 1000) / 1000)

                                    If x <> DataGridView1.RowCount - 1 Then
                                        DataGridView1.Rows(x).Cells(7).Value = DataGridView1.Rows(x).Cells(5).Value + (Math.Ceiling(cumulative * 1000) / 1000)
                                    End If
                                    cumulative = cumulative + adjustment
                                Next
                            End If

                            ' The last row shows the whole misclosure. Its column 7 keeps the
                            ' entered closing level rather than a computed one.
                            DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(6).Value = Math.Round(misclosure, 3, MidpointRounding.AwayFromZero)

                        Else

                            ' The computed level already matches the closing level. Each row after
                            ' the first gets the text 0.000 as its adjustment, and its adjusted
                            ' level equals its computed one. The last row keeps the entered
                            ' closing level.
                            DataGridView1.Rows(0).Cells(6).Value = Nothing
                            DataGridView1.Rows(0).Cells(7).Value = DataGridView1.Rows(0).Cells(5).Value

                            For x = 1 To DataGridView1.RowCount - 1

                                DataGridView1.Rows(x).Cells(6).Value = "0.000"
                                If x <> DataGridView1.RowCount - 1 Then
                                    DataGridView1.Rows(x).Cells(7).Value = DataGridView1.Rows(x).Cells(5).Value
                                End If

                            Next
                        End If

                    Else
                        ' Without a closing level, no adjustment is shown anywhere.
                        For i = 0 To DataGridView1.RowCount - 1
                            DataGridView1.Rows(i).Cells(6).Value = Nothing 'VAL ADJ 
                            DataGridView1.Rows(i).Cells(7).Value = Nothing 'ADJUSTED RL
                        Next
                    End If

                    ' After a fore sight the next input is a back sight on this same row, which
                    ' makes the row a change point.
                    FS.Text = ""
                    REMS.Enabled = False
                    state = "BS"
                    ToolStripStatusLabel1.Text = "Enter Back Sight"
                    BS.Enabled = True
                    Inter.Enabled = False
                    FS.Enabled = False
                    RL.Enabled = False
                    BS.Focus()
                End If
            End If
            ' Runs after every INPUT step that did not exit early.
            clearinput()
        Else
            ' Edit path: the box matching col supplies the value, which is written at row and col
            ' before recalculate rebuilds all levels. A blank box leaves the cell unchanged.
            If col = 0 Then 'BS

                If BS.Text <> "" Then
                    DataGridView1.Rows(row).Cells(col).Value = Val(BS.Text)
                    recalculate()
                Else
                    Exit Sub
                End If

            ElseIf col = 1 Then 'Inter

                If Inter.Text <> "" Then
                    DataGridView1.Rows(row).Cells(col).Value = Val(Inter.Text)
                    recalculate()
                Else
                    Exit Sub
                End If

            ElseIf col = 2 Then 'FS

                If FS.Text <> "" Then
                    DataGridView1.Rows(row).Cells(col).Value = Val(FS.Text)
                    recalculate()
                Else
                    Exit Sub
                End If

            ElseIf col = 5 Then 'RL

                If RL.Text <> "" Then
                    DataGridView1.Rows(row).Cells(col).Value = Val(RL.Text)
                    recalculate()
                Else
                    Exit Sub
                End If

            ElseIf col = 7 Then 'Checked RL


                ' The checked level is typed in the RL box too, so columns 5 and 7 are both edited
                ' from it.
                If RL.Text <> "" Then
                    DataGridView1.Rows(row).Cells(col).Value = Val(RL.Text)
                    recalculate()
                Else
                    Exit Sub
                End If
            ElseIf col = 8 Then 'REMS
                ' Remarks do not affect any level, so no recalculation follows.
                DataGridView1.Rows(row).Cells(col).Value = REMS.Text
            End If
        End If
        ' A completed entry sets the next reading to append a row, marks the book unsaved and then
        ' calls createHTML.
        add_as_new = True
        saved = False
        createHTML()
    End Sub

    Private Sub ToolStripButton1_Click(sender As System.Object, e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub Form1_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Panel3.Top = 50
        Panel3.Height = Me.Height - 115

        createHTML()
        RL.Focus()
    End Sub

    ''' <summary>
    ''' Focusing the fore sight box empties the intermediate box, because Button1_Click prefers an
    ''' intermediate value when one is present. The level box opens only in INPUT status, so a
    ''' closing level can go with the fore sight.
    ''' </summary>
    Private Sub FS_GotFocus(sender As Object, e As System.EventArgs) Handles FS.GotFocus
        If status = "INPUT" Then
            RL.Enabled = True
        End If
        Inter.Text = ""
    End Sub

    ''' <summary>
    ''' Focusing the intermediate box clears and locks the level box and clears the fore sight box,
    ''' because a closing level applies only to a fore sight.
    ''' </summary>
    Private Sub Inter_GotFocus(sender As Object, e As System.EventArgs) Handles Inter.GotFocus
        RL.Enabled = False
        RL.Text = ""
        FS.Text = ""
    End Sub

    Private Sub ToolStripButton2_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton2.Click
        DetailsShowHide()
    End Sub

    Private Sub ExitToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        closeapp()
    End Sub

    Private Sub ShowHideToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ShowHideToolStripMenuItem.Click
        DetailsShowHide()
    End Sub

    ''' <summary>
    ''' Returns the form to its starting state. It asks first only when the book is marked unsaved;
    ''' answering No leaves everything as it was.
    ''' </summary>
    Private Sub NewBook()
        If saved = False Then
            If MessageBox.Show("All unsaved data will be lost - Do you wish to continue?", "New LevelBook", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.No Then
                Exit Sub
            End If
        End If
        ' Numeric fields set to Nothing become 0. State RL with currentrow 0 makes the next
        ' Button1 click put the starting level into a new first row.
        state = "RL"
        currentrow = 0
        diff = Nothing
        backsightval = Nothing
        intersightval = Nothing
        foresightval = Nothing

        misclosure = Nothing
        adjustment = Nothing
        cumulative = Nothing
        status = "INPUT"
        add_as_new = True
        col = Nothing
        row = Nothing

        DataGridView1.Rows.Clear()
        BS.Text = ""
        BS.Enabled = False
        Inter.Text = ""
        Inter.Enabled = False
        FS.Text = ""
        FS.Enabled = False

        RL.Text = ""
        RL.Enabled = True
        REMS.Text = ""
        REMS.Enabled = True
        TextBox1.Text = ""
        TextBox2.Text = ""
        TextBox3.Text = ""
        TextBox4.Text = ""
        TextBox5.Text = ""
        TextBox6.Text = ""


        Panel1.BackColor = Drawing.Color.DarkSeaGreen
        ' An empty book has nothing to lose, so it counts as saved.
        saved = True
        savedname = ""
        createHTML()
        Me.Text = "Belsavex LevelBook Free v1.0 - [Unsaved]"
        ToolStripStatusLabel1.Text = "Enter Reduced Level  And optional remarks for first Back Sight"
        RL.Focus()
    End Sub

    Private Sub ToolStripButton5_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton5.Click
        NewBook()
    End Sub

    Private Sub NewToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles NewToolStripMenuItem.Click
        NewBook()
    End Sub

    Private Sub ToolStripButton7_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton7.Click
        closeapp()
    End Sub

    ''' <summary>
    ''' Rebuilds the difference and level columns for every row, starting from row 0's level and
    ''' back sight, then redoes the misclosure spread. Empty cells read as 0 in the Decimal
    ''' arithmetic.
    ''' </summary>
    Private Sub recalculate()

        Dim x As Integer = 0
        Dim intersightval, foresightval, backsightval, diff, misclosure, adjustment, cumulative As Decimal
        Dim y As Integer

        Dim reducedlevel As Decimal




        diff = Nothing
        backsightval = Nothing
        intersightval = Nothing
        foresightval = Nothing
        misclosure = Nothing
        adjustment = Nothing
        cumulative = Nothing

        reducedlevel = DataGridView1.Rows(0).Cells(5).Value
        backsightval = DataGridView1.Rows(0).Cells(0).Value

        ' An intermediate row uses the current back sight. A fore sight row computes diff first,
        ' then takes that row's own back sight for the rows after it.
        For x = 1 To DataGridView1.RowCount - 1 'cycle throught the grid
            If Not DataGridView1.Rows(x).Cells(1).Value Is Nothing Then 'intersight value exists
                intersightval = DataGridView1.Rows(x).Cells(1).Value
                diff = intersightval - backsightval
            Else
                foresightval = DataGridView1.Rows(x).Cells(2).Value
                diff = foresightval - backsightval
                backsightval = DataGridView1.Rows(x).Cells(0).Value
            End If

            If diff < 0 Then
                DataGridView1.Rows(x).Cells(3).Value = Math.Abs(diff)
                DataGridView1.Rows(x).Cells(4).Value = Nothing
            Else
                DataGridView1.Rows(x).Cells(4).Value = Math.Abs(diff)
                DataGridView1.Rows(x).Cells(3).Value = Nothing
            End If
            ' Every row's level is the base minus diff, but the base advances only on rows with a
            ' fore sight. Intermediate sights between change points therefore share one base.
            DataGridView1.Rows(x).Cells(5).Value = reducedlevel - diff

            If Not DataGridView1.Rows(x).Cells(2).Value Is Nothing Then
                reducedlevel = DataGridView1.Rows(x).Cells(5).Value
            End If

        Next

        ' After the loop x equals RowCount, so x - 1 is the last row. A closing level is looked
        ' for only there, and a column 7 value that Val reads as 0 skips the adjustment.
        If Val(DataGridView1.Rows(x - 1).Cells(7).Value) <> 0 Then
            If DataGridView1.Rows(x - 1).Cells(7).Value <> DataGridView1.Rows(x - 1).Cells(5).Value Then
                misclosure = DataGridView1.Rows(x - 1).Cells(7).Value - DataGridView1.Rows(x - 1).Cells(5).Value
                misclosure = Math.Round(misclosure, 3, MidpointRounding.AwayFromZero)
                ' Same equal, cumulative, rounded-up spread as the entry path uses when a fore
                ' sight closes the book.
                adjustment = misclosure / (DataGridView1.RowCount - 1)
                cumulative = adjustment
                DataGridView1.Rows(0).Cells(6).Value = Nothing
                DataGridView1.Rows(0).Cells(7).Value = DataGridView1.Rows(0).Cells(5).Value
                If misclosure < 0 Then

                    For y = 1 To DataGridView1.RowCount - 2
                        DataGridView1.Rows(y).Cells(6).Value = -(Math.Ceiling(Math.Abs(cumulative) * 1000) / 1000)
                        If y <> DataGridView1.RowCount - 1 Then
                            DataGridView1.Rows(y).Cells(7).Value = DataGridView1.Rows(y).Cells(5).Value - (Math.Ceiling(Math.Abs(cumulative) * 1000) / 1000)
                        End If
                        cumulative = cumulative + adjustment
                    Next
                Else
                    For y = 1 To DataGridView1.RowCount - 2
                        DataGridView1.Rows(y).Cells(6).Value = (Math.Ceiling(cumulative * 1000) / 1000)
                        If y <> DataGridView1.RowCount - 1 Then
                            DataGridView1.Rows(y).Cells(7).Value = DataGridView1.Rows(y).Cells(5).Value + (Math.Ceiling(cumulative * 1000) / 1000)
                        End If
                        cumulative = cumulative + adjustment
                    Next
                End If

                DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(6).Value = Math.Round(misclosure, 3, MidpointRounding.AwayFromZero)
            Else

                DataGridView1.Rows(0).Cells(6).Value = Nothing
                DataGridView1.Rows(0).Cells(7).Value = DataGridView1.Rows(0).Cells(5).Value

                For y = 1 To DataGridView1.RowCount - 1

                    DataGridView1.Rows(y).Cells(6).Value = "0.000"
                    If y <> DataGridView1.RowCount - 1 Then
                        DataGridView1.Rows(y).Cells(7).Value = DataGridView1.Rows(y).Cells(5).Value
                    End If

                Next
            End If
        End If
    End Sub


    ''' <summary>
    ''' Filters keys so the back sight box holds a number with an optional leading minus and at most
    ''' three decimals. Chr(48) to Chr(57) are the digits; Chr(46), Chr(8) and Chr(45) are point,
    ''' backspace and minus.
    ''' </summary>
    Private Sub BS_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles BS.KeyPress
        Dim dp As Integer
        If e.KeyChar < Chr(48) Or e.KeyChar > Chr(57) Then      'not 0 to 9
            If e.KeyChar <> Chr(46) And e.KeyChar <> Chr(8) And e.KeyChar <> Chr(45) Then   'not point backspace or negative
                e.Handled = True 'disallow this character
            Else
                ' A minus is accepted only while the box is still empty, so it can only be the
                ' first character.
                If e.KeyChar = Chr(45) And Len(BS.Text) > 0 Then e.Handled = True
                If e.KeyChar = Chr(46) Then
                    ' A point typed into an empty box becomes the text 0. and the key itself is
                    ' dropped. The check after it then refuses any point when one already exists.
                    If Len(BS.Text) = 0 Then
                        e.Handled = True
                        BS.Text = "0."
                        BS.SelectionStart = 3
                    End If
                    dp = InStr(BS.Text, ".")
                    If dp <> 0 Then e.Handled = True
                End If
            End If
        Else 'numeric
            ' With a point present, a digit before it is refused once six characters precede the
            ' point (InStr 7 or more). A digit after it is refused once three decimals exist: in
            ' 1.234, InStr is 2 and Len is 5, and 2 < 3 blocks a fourth. Without a point, up to
            ' eight characters are allowed.
            dp = InStr(BS.Text, ".") 'look for DP, force 3dp
            If dp <> 0 Then
                If BS.SelectionStart < InStr(BS.Text, ".") Then
                    If InStr(BS.Text, ".") > 6 Then e.Handled = True
                End If
                If InStr(BS.Text, ".") < Len(BS.Text) - 2 Then
                    If BS.SelectionStart > InStr(BS.Text, ".") - 1 Then e.Handled = True
                End If
            Else
                If Len(BS.Text) > 7 Then e.Handled = True
            End If
        End If
    End Sub


    ''' <summary>
    ''' Applies the same key filter as BS_KeyPress to the intermediate sight box, with the same
    ''' limits on sign, point and digit counts.
    ''' </summary>
    Private Sub Inter_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Inter.KeyPress
        Dim dp As Integer
        If e.KeyChar < Chr(48) Or e.KeyChar > Chr(57) Then      'not 0 to 9
            If e.KeyChar <> Chr(46) And e.KeyChar <> Chr(8) And e.KeyChar <> Chr(45) Then   'not point backspace or negative
                e.Handled = True 'disallow this character
            Else
                If e.KeyChar = Chr(45) And Len(Inter.Text) > 0 Then e.Handled = True
                If e.KeyChar = Chr(46) Then
                    If Len(Inter.Text) = 0 Then
                        e.Handled = True
                        Inter.Text = "0."
                        Inter.SelectionStart = 3
                    End If
                    dp = InStr(Inter.Text, ".")
                    If dp <> 0 Then e.Handled = True
                End If
            End If
        Else 'numeric
            dp = InStr(Inter.Text, ".") 'look for DP, force 3dp
            If dp <> 0 Then
                If Inter.SelectionStart < InStr(Inter.Text, ".") Then
                    If InStr(Inter.Text, ".") > 6 Then e.Handled = True
                End If
                If InStr(Inter.Text, ".") < Len(Inter.Text) - 2 Then
                    If Inter.SelectionStart > InStr(Inter.Text, ".") - 1 Then e.Handled = True
                End If
            Else
                If Len(Inter.Text) > 7 Then e.Handled = True
            End If
        End If
    End Sub

End Class
