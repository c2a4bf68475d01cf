''' <summary>
''' A help window that builds its whole user guide as one HTML string when the form loads and shows
''' it in the embedded browser control. The guide covers data entry, the rise-and-fall sign rule,
''' closing and misclosure, editing, and field technique. A button prints whatever document the
''' browser holds at the time. Nothing is read from disk or any other resource, so any change to the
''' guide text is made by editing the string literals in create_html.
''' </summary>
Public Class help

    ''' <summary>
    ''' Runs once when the form first loads, so the guide is rebuilt each time a new instance of
    ''' this form is shown.
    ''' </summary>
    Private Sub help_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        create_html()
    End Sub

    ''' <summary>
    ''' Builds the page by appending fixed literals in reading order, then hands the finished string
    ''' to the browser in a single assignment. The browser therefore never sees a partial page.
    ''' </summary>
    Private Sub create_html()
        Dim instr As String = ""
        ' Assigning here discards the empty initial value. Every later line appends with +=, so
        ' the order of the statements below is the order the sections appear on screen.
        instr = "<html><head>"
        ' The body rule sets the base text to 12px. The <font size> tags used for the title and
        ' section headings override it locally.
        instr += "<style>body {color:#000; font-family:arial,verdana,sans-serif; font-size:12px;}</style>"
        instr += "<style>table {color:#000; font-family:arial,verdana,sans-serif; font-size:10px;}</style>"
        instr += "</head>"
        instr += "<body>"
        instr += "<font size=3><B>Welcome to Belsavex LevelBook Free v1.0</B></font><br><br>"
        ' Product wording lives only in this literal. A new edition name or feature list must be
        ' changed here by hand.
        instr += "This version of <B>Belsavex LevelBook v1.0</B> is intended for evaluation purposes only.  If, after evaluation, you intend to continue to use this application then you must purchase a copy of <B>Belsavex LevelBook Pro v1.0</B> which has additional features such as a graphical representation of the level run, and the ability to personalise your print-outs with your logo / contact details and print out booking sheets.<br><br>"
        instr += "For more information please visit www.fieldbook-tools.example</a><br><br>"

        instr += "If you are familiar with using a standard level book (rise and fall method) then you should find using <B>Belsavex LevelBook</b> intuitive, as the process has been designed to mimic the experience as closely as possible<br><br>"

        ' Each section follows the same pattern: a size-2 bold heading, a <br>, then paragraphs
        ' ended by a double break. New sections should copy this pattern so their spacing matches.
        instr += "<font size=2><B>Before You Begin</B></font><br>"
        instr += "The program file is self-contained and requires no installation.  However, during use the program creates temporary files in a folder that is created in the same location as the program file.  This location therefore will need to allow both read and write access.<BR><BR>"

        instr += "<font size=2><B>Getting Started</B></font><br>"
        instr += "Start by entering into the input box labelled <I>Reduced Level</I> the Reduced Level of the point that you are taking your first Back Sight to.  Optionally, any remarks such as the name or description of the point should be entered into the input box labelled <I>Remarks</I>. Once this information has been entered either single left click the button labelled <I>Enter</I> or press the Enter (Return) key on the keyboard.  The values entered will appear in the appropriate cells of the main grid and the <I>Back Sight</I> input box will become available.<BR><BR>"

        instr += "<font size=2><B>Entering Back Sights</B></font><br>"
        instr += "The Back Sight to the first point can now be entered.  You will notice that values can only be entered up to three decimal places.  Once the value has been entered either click the <I>Enter</I> button or press the Enter (Return) key on the keyboard.  The Back Sight value will appear in the appropriate cell in the main grid.<br><br>"

        instr += "<font size=2><B>Entering Intermediate Sights and Fore Sights</B></font><br>"
        instr += "After a Back Sight has been entered, you will be prompted to enter either an Intermediate Sight or a Fore Sight.  Enter the value in either the input box labelled <I>Intermediate</I> or the input box labelled <I>ForeSight</I>.  Optionally, you can enter appropriate remarks for this point as previously described.  Add this information using the <I>Enter</I> button or key.<BR><BR>"
        ' This describes the sign rule as sight minus Back Sight. For example, a BS of 1.500 and
        ' an IS of 2.000 give +0.500, a Fall, so a Back Sight point at RL 10.000 gives 9.500. If
        ' the wording changes, the arithmetic in this example must still agree with it.
        instr += "When an Intermediate Sight or Fore Sight value is entered, a Rise/Fall value will be automatically calculated by subtracting the Back Sight value from the Intermediate or Fore Sight value.  If this value is positive then this is classed as a Fall, if this value is negative then this is classed as a Rise.  The Reduced level of the point to which the Intermediate or Fore Sight was taken is then calculated by subtracting this difference in level from the Reduced Level of the Back Sight.<BR><BR>"
        instr += "After an Intermediate Sight has been entered you have the option to enter another Intermediate Sight or a Fore Sight.  After a Fore Sight has been entered you will be prompted to enter a Back Sight again.<BR><BR>"

        instr += "<font size=2><B>Closing Off</B></font><br>"
        ' As worded, a misclosure is split evenly and applied cumulatively. For example, with
        ' -0.012 over 4 points, each step adds -0.003, so the points shift by -0.003, -0.006,
        ' -0.009 and -0.012.
        instr += "Your final Fore Sight should always be to a point with a known Reduced Level.  This can either be the point from which you started, or another point of known level.  When entering the last Fore Sight also enter the Reduced Level of this point in the input box labelled <I>Reduced Level</I>.  The difference between the known Reduced Level and the observed Reduced Level is known as the <I>misclosure</I>.  This will be automatically calculated and an adjustment applied to each previous observed Reduced Level by dividing this misclosure by the number of points to be adjusted and then applying this value cumulatively to each point in observed order.  An adjusted Reduced Level is then displayed for each point.<BR><BR>"

        instr += "<font size=2><B>Editing and Deleting Observations</B></font><br>"
        instr += "<B>Editing</B><BR>"
        instr += "If a value of an observation is entered incorrectly it can be edited simply by clicking on the incorrect value; the value will be displayed in the appropriate input box where it can be changed and re-entered.  The LevelBook will be re-calculated using this new value.<BR><BR>"
        instr += "<B>Deleting</B><BR>"
        ' This text states the deletion rules for the grid: only last-row values can be deleted,
        ' and a cleared input plus Enter triggers the confirmation prompt.
        instr += "Only values in the last row of the grid can be deleted (excluding a Fore Sight where there is also a BacK Sight in the last row).  To delete a value, click on that value; the value will appear in the appropriate input box.  Clear the value from the input box so that the input box is empty and click the <I>Enter</I> button or press the Enter (Return) key on the keyboard.  When prompted, confirm the deletion.<BR><BR>"

        instr += "<font size=2><B>Survey Details</B></font><br>"
        instr += "It is possible to add information regarding the survey, to be saved or printed along with the observations.  On the menu go to <I>View > Survey Details</I> to display the details panel where various information can be entered.<BR><BR>"

        instr += "<font size=2><B>Management of Errors</B></font><br>"
        instr += "There are particular methods you can follow whilst taking your observations to minimise errors inherent in the system.<BR><BR>"
        ' The error-management advice is an unordered list. Each <li> holds a bold headline, a
        ' <BR>, and then the explanation.
        instr += "<ul>"
        instr += "<li><B>Position your instrument equally distant from the Back Sight point and the Fore Sight point.</B><BR>However well adjusted and maintained your instrument is there will always be a discrepancy between the line of sight and the horizontal plane defined by gravity.  The sightline will gradually diverge away from horizontal plane over distance.  By having the distance from the instrument to the Back Sight equal (as near as possible) the distance from the instrument to the Fore Sight the divergence will be equal and cancelling.</li>"
        instr += "<li><B>Gently rock the staff back and forth through the vertical whilst being observed.</B><BR>The distance from the point being measured and the horizontal plane defined by the instrument will be shortest when the measuring staff is vertical.  This distance will increase the further the staff is out of vertical.  If the staff is gently rocked back and forth through the vertical whilst being observed the cross-hair will appear to move up and down the staff.  The reading should be taken at the cross-hair's lowest point i.e. when the staff is vertical.</li>"
        instr += "</ul>"
        instr += "<font size=2><B>Other points to note</B></font><br>"
        ' This is the final paragraph, so it has no trailing breaks before the closing tags below.
        instr += "If observing to an inverted staff e.g. measuring down from a high point, simply enter the observed value as a negative.  The reading should be taken at the cross-hair's highest point on the staff as it is rocked through the vertical."
        instr += "</body></html>"

        ' Pending window messages are processed before the document is assigned, while the form is
        ' still inside its Load handler.
        Application.DoEvents()
        ' Setting DocumentText loads the markup into the control asynchronously, so the content
        ' may not be rendered yet when this method returns.
        WebBrowser1.DocumentText = instr
    End Sub

    ''' <summary>
    ''' Opens the browser's own print dialog for the currently loaded document. No formatting of its
    ''' own is applied, so the printout uses the same HTML and styles shown on screen.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        WebBrowser1.ShowPrintDialog()
    End Sub

End Class
