' Stand-in for the Infragistics WinForms grid (Infragistics.Win.UltraWinGrid), built on Windows Forms' DataGridView.
Imports Infragistics.Win.UltraWinEditors

Namespace Global.Infragistics.Win.UltraWinGrid

    Public Enum Activation
        AllowEdit
        Disabled
    End Enum

    Public Enum AutoFitStyle
        None
        ResizeAllColumns
    End Enum

    Public Enum ButtonDisplayStyle
        [Default]
        Always
    End Enum

    Public Enum CellClickAction
        [Default]
        RowSelect
    End Enum

    Public Enum ColumnAutoSizeMode
        [Default]
        AllRowsInBand
    End Enum

    Public Enum SelectType
        [Default]
        None
        [Single]
    End Enum

    Public Enum SortIndicator
        None
        Descending
    End Enum

    Public Enum TipStyle
        [Default]
        Hide
    End Enum

    Public Class HeaderBase
        Public Appearance As Appearance
        Public Caption As String
        Public VisiblePosition As Integer
    End Class

    Public Class UltraGridOverride
        Public ActiveRowAppearance As New Appearance
        ''' <summary>
        ''' CellAppearance, HeaderAppearance and RowAppearance stay Nothing in this stub until
        ''' assigned, while Infragistics creates each appearance the first time it is read.
        ''' </summary>
        Public CellAppearance As Appearance
        Public CellClickAction As CellClickAction
        Public ColumnAutoSizeMode As ColumnAutoSizeMode
        Public HeaderAppearance As Appearance
        Public RowAppearance As Appearance
        Public RowSelectors As DefaultableBoolean
        Public RowSelectorWidth As Integer
        Public SelectedCellAppearance As New Appearance
        Public SelectTypeCell As SelectType
        Public SelectTypeCol As SelectType
        Public SelectTypeRow As SelectType
        Public TipStyleCell As TipStyle
        Public TipStyleScroll As TipStyle
    End Class

    Public Class UltraGridLayout
        ''' <summary>
        ''' Nothing in this stub until assigned, so binding throws at the read of its BackColor
        ''' unless an InitializeLayout handler sets it; Infragistics creates the layout's appearance
        ''' on first read.
        ''' </summary>
        Public Appearance As Appearance
        Public AutoFitStyle As AutoFitStyle
        Public ReadOnly BandsSerializer As New List(Of UltraGridBand)
        Public MaxRowScrollRegions As Integer
        Public ReadOnly Override As New UltraGridOverride
    End Class

    Public Class UltraGridBand
        Public ReadOnly Columns As New ArrayList
        Public ReadOnly Header As New HeaderBase
        Public ReadOnly Override As New UltraGridOverride

        ''' <summary>
        ''' Both arguments are ignored in this stub; Infragistics makes key the band's Key.
        ''' </summary>
        Public Sub New(ByVal key As String, ByVal parentIndex As Integer)
        End Sub
    End Class

    Public Class UltraGridColumn
        Inherits DataGridViewTextBoxColumn

        Public ReadOnly Header As New HeaderBase
        Public Shadows AutoSizeMode As ColumnAutoSizeMode
        Public ButtonDisplayStyle As ButtonDisplayStyle
        Public CellActivation As Activation
        Public CellAppearance As New Appearance
        Public Hidden As Boolean
        Public LockedWidth As Boolean
        Public MaxWidth As Integer
        Public SortIndicator As SortIndicator

        Public Sub New(ByVal key As String)
            Name = key
            DataPropertyName = key
            CellTemplate = New UltraGridCell
        End Sub

        ''' <summary>
        ''' index, valueList and sortPosition are dropped in this stub, while Infragistics applies
        ''' them to the column; only sortIndicator and hidden are kept.
        ''' </summary>
        Public Sub New(ByVal key As String, ByVal index As Integer, ByVal valueList As Object, ByVal sortPosition As Integer, ByVal sortIndicator As SortIndicator, ByVal hidden As Boolean)
            Me.New(key)
            Me.SortIndicator = sortIndicator
            Me.Hidden = hidden
        End Sub

        Public ReadOnly Property Key As String
            Get
                Return Name
            End Get
        End Property

        Public Property MinWidth As Integer
            Get
                Return MinimumWidth
            End Get
            Set(ByVal value As Integer)
                MinimumWidth = value
            End Set
        End Property

        Public Property Format As String
            Get
                Return DefaultCellStyle.Format
            End Get
            Set(ByVal value As String)
                DefaultCellStyle.Format = value
            End Set
        End Property
    End Class

    Public Class UltraGridCell
        Inherits DataGridViewTextBoxCell

        Friend Const ButtonWidth As Integer = 17
        Public EditorControl As UltraTextEditor

        Public ReadOnly Property Column As UltraGridColumn
            Get
                Return OwningColumn
            End Get
        End Property

        Public Function GetUIElement() As UIElement
            Return New UIElement(Me, DataGridView.GetCellDisplayRectangle(ColumnIndex, RowIndex, False))
        End Function

        ''' <summary>
        ''' The buttons at the right-hand end of a cell whose column shows them Always: the EditorControl's
        ''' ButtonsRight, or else the grid's own cell button (Nothing).
        ''' </summary>
        Friend Function Buttons() As IList
            If Column.ButtonDisplayStyle <> ButtonDisplayStyle.Always Then Return New Object() {}
            If EditorControl Is Nothing Then Return New Object() {Nothing}
            Return EditorControl.ButtonsRight
        End Function

        Protected Overrides Sub Paint(ByVal graphics As Graphics, ByVal clipBounds As Rectangle, ByVal cellBounds As Rectangle, ByVal rowIndex As Integer, ByVal cellState As DataGridViewElementStates, ByVal value As Object, ByVal formattedValue As Object, ByVal errorText As String, ByVal cellStyle As DataGridViewCellStyle, ByVal advancedBorderStyle As DataGridViewAdvancedBorderStyle, ByVal paintParts As DataGridViewPaintParts)
            MyBase.Paint(graphics, clipBounds, cellBounds, rowIndex, cellState, value, formattedValue, errorText, cellStyle, advancedBorderStyle, paintParts)
            Dim count As Integer = Buttons.Count
            For i As Integer = 0 To count - 1
                ControlPaint.DrawButton(graphics, New Rectangle(cellBounds.Right - 1 - (count - i) * ButtonWidth, cellBounds.Top, ButtonWidth, cellBounds.Height - 1), ButtonState.Normal)
            Next
        End Sub
    End Class

    Public Class UltraGridRow
        Inherits DataGridViewRow

        Public Appearance As Appearance

        Public Shadows ReadOnly Property Cells(ByVal key As String) As UltraGridCell
            Get
                Return MyBase.Cells(key)
            End Get
        End Property

        Public Sub Activate()
            DataGridView.CurrentCell = MyBase.Cells(DataGridView.Columns.GetFirstColumn(DataGridViewElementStates.Visible).Index)
        End Sub
    End Class

    Public Class CellEventArgs
        Inherits EventArgs
    End Class

    Public Class InitializeLayoutEventArgs
        Inherits EventArgs
        Public ReadOnly Layout As UltraGridLayout

        Public Sub New(ByVal layout As UltraGridLayout)
            Me.Layout = layout
        End Sub
    End Class

    Public Class InitializeRowEventArgs
        Inherits EventArgs
        Public ReadOnly Row As UltraGridRow

        Public Sub New(ByVal row As UltraGridRow)
            Me.Row = row
        End Sub
    End Class

    Public Class UltraGrid
        Inherits DataGridView

        Public Event InitializeLayout(ByVal sender As Object, ByVal e As InitializeLayoutEventArgs)
        Public Event InitializeRow(ByVal sender As Object, ByVal e As InitializeRowEventArgs)
        Public Event ClickCellButton(ByVal sender As Object, ByVal e As CellEventArgs)
        Public Event MouseEnterElement(ByVal sender As Object, ByVal e As UIElementEventArgs)
        Public Event MouseLeaveElement(ByVal sender As Object, ByVal e As UIElementEventArgs)

        Public ReadOnly DisplayLayout As New UltraGridLayout
        ' The element under the pointer, Nothing while the pointer is outside the grid.
        Private element As UIElement

        Public Sub New()
            AllowUserToAddRows = False
            AutoGenerateColumns = False
            RowTemplate = New UltraGridRow
        End Sub

        Public ReadOnly Property ActiveRow As UltraGridRow
            Get
                Return CurrentRow
            End Get
        End Property

        ''' <summary>The rows in display order.</summary>
        Public Shadows ReadOnly Property Rows As List(Of UltraGridRow)
            Get
                Return MyBase.Rows.Cast(Of UltraGridRow).ToList()
            End Get
        End Property

        ''' <summary>Binding dresses the grid from DisplayLayout and its first band, after InitializeLayout and before the rows are made.</summary>
        Public Shadows Property DataSource As Object
            Get
                Return MyBase.DataSource
            End Get
            Set(ByVal value As Object)
                RaiseEvent InitializeLayout(Me, New InitializeLayoutEventArgs(DisplayLayout))
                Dim o As UltraGridOverride = DisplayLayout.Override
                BackgroundColor = DisplayLayout.Appearance.BackColor
                RowHeadersVisible = o.RowSelectors <> DefaultableBoolean.False
                SelectionMode = If(o.CellClickAction = CellClickAction.RowSelect, DataGridViewSelectionMode.FullRowSelect, DataGridViewSelectionMode.RowHeaderSelect)
                MultiSelect = o.SelectTypeRow <> SelectType.Single
                ShowCellToolTips = o.TipStyleCell <> TipStyle.Hide
                DefaultCellStyle.SelectionBackColor = o.ActiveRowAppearance.BackColor
                DefaultCellStyle.SelectionForeColor = o.SelectedCellAppearance.ForeColor
                Dim columns As UltraGridColumn() = DisplayLayout.BandsSerializer(0).Columns.Cast(Of UltraGridColumn).OrderBy(Function(c) c.Header.VisiblePosition).ToArray()
                MyBase.Columns.AddRange(columns)
                For Each column As UltraGridColumn In columns
                    column.HeaderText = If(column.Header.Caption, column.Key)
                    column.Visible = Not column.Hidden
                    If column.LockedWidth Then column.Resizable = DataGridViewTriState.False
                    If column.CellAppearance.FontData.BoldAsString = "True" Then column.DefaultCellStyle.Font = New Font(Font, FontStyle.Bold)
                Next
                MyBase.DataSource = value
                For Each column As UltraGridColumn In columns
                    If column.SortIndicator = SortIndicator.Descending Then Sort(column, ListSortDirection.Descending)
                Next
                ' The grid has changed its rows by the time this handler runs.
                AddHandler DirectCast(value, IBindingList).ListChanged, Sub() InitializeRows()
                InitializeRows()
                FitColumns()
            End Set
        End Property

        ''' <summary>
        ''' With AutoFitStyle ResizeAllColumns the columns without LockedWidth share what the others leave of the
        ''' grid's width, in proportion to their widths and within MinWidth and MaxWidth; those with a MaxWidth first.
        ''' </summary>
        Private Sub FitColumns()
            If DisplayLayout.AutoFitStyle <> AutoFitStyle.ResizeAllColumns Then Return
            Dim visible = MyBase.Columns.Cast(Of UltraGridColumn).Where(Function(c) c.Visible).ToList()
            Dim free As Integer = ClientSize.Width - 2 - visible.Where(Function(c) c.LockedWidth).Sum(Function(c) c.Width)
            Dim sharing = visible.Where(Function(c) Not c.LockedWidth).OrderBy(Function(c) c.MaxWidth = 0).ToList()
            Dim weight As Integer = sharing.Sum(Function(c) c.Width)
            For Each column In sharing
                Dim width As Integer = Math.Max(column.MinimumWidth, free * column.Width \ weight)
                If column.MaxWidth > 0 Then width = Math.Min(width, column.MaxWidth)
                free -= width
                weight -= column.Width
                column.Width = width
            Next
        End Sub

        Protected Overrides Sub OnSizeChanged(ByVal e As EventArgs)
            MyBase.OnSizeChanged(e)
            FitColumns()
        End Sub

        ''' <summary>
        ''' Raises InitializeRow for every row, afresh whenever the bound list changes, as a row shows whichever item
        ''' stands at its place in the list; then shows the Appearance that the handler gives it.
        ''' </summary>
        Private Sub InitializeRows()
            For Each row As UltraGridRow In MyBase.Rows
                row.Appearance = New Appearance
                For Each cell As UltraGridCell In DirectCast(row, DataGridViewRow).Cells
                    cell.EditorControl = Nothing
                Next
                RaiseEvent InitializeRow(Me, New InitializeRowEventArgs(row))
                row.DefaultCellStyle.BackColor = row.Appearance.BackColor
            Next
        End Sub

        ''' <summary>A click on a cell button raises the editor's EditorButtonClick, or the grid's own ClickCellButton.</summary>
        Protected Overrides Sub OnCellMouseClick(ByVal e As DataGridViewCellMouseEventArgs)
            MyBase.OnCellMouseClick(e)
            If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Return
            Dim cell As UltraGridCell = MyBase.Rows(e.RowIndex).Cells(e.ColumnIndex)
            Dim buttons As IList = cell.Buttons
            Dim index As Integer = buttons.Count - 1 - (cell.Size.Width - 1 - e.X) \ UltraGridCell.ButtonWidth
            If index < 0 Then Return
            If buttons(index) Is Nothing Then
                RaiseEvent ClickCellButton(Me, New CellEventArgs)
            Else
                cell.EditorControl.OnEditorButtonClick(New EditorButtonEventArgs)
            End If
        End Sub

        ''' <summary>Raises MouseLeaveElement and MouseEnterElement as the pointer moves from one cell, header or empty area to another.</summary>
        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            Dim hit As HitTestInfo = HitTest(e.X, e.Y)
            Dim cell As Object = If(hit.Type = DataGridViewHitTestType.Cell, MyBase.Rows(hit.RowIndex).Cells(hit.ColumnIndex), Nothing)
            Dim rect As Rectangle = If(hit.Type = DataGridViewHitTestType.None, ClientRectangle, GetCellDisplayRectangle(hit.ColumnIndex, hit.RowIndex, False))
            If element IsNot Nothing AndAlso element.Rect = rect Then Return
            LeaveElement()
            element = New UIElement(cell, rect)
            RaiseEvent MouseEnterElement(Me, New UIElementEventArgs(element))
        End Sub

        Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
            LeaveElement()
            MyBase.OnMouseLeave(e)
        End Sub

        Private Sub LeaveElement()
            If element IsNot Nothing Then RaiseEvent MouseLeaveElement(Me, New UIElementEventArgs(element))
            element = Nothing
        End Sub
    End Class

End Namespace
