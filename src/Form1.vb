' Shows a list of import batches in an UltraGrid, filled on load with two sample rows held in a
' DataTable behind the _ImportsBs binding source. As the grid initializes each row, it shades rows
' still running, gives non-empty ErrorSummary cells UltraTextEditor1 and sets the ImportDate
' display format. Pointing at an ErrorSummary cell shows a formatted tooltip with one error per
' line through UltraToolTipManager1, and leaving the cell or grid hides it, with the form title
' updated to match.
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolTip
Imports Infragistics.Win

Public Class Form1

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        AddTestData()

    End Sub

    Private Sub ImportList_ClickCellButton(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles ImportList.ClickCellButton
        MessageBox.Show("aa")
    End Sub

    Private Sub ImportList_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles ImportList.InitializeLayout
        ' Hides the grid's own cell tips, so the only tip over a cell is the one MouseEnterElement
        ' shows through UltraToolTipManager1.
        e.Layout.Override.TipStyleCell = Infragistics.Win.UltraWinGrid.TipStyle.Hide

    End Sub

    Private Sub ImportList_InitializeRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeRowEventArgs) Handles ImportList.InitializeRow
        ' Only a Running value of 1 means still running, so rows where Running is DBNull or any
        ' other number count as finished and are not shaded; both sample rows have 0.
        Dim importFinished As Boolean = Not (e.Row.Cells("Running").Value IsNot DBNull.Value AndAlso e.Row.Cells("Running").Value = 1)

        ' shade background of rows if import is not finished
        If importFinished Then
        Else
            ' Gainsboro is lightened twice, so a running row is only faintly tinted.
            e.Row.Appearance.BackColor = ControlPaint.Light(ControlPaint.LightLight(Color.Gainsboro))
        End If

        'This is a test of a possible solutin
        If e.Row.Cells("ErrorSummary").Value IsNot DBNull.Value AndAlso e.Row.Cells("ErrorSummary").Value.ToString.Length > 0 Then
            ' Only cells with some error text get UltraTextEditor1 as their editor, and its button
            ' clicks go to UltraTextEditor1_EditorButtonClick.
            e.Row.Cells("ErrorSummary").EditorControl = UltraTextEditor1
        End If

        ' format ImportDate column
        e.Row.Cells("ImportDate").Column.Format = "M/dd/yyyy hh:mm tt"
    End Sub

    Private Sub AddTestData()
        ' Processed is success_count plus failed_count. Status is that sum as text while running
        ' is 1 and 'Complete' otherwise. Rows are filtered by the @ConfigurationName parameter and
        ' sorted with the newest Id first.
        Dim selectSql As New System.Text.StringBuilder
        selectSql.Append(" SELECT	batch_id As Id")
        selectSql.Append("    	, date_started As ImportDate")
        selectSql.Append("		, xml_filename As Filename")
        selectSql.Append("	    , success_count As Success")
        selectSql.Append("    	, failed_count As Errors")
        selectSql.Append("    	, success_count + failed_count AS Processed")
        selectSql.Append("	  	, total_count AS TotalFolders")
        selectSql.Append("        , errors AS ErrorSummary")
        selectSql.Append("    	, IIF(running = 1, CAST((success_count + failed_count) AS VARCHAR(10)),'Complete') AS Status ")
        selectSql.Append("        , running as Running")
        selectSql.Append(" FROM 	ans_xml_imports")
        selectSql.Append(" WHERE	configuration_name = @ConfigurationName")
        selectSql.Append(" ORDER BY Id DESC")


        Dim importsDs As New DataSet
        ' The column names match the query aliases, so the keys the event handlers read (Running,
        ' ErrorSummary, ImportDate, Id) exist in the grid.
        Dim importsTable As New DataTable
        importsTable.TableName = "Imports"
        importsTable.Columns.Add("Id", GetType(Integer))
        importsTable.Columns.Add("ImportDate", GetType(DateTime))
        importsTable.Columns.Add("Filename", GetType(String))
        importsTable.Columns.Add("Success", GetType(Integer))
        importsTable.Columns.Add("Errors", GetType(Integer))
        importsTable.Columns.Add("Processed", GetType(Integer))
        importsTable.Columns.Add("TotalFolders", GetType(Integer))
        importsTable.Columns.Add("ErrorSummary", GetType(String))
        importsTable.Columns.Add("Status", GetType(String))
        importsTable.Columns.Add("Running", GetType(Integer))

        importsDs.Tables.Add(importsTable)
        _ImportsBs.DataSource = importsDs
        _ImportsBs.DataMember = "Imports"

        ' Values are given as strings, and the DataTable converts each one to its column's type,
        ' so "454" becomes the Integer 454 and Now.ToString is parsed back to a DateTime.
        ' Processed 5701 equals Success 5678 plus Errors 23, as the query would compute it.
        Dim row As DataRow = importsDs.Tables(0).NewRow()
        row("Id") = "454"
        row("ImportDate") = Now.ToString
        row("Filename") = "\january\week1.xml"
        row("Success") = "5678"
        row("Errors") = "23"
        row("Processed") = "5701"
        row("TotalFolders") = "6000"
        row("ErrorSummary") = "truncation error, File not found"
        row("Status") = ""
        ' Running 0 marks the import finished, so InitializeRow leaves this row unshaded.
        row("Running") = "0"
        importsDs.Tables(0).Rows.Add(row)

        row = importsDs.Tables(0).NewRow()
        row("Id") = "469"
        row("ImportDate") = Now.ToString
        row("Filename") = "\october\week3.xml"
        row("Success") = "334"
        row("Errors") = "5"
        row("Processed") = "339"
        row("TotalFolders") = "500"
        row("ErrorSummary") = "File not found, missing node"
        row("Status") = ""
        row("Running") = "0"
        importsDs.Tables(0).Rows.Add(row)

        ' populate UltraGrid
        _ImportsBs.DataSource = importsDs
        _ImportsBs.DataMember = "Imports"

        ' save the current import id
        Dim currentImportId As Integer = 0
        ' The active row's Id is read before the grid is bound. It is nonzero only when the grid
        ' already showed rows with one of them active; otherwise no row is reactivated below.
        If ImportList.Rows.Count > 0 AndAlso ImportList.ActiveRow IsNot Nothing Then
            currentImportId = ImportList.ActiveRow.Cells("Id").Value
        Else
            currentImportId = 0
        End If

        ' bind grid to bindingsource
        If ImportList.DataSource Is Nothing Then
            ImportList.DataSource = _ImportsBs
        End If

        If _ImportsBs.List.Count > 0 And currentImportId > 0 Then
            ' find current import row
            Dim rowIndex As Integer = 0
            ' Find returns -1 when no row has this Id, and the check below turns that into the
            ' first row.
            rowIndex = _ImportsBs.Find("Id", currentImportId)

            ' no current import id, use the first row
            If rowIndex <= 0 Then
                rowIndex = 0
            End If
            ImportList.Rows(rowIndex).Activate()
        End If
        ImportList.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns

    End Sub

    Private Sub UltraTextEditor1_EditorButtonClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinEditors.EditorButtonEventArgs) Handles UltraTextEditor1.EditorButtonClick
        MessageBox.Show("'")
    End Sub

    Private Sub ImportList_MouseEnterElement(ByVal sender As Object, ByVal e As Infragistics.Win.UIElementEventArgs) Handles ImportList.MouseEnterElement

        ' GetContext gives the cell that the element belongs to, or Nothing when the element is
        ' not part of a cell, which falls to the Else branch.
        Dim cell As UltraGridCell = DirectCast(e.Element.GetContext(GetType(UltraGridCell)), UltraGridCell)

        If cell IsNot Nothing AndAlso cell.Column.Key = "ErrorSummary" Then

            Dim ti As New UltraToolTipInfo()
            ' Each comma becomes a line break, so "truncation error, File not found" shows on two
            ' lines, and any "...View report for more detail" text is coloured blue. The Formatted
            ' style set below makes the tooltip render this markup.
            ti.ToolTipTextFormatted = cell.Value.ToString().Replace(",", "<br/>").Replace("...View report for more detail", "<font color='blue'>...View report for more detail</font>")
            ti.ToolTipTextStyle = ToolTipTextStyle.Formatted
            UltraToolTipManager1.SetUltraToolTip(ImportList, ti)
            ' The tip is placed by the hovered cell's rectangle rather than by the mouse position,
            ' and the form title records whether a tip is showing.
            UltraToolTipManager1.ShowToolTip(ImportList, cell.GetUIElement().Rect)
            Me.Text = "Showing"
        Else
            UltraToolTipManager1.HideToolTip()
            Me.Text = "Hiding"
        End If

    End Sub

    Private Sub ImportList_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ImportList.MouseLeave
        ' Leaving the grid as a whole also hides the tip.
        UltraToolTipManager1.HideToolTip()
        Me.Text = "Hiding"
    End Sub

    Private Sub ImportList_MouseLeaveElement(ByVal sender As Object, ByVal e As Infragistics.Win.UIElementEventArgs) Handles ImportList.MouseLeaveElement
        UltraToolTipManager1.HideToolTip()
        Me.Text = "Hiding"
    End Sub

    Private Sub ImportList_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ImportList.MouseEnter
        ' Entering the grid clears any leftover tip, so a new one appears only when
        ' MouseEnterElement reaches an ErrorSummary cell.
        UltraToolTipManager1.HideToolTip()
    End Sub
End Class
