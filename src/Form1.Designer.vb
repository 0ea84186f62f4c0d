<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridBand1 As Infragistics.Win.UltraWinGrid.UltraGridBand = New Infragistics.Win.UltraWinGrid.UltraGridBand("Band 0", -1)
        Dim UltraGridColumn1 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Id", -1, Nothing, 0, Infragistics.Win.UltraWinGrid.SortIndicator.Descending, False)
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridColumn2 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("ImportDate")
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridColumn3 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Filename")
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridColumn4 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Success")
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridColumn5 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Errors")
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridColumn6 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Processed")
        Dim Appearance23 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance24 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridColumn7 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("TotalFolders")
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridColumn8 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("ErrorSummary")
        Dim UltraGridColumn10 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Status")
        Dim UltraGridColumn9 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Running")
        Dim Appearance35 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance36 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me._ProgressEditor = New Infragistics.Win.UltraWinProgressBar.UltraProgressBar()
        Me.UltraToolTipManager1 = New Infragistics.Win.UltraWinToolTip.UltraToolTipManager(Me.components)
        Me.UltraTextEditor1 = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.ImportList = New Infragistics.Win.UltraWinGrid.UltraGrid()
        CType(Me.UltraTextEditor1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImportList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        '_ProgressEditor
        '
        Me._ProgressEditor.Location = New System.Drawing.Point(386, 70)
        Me._ProgressEditor.Name = "_ProgressEditor"
        Me._ProgressEditor.Size = New System.Drawing.Size(75, 23)
        Me._ProgressEditor.TabIndex = 25
        Me._ProgressEditor.Text = "[Formatted]"
        Me._ProgressEditor.TextVisible = False
        Me._ProgressEditor.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        Me._ProgressEditor.Value = 50
        '
        'UltraToolTipManager1
        '
        Appearance4.BackColor = System.Drawing.Color.LightSteelBlue
        Appearance4.BorderColor = System.Drawing.Color.Black
        Me.UltraToolTipManager1.Appearance = Appearance4
        Me.UltraToolTipManager1.AutoPopDelay = 10000
        Me.UltraToolTipManager1.ContainingControl = Me
        Me.UltraToolTipManager1.DisplayStyle = Infragistics.Win.ToolTipDisplayStyle.Default
        Me.UltraToolTipManager1.InitialDelay = 0
        '
        'UltraTextEditor1
        '
        Me.UltraTextEditor1.Location = New System.Drawing.Point(361, 72)
        Me.UltraTextEditor1.Name = "UltraTextEditor1"
        Me.UltraTextEditor1.Size = New System.Drawing.Size(100, 21)
        Me.UltraTextEditor1.TabIndex = 26
        Me.UltraTextEditor1.Text = "UltraTextEditor1"
        Me.UltraTextEditor1.ButtonsRight.Add(Me.ErrorSummaryButton)
        '
        'ImportList
        '
        Me.ImportList.Cursor = System.Windows.Forms.Cursors.Hand
        Appearance14.BackColor = System.Drawing.SystemColors.Window
        Me.ImportList.DisplayLayout.Appearance = Appearance14
        Me.ImportList.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
        Appearance18.TextHAlignAsString = "Left"
        UltraGridColumn1.Header.Appearance = Appearance18
        UltraGridColumn1.Header.VisiblePosition = 0
        UltraGridColumn1.LockedWidth = True
        UltraGridColumn1.MaxWidth = 50
        UltraGridColumn1.MinWidth = 50
        UltraGridColumn1.Width = 50
        UltraGridColumn2.CellActivation = Infragistics.Win.UltraWinGrid.Activation.Disabled
        UltraGridColumn2.Format = ""
        Appearance19.TextHAlignAsString = "Left"
        UltraGridColumn2.Header.Appearance = Appearance19
        UltraGridColumn2.Header.Caption = "Date"
        UltraGridColumn2.Header.VisiblePosition = 1
        UltraGridColumn2.LockedWidth = True
        UltraGridColumn2.MaxWidth = 115
        UltraGridColumn2.MinWidth = 115
        UltraGridColumn2.Width = 115
        UltraGridColumn3.AutoSizeMode = Infragistics.Win.UltraWinGrid.ColumnAutoSizeMode.AllRowsInBand
        Appearance20.TextHAlignAsString = "Left"
        UltraGridColumn3.Header.Appearance = Appearance20
        UltraGridColumn3.Header.VisiblePosition = 2
        UltraGridColumn3.Width = 180
        Appearance21.TextHAlignAsString = "Left"
        UltraGridColumn4.Header.Appearance = Appearance21
        UltraGridColumn4.Header.VisiblePosition = 3
        UltraGridColumn4.LockedWidth = True
        UltraGridColumn4.MaxWidth = 55
        UltraGridColumn4.MinWidth = 55
        UltraGridColumn4.Width = 55
        Appearance22.TextHAlignAsString = "Left"
        UltraGridColumn5.Header.Appearance = Appearance22
        UltraGridColumn5.Header.VisiblePosition = 4
        UltraGridColumn5.LockedWidth = True
        UltraGridColumn5.MaxWidth = 55
        UltraGridColumn5.MinWidth = 55
        UltraGridColumn5.Width = 55
        Appearance23.FontData.BoldAsString = "True"
        UltraGridColumn6.CellAppearance = Appearance23
        Appearance24.TextHAlignAsString = "Left"
        UltraGridColumn6.Header.Appearance = Appearance24
        UltraGridColumn6.Header.VisiblePosition = 5
        UltraGridColumn6.LockedWidth = True
        UltraGridColumn6.MaxWidth = 75
        UltraGridColumn6.MinWidth = 75
        UltraGridColumn6.Width = 75
        Appearance1.FontData.BoldAsString = "True"
        UltraGridColumn7.CellAppearance = Appearance1
        Appearance2.TextHAlignAsString = "Left"
        UltraGridColumn7.Header.Appearance = Appearance2
        UltraGridColumn7.Header.Caption = "Total Folders"
        UltraGridColumn7.Header.VisiblePosition = 6
        UltraGridColumn7.LockedWidth = True
        UltraGridColumn7.MaxWidth = 75
        UltraGridColumn7.MinWidth = 75
        UltraGridColumn7.Width = 75
        UltraGridColumn8.ButtonDisplayStyle = Infragistics.Win.UltraWinGrid.ButtonDisplayStyle.Always
        UltraGridColumn8.Header.Caption = "Error Summary"
        UltraGridColumn8.Header.VisiblePosition = 7
        UltraGridColumn8.MaxWidth = 100
        UltraGridColumn8.MinWidth = 100
        UltraGridColumn8.Width = 100
        UltraGridColumn10.Header.VisiblePosition = 8
        UltraGridColumn10.LockedWidth = True
        UltraGridColumn10.MaxWidth = 140
        UltraGridColumn10.MinWidth = 140
        UltraGridColumn10.Width = 140
        UltraGridColumn9.Header.VisiblePosition = 9
        UltraGridColumn9.Hidden = True
        UltraGridColumn9.Width = 79
        UltraGridBand1.Columns.AddRange(New Object() {UltraGridColumn1, UltraGridColumn2, UltraGridColumn3, UltraGridColumn4, UltraGridColumn5, UltraGridColumn6, UltraGridColumn7, UltraGridColumn8, UltraGridColumn10, UltraGridColumn9})
        Appearance35.TextHAlignAsString = "Left"
        UltraGridBand1.Header.Appearance = Appearance35
        Appearance36.TextHAlignAsString = "Left"
        UltraGridBand1.Override.CellAppearance = Appearance36
        UltraGridBand1.Override.ColumnAutoSizeMode = Infragistics.Win.UltraWinGrid.ColumnAutoSizeMode.AllRowsInBand
        Appearance6.TextHAlignAsString = "Left"
        UltraGridBand1.Override.HeaderAppearance = Appearance6
        Me.ImportList.DisplayLayout.BandsSerializer.Add(UltraGridBand1)
        Me.ImportList.DisplayLayout.MaxRowScrollRegions = 1
        Appearance11.BackColor = System.Drawing.Color.Gainsboro
        Me.ImportList.DisplayLayout.Override.ActiveRowAppearance = Appearance11
        Appearance12.BorderAlpha = Infragistics.Win.Alpha.Transparent
        Me.ImportList.DisplayLayout.Override.CellAppearance = Appearance12
        Me.ImportList.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        Appearance15.BorderColor = System.Drawing.Color.White
        Me.ImportList.DisplayLayout.Override.RowAppearance = Appearance15
        Me.ImportList.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.ImportList.DisplayLayout.Override.RowSelectorWidth = 12
        Appearance13.ForeColor = System.Drawing.Color.Black
        Me.ImportList.DisplayLayout.Override.SelectedCellAppearance = Appearance13
        Me.ImportList.DisplayLayout.Override.SelectTypeCell = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.ImportList.DisplayLayout.Override.SelectTypeCol = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.ImportList.DisplayLayout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.ImportList.DisplayLayout.Override.TipStyleScroll = Infragistics.Win.UltraWinGrid.TipStyle.Hide
        Me.ImportList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ImportList.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ImportList.Location = New System.Drawing.Point(0, 0)
        Me.ImportList.Name = "ImportList"
        Me.ImportList.Size = New System.Drawing.Size(847, 162)
        Me.ImportList.TabIndex = 27
        Me.ImportList.TabStop = False
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(847, 162)
        Me.Controls.Add(Me.ImportList)
        Me.Controls.Add(Me._ProgressEditor)
        Me.Controls.Add(Me.UltraTextEditor1)
        Me.Name = "Form1"
        Me.Text = "Form1"
        CType(Me.UltraTextEditor1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImportList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents _ProgressEditor As Infragistics.Win.UltraWinProgressBar.UltraProgressBar
    Friend WithEvents UltraToolTipManager1 As Infragistics.Win.UltraWinToolTip.UltraToolTipManager
    Friend WithEvents UltraTextEditor1 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents ImportList As Infragistics.Win.UltraWinGrid.UltraGrid
    Private WithEvents _ImportsBs As New System.Windows.Forms.BindingSource
    Public WithEvents ErrorSummaryButton As New Infragistics.Win.UltraWinEditors.EditorButton

End Class
