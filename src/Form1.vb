' Windows Forms window for entering survey readings into a grid with Backsight, Intersight,
' Foresight, Rise, Fall, ReducedLevel, adj, adjRL and Remarks columns, plus file, print and help
' controls. Five text boxes take one reading at a time. The state field and its two setters decide
' which boxes accept input: the BS state opens only BS, and the IFS state opens Inter and FS.
' clearinput empties the boxes between entries, and DetailsShowHide swaps the details panel in or
' out and resizes the grid panel to fill the space.
Imports System.Drawing.Printing
Imports Microsoft.Win32
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents RL As System.Windows.Forms.TextBox
    Friend WithEvents FS As System.Windows.Forms.TextBox
    Friend WithEvents Inter As System.Windows.Forms.TextBox
    Friend WithEvents BS As System.Windows.Forms.TextBox
    Friend WithEvents REMS As System.Windows.Forms.TextBox
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser
    Friend WithEvents ToolStripButton9 As System.Windows.Forms.ToolStripButton
    Friend WithEvents PageSetupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents PageSetupToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintPreviewToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton11 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton10 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Backsight As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Intersight As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Foresight As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Rise As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Fall As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ReducedLevel As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents adj As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents adjRL As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Remarks As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DisclaimerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveAsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Holds "BS" or "IFS", set only by the two state methods below, to record which entry step is
    ''' active.
    ''' </summary>
    Private state As String

    ''' <summary>
    ''' Blanks all five entry boxes but leaves their Enabled flags and the state field untouched.
    ''' </summary>
    Private Sub clearinput()
        BS.Text = ""
        Inter.Text = ""
        FS.Text = ""
        RL.Text = ""
        REMS.Text = ""
    End Sub


    ''' <summary>
    ''' In both branches the bottom of Panel3 lands at Me.Height - 65 (155 - 220 and 50 - 115), so
    ''' only its top moves. For example, with a form height of 600 the panel is 380 high when
    ''' details show and 485 when hidden.
    ''' </summary>
    Private Sub DetailsShowHide()
        If Panel2.Visible = False Then
            Panel2.Visible = True
            Panel3.Top = 155
            Panel3.Height = Me.Height - 220
            ' The caption always names the action the next click will take.
            ToolStripButton2.Text = "Hide Survey Details"
        Else
            Panel2.Visible = False
            Panel3.Top = 50
            Panel3.Height = Me.Height - 115
            ToolStripButton2.Text = "Show Survey Details"
        End If

    End Sub

    Private Sub closeapp()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Leaves BS as the only enabled box, so one reading must go in before the others open.
    ''' </summary>
    Private Sub Set_State_to_BS()
        state = "BS"
        REMS.Enabled = False
        BS.Enabled = True
        Inter.Enabled = False
        FS.Enabled = False
        RL.Enabled = False
        ' Focus comes after enabling, since a disabled box cannot take focus.
        BS.Focus()
    End Sub

    ''' <summary>
    ''' REMS is not touched here, so it keeps whatever Enabled value it had before, which is
    ''' disabled when coming from the BS state.
    ''' </summary>
    Private Sub Set_State_to_IFS()
        state = "IFS"
        BS.Enabled = False
        Inter.Enabled = True
        RL.Enabled = False
        FS.Enabled = True
        FS.Focus()
    End Sub


End Class
