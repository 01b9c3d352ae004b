' Stand-in for Excel's own window: shows the active workbook's sheets as tabs of grids, lets a person
' select cells and type into them, shows notes as tool tips, and shows each command bar and menu
' popup that an add-in adds, a click on a button running it.
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop.Excel

Public Class ExcelWindow
    Inherits Form

    Private ReadOnly App As Microsoft.Office.Interop.Excel.Application
    Private ReadOnly MenuBar As New MenuStrip()
    Private ReadOnly Bars As New FlowLayoutPanel With {.Dock = DockStyle.Top, .AutoSize = True}
    Private ReadOnly Tabs As New TabControl With {.Dock = DockStyle.Fill}
    ''' <summary>
    ''' Unlike Excel, which redraws as soon as the object model changes, this window polls on this
    ''' timer, so a change made by code shows only at the next tick, up to 300 ms later.
    ''' </summary>
    Private ReadOnly Timer As New System.Windows.Forms.Timer With {.Interval = 300}
    Private ShownChanges As Integer = -1
    Private ShownBook As Workbook

    Public Sub New(ByVal app As Microsoft.Office.Interop.Excel.Application)
        Me.App = app
        app.Window = Me
        Text = "Microsoft Excel"
        StartPosition = FormStartPosition.Manual
        Location = New Point(0, 0)
        ClientSize = New Size(760, 480)
        Controls.Add(Tabs)
        Controls.Add(Bars)
        Controls.Add(MenuBar)
        MainMenuStrip = MenuBar
        AddHandler Tabs.SelectedIndexChanged, Sub() If Tabs.SelectedTab IsNot Nothing AndAlso Tabs.SelectedTab.Tag IsNot ShownBook.ActiveSheet Then CType(Tabs.SelectedTab.Tag, Worksheet).Activate()
        AddHandler Timer.Tick, Sub() Refresh_()
        Timer.Start()
        Refresh_()
    End Sub

    ''' <summary>Redraws the bars when a command bar changed, the tabs when another workbook became
    ''' active, and the cells always.</summary>
    Private Sub Refresh_()
        If ShownChanges <> CommandBars.Changes Then
            ShownChanges = CommandBars.Changes
            ShowBars()
        End If
        If ShownBook IsNot App.ActiveWorkbook Then
            ShownBook = App.ActiveWorkbook
            ShowBook()
        End If
        Text = "Microsoft Excel - " & If(ShownBook?.Name, "")
        Tabs.SelectedTab?.Controls(0).Invalidate()
    End Sub

    Private Sub ShowBars()
        MenuBar.Items.Clear()
        ' The File menu offers only New, Open, Save and Close, far fewer commands than Excel's
        ' own.
        Dim file As New ToolStripMenuItem("File")
        file.DropDownItems.Add("New", Nothing, Sub() App.Workbooks.Add())
        file.DropDownItems.Add("Open...", Nothing, Sub() OpenWorkbook())
        file.DropDownItems.Add("Save", Nothing, Sub() SaveWorkbook())
        file.DropDownItems.Add("Close", Nothing, Sub() App.ActiveWorkbook?.Close())
        MenuBar.Items.Add(file)
        Bars.Controls.Clear()
        For Each bar As CommandBar In App.CommandBars
            If bar.IsMenuBar Then
                For Each popup As CommandBarControl In bar.Controls
                    Dim item As New ToolStripMenuItem(popup.Caption) With {.Enabled = popup.Enabled}
                    If TypeOf popup Is CommandBarPopup Then
                        For Each ctl As CommandBarControl In CType(popup, CommandBarPopup).Controls
                            item.DropDownItems.Add(New ToolStripMenuItem(ctl.Caption, Nothing, AddressOf Run) With {.Tag = ctl, .Enabled = ctl.Enabled})
                        Next
                    End If
                    MenuBar.Items.Add(item)
                Next
            ElseIf bar.Visible Then
                Dim strip As New ToolStrip With {.Dock = DockStyle.None, .GripStyle = ToolStripGripStyle.Hidden}
                For Each ctl As CommandBarControl In bar.Controls
                    strip.Items.Add(New ToolStripButton(ctl.Caption, Nothing, AddressOf Run) With {.Tag = ctl, .Enabled = ctl.Enabled})
                Next
                Bars.Controls.Add(strip)
            End If
        Next
    End Sub

    Private Sub Run(ByVal sender As Object, ByVal e As EventArgs)
        Dim button = TryCast(CType(sender, ToolStripItem).Tag, CommandBarButton)
        button?.Execute()
    End Sub

    Private Sub OpenWorkbook()
        Using dlg As New OpenFileDialog()
            If dlg.ShowDialog() = DialogResult.OK Then App.Workbooks.Open(dlg.FileName)
        End Using
    End Sub

    Private Sub SaveWorkbook()
        If App.ActiveWorkbook Is Nothing Then Return
        If App.ActiveWorkbook.Path = "" Then
            App.Dialogs(XlBuiltInDialog.xlDialogSaveWorkbook).Show()
        Else
            App.ActiveWorkbook.Save()
        End If
    End Sub

    Private Sub ShowBook()
        ' Mono would move the focus from a removed grid to the tab control, failing with no page left.
        Tabs.Focus()
        Tabs.TabPages.Clear()
        If ShownBook Is Nothing Then Return
        For Each sheet As Worksheet In ShownBook.Worksheets
            Dim page As New TabPage(sheet.Name) With {.Tag = sheet}
            page.Controls.Add(NewGrid(sheet))
            Tabs.TabPages.Add(page)
        Next
        Tabs.SelectedIndex = Tabs.TabPages.Cast(Of TabPage)().ToList().FindIndex(Function(p) p.Tag Is ShownBook.ActiveSheet)
    End Sub

    Private Function NewGrid(ByVal sheet As Worksheet) As DataGridView
        ' Unlike Excel's sheet, which always spans its full fixed size, this grid has only max(26,
        ' last used column + 5) columns and max(50, last used row + 10) rows, and it is rebuilt
        ' only when another workbook becomes active.
        Dim grid As New DataGridView With {.Dock = DockStyle.Fill, .VirtualMode = True, .AllowUserToAddRows = False,
            .ShowCellToolTips = True, .ColumnCount = Math.Max(26, sheet.UsedRange.C2 + 5)}
        For c As Integer = 0 To grid.ColumnCount - 1
            grid.Columns(c).HeaderText = Range.AddressText(1, c + 1, False).TrimEnd("1"c)
            grid.Columns(c).SortMode = DataGridViewColumnSortMode.NotSortable
        Next
        grid.RowCount = Math.Max(50, sheet.UsedRange.R2 + 10)
        For r As Integer = 0 To grid.RowCount - 1
            grid.Rows(r).HeaderCell.Value = CStr(r + 1)
        Next
        Dim cellAt = Function(r As Integer, c As Integer) sheet.Range(Range.AddressText(r + 1, c + 1, False))
        AddHandler grid.CellValueNeeded, Sub(s, e) e.Value = cellAt(e.RowIndex, e.ColumnIndex).Text
        AddHandler grid.CellValuePushed, Sub(s, e) cellAt(e.RowIndex, e.ColumnIndex).Value = If(e.Value, "")
        AddHandler grid.CellToolTipTextNeeded, Sub(s, e) If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then e.ToolTipText = cellAt(e.RowIndex, e.ColumnIndex).Comment?.Text()
        AddHandler grid.SelectionChanged,
            Sub()
                If grid.SelectedCells.Count = 0 OrElse grid.CurrentCell Is Nothing Then Return
                Dim cells = grid.SelectedCells.Cast(Of DataGridViewCell)()
                sheet.Range(cellAt(cells.Min(Function(c) c.RowIndex), cells.Min(Function(c) c.ColumnIndex)),
                            cellAt(cells.Max(Function(c) c.RowIndex), cells.Max(Function(c) c.ColumnIndex))).Select()
                sheet.ActiveCellRange = cellAt(grid.CurrentCell.RowIndex, grid.CurrentCell.ColumnIndex)
            End Sub
        Return grid
    End Function
End Class
