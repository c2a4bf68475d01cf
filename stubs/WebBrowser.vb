' Stand-in for System.Windows.Forms.WebBrowser where Mono has no browser engine (every OS but
' Windows). It is not a browser and not a printer: it keeps the page it is given, shows the page's
' text, shows that text in a window for print preview and page setup, and prints by writing the
' page to print.html in the temp folder.
Namespace Global.System.Windows.Forms

    Public Class WebBrowser
        Inherits Panel

        Private page As String = ""
        Private ReadOnly view As New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Vertical, .Dock = DockStyle.Fill}

        Public Sub New()
            Controls.Add(view)
        End Sub

        Public Property DocumentText As String
            Get
                Return page
            End Get
            Set(value As String)
                page = value
                view.Text = PageText(value)
            End Set
        End Property

        ' The page is taken in full when it is set, so it is always loaded.
        Public ReadOnly Property ReadyState As WebBrowserReadyState
            Get
                Return WebBrowserReadyState.Complete
            End Get
        End Property

        Public Sub ShowPrintPreviewDialog()
            ShowPage("Print Preview")
        End Sub

        Public Sub ShowPageSetupDialog()
            ShowPage("Page Setup")
        End Sub

        Public Sub ShowPrintDialog()
            Dim printed As String = IO.Path.Combine(IO.Path.GetTempPath(), "print.html")
            IO.File.WriteAllText(printed, page)
            ShowPage(printed)
        End Sub

        Private Sub ShowPage(title As String)
            Using window As New Form With {.Text = title, .Size = New Drawing.Size(700, 500), .StartPosition = FormStartPosition.CenterParent}
                window.Controls.Add(New WebBrowser With {.Dock = DockStyle.Fill, .DocumentText = page})
                window.ShowDialog(FindForm())
            End Using
        End Sub

        Private Shared Function PageText(html As String) As String
            Dim options As Global.System.Text.RegularExpressions.RegexOptions = Global.System.Text.RegularExpressions.RegexOptions.IgnoreCase Or Global.System.Text.RegularExpressions.RegexOptions.Singleline
            Dim shown As String = Global.System.Text.RegularExpressions.Regex.Replace(html, "<style.*?</style>", "", options)
            shown = Global.System.Text.RegularExpressions.Regex.Replace(shown, "<(br|p|li|tr)\b[^>]*>", vbCrLf, options)
            shown = Global.System.Text.RegularExpressions.Regex.Replace(shown, "<td\b[^>]*>", vbTab, options)
            shown = Global.System.Text.RegularExpressions.Regex.Replace(shown, "<[^>]*>", "", options)
            Return Net.WebUtility.HtmlDecode(shown)
        End Function
    End Class
End Namespace
