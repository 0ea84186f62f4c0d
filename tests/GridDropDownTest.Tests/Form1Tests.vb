Imports Infragistics.Win.UltraWinGrid

''' <summary>Form1 as the program starts it, on the display that xvfb-run gives.</summary>
Public Class Form1Tests
    Implements IDisposable

    ''' <summary>
    ''' Each test gets a fresh form, shown by the constructor and disposed by Dispose.
    ''' </summary>
    Private ReadOnly form As New Form1
    Private ReadOnly grid As UltraGrid
    ''' <summary>
    ''' The back colour a row gets when its batch is running without errors; rows of the loaded data
    ''' must not have it.
    ''' </summary>
    Private ReadOnly shade As Color = ControlPaint.Light(ControlPaint.LightLight(Color.Gainsboro))

    Public Sub New()
        ' Show raises the form's Load, and DoEvents handles the messages it queues, so the grid
        ' already holds its rows when the tests read it.
        form.Show()
        Application.DoEvents()
        grid = form.Controls("ImportList")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Dispose()
    End Sub

    ''' <summary>
    ''' The grid's source is a BindingSource over a DataSet, so the added "Imports" row raises
    ''' ListChanged, the grid initializes its rows again, and Single finds the row by its Id;
    ''' running is the last value, 1 for a running batch.
    ''' </summary>
    Private Function AddBatch(ByVal id As Integer, ByVal errorSummary As String, ByVal running As Integer) As UltraGridRow
        Dim source As BindingSource = grid.DataSource
        DirectCast(source.DataSource, DataSet).Tables("Imports").Rows.Add(id, Now, "\december\week2.xml", 1, 0, 1, 1, errorSummary, "", running)
        Return grid.Rows.Single(Function(r) r.Cells("Id").Value = id)
    End Function

    ''' <summary>Moves the real pointer to the middle of a rectangle of the grid, clicks if asked, and lets the form handle what follows.</summary>
    Private Sub PointAt(ByVal rect As Rectangle, Optional ByVal click As String = "")
        ' xdotool moves the real pointer, so the grid gets real mouse events; then about 200 ms of
        ' DoEvents lets handlers and timers run.
        Dim point As Point = grid.PointToScreen(New Point(rect.X + rect.Width \ 2, rect.Y + rect.Height \ 2))
        Process.Start("xdotool", $"mousemove {point.X} {point.Y} {click}").WaitForExit()
        For i As Integer = 1 To 20
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Next
    End Sub

    ''' <summary>
    ''' False asks for the whole cell, even where it is scrolled partly out of view.
    ''' </summary>
    Private Function CellRect(ByVal key As String, ByVal row As Integer) As Rectangle
        Return grid.GetCellDisplayRectangle(grid.Columns(key).Index, row, False)
    End Function

    ''' <summary>The tooltip's text, a string for each line.</summary>
    Private Function ToolTipLines() As IEnumerable(Of String)
        ' The tooltip must be the form's only owned window; its labels are grouped by Top, as
        ' every label of a line shares one, and joined in order.
        Return form.OwnedForms.Single().Controls.Cast(Of Control).GroupBy(Function(c) c.Top, Function(c) c.Text).Select(Function(line) String.Concat(line))
    End Function

    ''' <summary>Clicks a rectangle of the grid, and returns the text of the message box that opens, closing it, or Nothing.</summary>
    Private Function MessageOnClick(ByVal rect As Rectangle) As String
        ' The click opens a modal box, whose loop keeps this timer ticking; the tick closes it,
        ' and a click that opens no box leaves message Nothing.
        Dim message As String = Nothing
        Using timer As New Timer With {.Interval = 100}
            AddHandler timer.Tick,
                Sub()
                    Dim box = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm")
                    If box Is Nothing Then Return
                    ' Mono's message box draws its text itself, from this field.
                    message = box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box)
                    box.Close()
                End Sub
            timer.Start()
            PointAt(rect, "click 1")
        End Using
        Return message
    End Function

    Private Function ErrorSummaryButton(ByVal row As Integer) As Rectangle
        Dim cell As Rectangle = CellRect("ErrorSummary", row)
        ' A 4-pixel strip 10 pixels in from the right edge lies in the rightmost 17-pixel cell
        ' button: for a click near Width - 8, (Width - 1 - X) \ 17 is 0, which picks the last
        ' button.
        Return New Rectangle(cell.Right - 10, cell.Y, 4, cell.Height)
    End Function

    <Fact>
    Public Sub LoadListsTheBatchesNewestFirstInTheDesignedLayout()
        Assert.Equal("Form1", form.Text)
        Assert.Equal(New Size(847, 162), grid.Size)
        Dim headers = grid.Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible).OrderBy(Function(c) c.DisplayIndex).Select(Function(c) c.HeaderText)
        Assert.Equal({"Id", "Date", "Filename", "Success", "Errors", "Processed", "Total Folders", "Error Summary", "Status"}, headers)
        ' The batches show newest first: 469 above 454.
        Assert.Equal({469, 454}, grid.Rows.Select(Function(r) CInt(r.Cells("Id").Value)))
        For Each row In grid.Rows
            Assert.NotEqual(shade, row.InheritedStyle.BackColor)
            Assert.Equal(CDate(row.Cells("ImportDate").Value).ToString("M/dd/yyyy hh:mm tt"), row.Cells("ImportDate").FormattedValue)
            ' Every loaded row keeps the form's UltraTextEditor1 as its ErrorSummary editor.
            Assert.Same(form.Controls("UltraTextEditor1"), row.Cells("ErrorSummary").EditorControl)
        Next
    End Sub

    <Fact>
    Public Sub RunningBatchWithoutErrorsIsShadedAndKeepsThePlainEditor()
        Dim row = AddBatch(500, "", 1)
        ' The new batch, with Id 500, sorts to the top.
        Assert.Same(row, grid.Rows(0))
        Assert.Equal(shade, row.InheritedStyle.BackColor)
        ' Without an editor the cell falls back to the grid's own button.
        Assert.Null(row.Cells("ErrorSummary").EditorControl)
    End Sub

    <Fact>
    Public Sub PointingAtAnErrorSummaryShowsEachPartOnALine()
        PointAt(CellRect("ErrorSummary", 0))
        ' The form's title records whether its tooltip handler last showed or hid the tip.
        Assert.Equal("Showing", form.Text)
        Assert.Equal({"File not found", " missing node"}, ToolTipLines())
        PointAt(CellRect("Filename", 0))
        Assert.Equal("Hiding", form.Text)
        Assert.Empty(form.OwnedForms)
        PointAt(CellRect("ErrorSummary", 1))
        Assert.Equal({"truncation error", " File not found"}, ToolTipLines())
        ' A point below the grid takes the pointer out of it, so the element it left ends and the
        ' tooltip closes.
        PointAt(New Rectangle(0, grid.Height + 50, 0, 0))
        Assert.Equal("Hiding", form.Text)
        Assert.Empty(form.OwnedForms)
    End Sub

    <Fact>
    Public Sub ReportHintShowsInBlue()
        AddBatch(500, "missing node...View report for more detail", 0)
        PointAt(CellRect("ErrorSummary", 0))
        Assert.Equal({"missing node...View report for more detail"}, ToolTipLines())
        ' Each coloured part of the formatted text gets its own label, so the blue hint is a label
        ' of its own on the same line.
        Dim hint = form.OwnedForms.Single().Controls.Cast(Of Control).Single(Function(c) c.Text = "...View report for more detail")
        Assert.Equal(Color.Blue.ToArgb(), hint.ForeColor.ToArgb())
    End Sub

    <Fact>
    Public Sub ErrorSummaryButtonRaisesTheEditorsClickOrElseTheGridsOwn()
        ' Row 1's button opens the message of the editor's click handler.
        Assert.Equal("'", MessageOnClick(ErrorSummaryButton(1)))
        AddBatch(500, "", 0)
        Assert.Equal("aa", MessageOnClick(ErrorSummaryButton(0)))
        ' Row 2 is now batch 454; the click on its Filename cell opens no message but makes the
        ' row active.
        Assert.Null(MessageOnClick(CellRect("Filename", 2)))
        Assert.Same(grid.Rows(2), grid.ActiveRow)
    End Sub

End Class
