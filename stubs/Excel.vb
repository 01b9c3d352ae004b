' Stand-in for the Excel object model (Microsoft.Office.Interop.Excel): workbooks, sheets and cells
' held in memory, formats kept as Excel's defaults until set through the object model, shapes and
' chart objects (empty unless code adds them), and the events Excel raises. A workbook file is a
' plain text file: a "[sheet]" line per sheet, then one "address<TAB>value<TAB>note" line per cell.
' Only the members that the add-in, the host example and the tests call.
Imports System.IO
Imports System.Text.RegularExpressions
Imports Microsoft.Office.Core

Namespace Microsoft.Office.Interop.Excel

    Public Enum XlHAlign
        xlHAlignGeneral = 1
        xlHAlignLeft = -4131
        xlHAlignRight = -4152
        xlHAlignCenterAcrossSelection = 7
    End Enum

    Public Enum XlOrientation
        xlUpward = -4171
        xlDownward = -4170
    End Enum

    Public Enum XlBordersIndex
        xlDiagonalDown = 5
        xlDiagonalUp = 6
        xlEdgeLeft = 7
        xlEdgeTop = 8
        xlEdgeBottom = 9
        xlEdgeRight = 10
    End Enum

    Public Enum XlPattern
        xlPatternSolid = 1
    End Enum

    Public Enum XlBuiltInDialog
        xlDialogSaveWorkbook = 145
    End Enum

    Public Class Application
        Public Event NewWorkbook(ByVal Wb As Workbook)
        Public Event WorkbookOpen(ByVal Wb As Workbook)
        Public Event WorkbookDeactivate(ByVal Wb As Workbook)
        Public Event SheetActivate(ByVal Sh As Object)

        Public ReadOnly Property Workbooks As Workbooks
        Public ReadOnly Property CommandBars As New Microsoft.Office.Core.CommandBars()
        Public ReadOnly Property Assistant As New Microsoft.Office.Core.Assistant()
        Public Property ActiveWorkbook As Workbook
        Public Property DisplayAlerts As Boolean = True
        Public Property ScreenUpdating As Boolean = True
        Public Property DisplayStatusBar As Boolean = True
        ''' <summary>The stand-in window that shows this application, if one is open.</summary>
        Public Window As System.Windows.Forms.Form
        ''' <summary>What Shape.Copy put on the clipboard, for Chart.Paste.</summary>
        Friend Clipboard As Shape

        Public Sub New()
            Workbooks = New Workbooks(Me)
            CommandBars.Add("Worksheet Menu Bar", Nothing, True)
        End Sub

        Public ReadOnly Property ActiveSheet As Worksheet
            Get
                Return ActiveWorkbook?.ActiveSheet
            End Get
        End Property

        Public ReadOnly Property ActiveCell As Range
            Get
                Return ActiveSheet?.ActiveCell
            End Get
        End Property

        Public ReadOnly Property Selection As Range
            Get
                Return ActiveSheet?.Selection
            End Get
        End Property

        Public Function Dialogs(ByVal Index As XlBuiltInDialog) As Dialog
            ' Index is ignored in this stub and every call gives the Save As dialog, unlike Excel,
            ' which returns the built-in dialog that Index names.
            Return New Dialog(Me)
        End Function

        ''' <summary>Writes the list of open workbooks, as a workspace file does.</summary>
        Public Sub SaveWorkspace(Optional ByVal Filename As Object = Nothing)
            File.WriteAllLines(If(Filename, "resume.xlw"), Workbooks.List.Select(Function(w) w.FullName))
        End Sub

        Public Sub Quit()
            Window?.Close()
        End Sub

        Friend Sub Raise(ByVal name As String, ByVal arg As Object)
            Select Case name
                Case "NewWorkbook" : RaiseEvent NewWorkbook(arg)
                Case "WorkbookOpen" : RaiseEvent WorkbookOpen(arg)
                Case "WorkbookDeactivate" : RaiseEvent WorkbookDeactivate(arg)
                Case "SheetActivate" : RaiseEvent SheetActivate(arg)
            End Select
        End Sub
    End Class

    ''' <summary>The Save As dialog: asks for a file name and saves the active workbook there.</summary>
    Public Class Dialog
        Private ReadOnly App As Application

        Friend Sub New(ByVal app As Application)
            Me.App = app
        End Sub

        Public Function Show() As Boolean
            Using dlg As New SaveFileDialog()
                dlg.FileName = App.ActiveWorkbook.Name
                If dlg.ShowDialog() <> DialogResult.OK Then Return False
                App.ActiveWorkbook.SaveAs(dlg.FileName)
            End Using
            Return True
        End Function
    End Class

    Public Class Workbooks
        Inherits ItemList(Of Workbook)
        Private ReadOnly App As Application
        Private Added As Integer

        Friend Sub New(ByVal app As Application)
            MyBase.New(Function(w) w.Name)
            Me.App = app
        End Sub

        Public Function Add() As Workbook
            Added += 1
            Dim wb As New Workbook(App, "Book" & Added)
            wb.Worksheets.Add("Sheet1")
            Activate(wb)
            App.Raise("NewWorkbook", wb)
            Return wb
        End Function

        Public Function Open(ByVal Filename As String) As Workbook
            Dim wb As New Workbook(App, System.IO.Path.GetFileName(Filename))
            wb.FullName = System.IO.Path.GetFullPath(Filename)
            Dim sheet As Worksheet = Nothing
            For Each line As String In File.ReadAllLines(Filename)
                If line.StartsWith("[") AndAlso line.EndsWith("]") Then
                    sheet = wb.Worksheets.Add(line.Substring(1, line.Length - 2))
                ElseIf line <> "" Then
                    Dim f() As String = line.Split(ControlChars.Tab)
                    Dim cell As Range = sheet.Range(f(0))
                    If f.Length > 1 AndAlso f(1) <> "" Then cell.Value = f(1)
                    If f.Length > 2 AndAlso f(2) <> "" Then cell.AddComment(f(2)).Visible = False
                End If
            Next
            If wb.Worksheets.Count = 0 Then wb.Worksheets.Add("Sheet1")
            wb.Saved = True
            Activate(wb)
            App.Raise("WorkbookOpen", wb)
            Return wb
        End Function

        Private Sub Activate(ByVal wb As Workbook)
            List.Add(wb)
            wb.ActiveSheet = wb.Worksheets(1)
            App.ActiveWorkbook = wb
        End Sub
    End Class

    Public Class Workbook
        Friend ReadOnly App As Application
        Public Property Name As String
        ''' <summary>The file it was opened from or saved to; empty for a new workbook.</summary>
        Public Property FullName As String = ""
        Public Property Saved As Boolean = True
        Public ReadOnly Property Worksheets As New Sheets(Me)
        Public Property ActiveSheet As Worksheet

        Friend Sub New(ByVal app As Application, ByVal name As String)
            Me.App = app
            Me.Name = name
        End Sub

        Public ReadOnly Property Path As String
            Get
                Return If(FullName = "", "", System.IO.Path.GetDirectoryName(FullName))
            End Get
        End Property

        Public Sub Save()
            Using w As New StreamWriter(FullName)
                For Each sh As Worksheet In Worksheets
                    w.WriteLine("[" & sh.Name & "]")
                    For Each kv In sh.Cells.OrderBy(Function(c) c.Key.Item1).ThenBy(Function(c) c.Key.Item2)
                        ' Only cells holding a value or a note are written, and only those two
                        ' things. Formats, row heights, column widths, merges, hidden rows and
                        ' shapes are not kept in the file, unlike an Excel workbook file, which
                        ' keeps them.
                        If kv.Value.Value Is Nothing AndAlso kv.Value.Comment Is Nothing Then Continue For
                        w.WriteLine(Range.AddressText(kv.Key.Item1, kv.Key.Item2, False) & ControlChars.Tab & CStr(kv.Value.Value) & ControlChars.Tab & kv.Value.Comment?.Text())
                    Next
                Next
            End Using
            Saved = True
        End Sub

        Public Sub SaveAs(ByVal Filename As String)
            FullName = System.IO.Path.GetFullPath(Filename)
            Name = System.IO.Path.GetFileName(Filename)
            Save()
        End Sub

        ''' <summary>Closes the workbook: WorkbookDeactivate is raised while it is still counted.</summary>
        Public Sub Close()
            ' Saved is never checked and no prompt is shown, unlike Excel, which asks whether to
            ' save a changed workbook when alerts are on.
            App.Raise("WorkbookDeactivate", Me)
            App.Workbooks.List.Remove(Me)
            If App.ActiveWorkbook Is Me Then App.ActiveWorkbook = App.Workbooks.List.LastOrDefault()
        End Sub
    End Class

    Public Class Sheets
        Inherits ItemList(Of Worksheet)
        Private ReadOnly Book As Workbook

        Friend Sub New(ByVal book As Workbook)
            MyBase.New(Function(w) w.Name)
            Me.Book = book
        End Sub

        ''' <summary>
        ''' This stub's Add takes the new sheet's name and appends the sheet after the others,
        ''' unlike Excel's Sheets.Add, whose arguments are Before, After, Count and Type and which
        ''' inserts before the active sheet.
        ''' </summary>
        Public Function Add(ByVal Name As String) As Worksheet
            Dim sh As New Worksheet(Book, Name)
            List.Add(sh)
            Return sh
        End Function
    End Class

    ''' <summary>Holds named values with Excel's defaults for those never set.</summary>
    Friend Class PropBag
        Private Shared ReadOnly Defaults As New Dictionary(Of String, Object) From {
            {"Font.Name", "Arial"}, {"Font.Size", 10.0}, {"Font.Color", 0}, {"Font.Bold", False},
            {"Font.Italic", False}, {"Font.Underline", -4142}, {"Font.Strikethrough", False},
            {"Font.Subscript", False}, {"Font.Superscript", False}, {"Interior.Color", &HFFFFFF},
            {"Interior.ColorIndex", -4142}, {"Interior.Pattern", -4142}, {"Interior.PatternColor", 0},
            {"Interior.PatternColorIndex", -4105}, {"LineStyle", -4142}, {"Color", 0}, {"Weight", 2},
            {"HorizontalAlignment", 1}, {"VerticalAlignment", -4107}, {"Orientation", -4128},
            {"WrapText", False}, {"IndentLevel", 0}, {"NumberFormat", "General"}}
        Private ReadOnly Values As New Dictionary(Of String, Object)

        Public Property P(ByVal name As String) As Object
            Get
                Dim v As Object = Nothing
                If Values.TryGetValue(name, v) Then Return v
                If name.StartsWith("Border") Then name = name.Substring(name.IndexOf("."c) + 1)
                Defaults.TryGetValue(name, v)
                Return v
            End Get
            Set(ByVal value As Object)
                Values(name) = value
            End Set
        End Property
    End Class

    Friend Class Cell
        Inherits PropBag
        Public Value As Object
        Public Comment As Comment
    End Class

    Public Class Worksheet
        Public ReadOnly Property Parent As Workbook
        Public Property Name As String
        Public ReadOnly Property Shapes As New Shapes(Me)
        Friend ReadOnly Cells As New Dictionary(Of Tuple(Of Integer, Integer), Cell)
        Friend ReadOnly RowHeights As New Dictionary(Of Integer, Double)
        Friend ReadOnly ColumnWidths As New Dictionary(Of Integer, Double)
        Friend ReadOnly HiddenRows As New HashSet(Of Integer)
        Friend ReadOnly HiddenColumns As New HashSet(Of Integer)
        Friend ReadOnly Merges As New List(Of Range)
        Friend ReadOnly Charts As New List(Of ChartObject)
        Friend SelectedRange As Range
        Friend ActiveCellRange As Range

        Friend Sub New(ByVal parent As Workbook, ByVal name As String)
            Me.Parent = parent
            Me.Name = name
        End Sub

        Friend Function CellAt(ByVal row As Integer, ByVal col As Integer, ByVal create As Boolean) As Cell
            Dim key = Tuple.Create(row, col)
            Dim c As Cell = Nothing
            If Not Cells.TryGetValue(key, c) AndAlso create Then
                c = New Cell()
                Cells(key) = c
            End If
            Return c
        End Function

        ''' <summary>A cell or block by address ("B2", "$A$1:$C$3") or by its corner cells.</summary>
        Public Function Range(ByVal Cell1 As Object, Optional ByVal Cell2 As Object = Nothing) As Range
            If TypeOf Cell1 Is Range Then
                Dim a As Range = Cell1, b As Range = If(Cell2, Cell1)
                Return New Range(Me, a.R1, a.C1, b.R2, b.C2)
            End If
            Dim m = Regex.Match(CStr(Cell1).ToUpper(), "^\$?([A-Z]+)\$?(\d+)(?::\$?([A-Z]+)\$?(\d+))?$")
            Dim r1 = CInt(m.Groups(2).Value), c1 = ColumnNumber(m.Groups(1).Value)
            If Not m.Groups(3).Success Then Return New Range(Me, r1, c1, r1, c1)
            Return New Range(Me, r1, c1, CInt(m.Groups(4).Value), ColumnNumber(m.Groups(3).Value))
        End Function

        Private Shared Function ColumnNumber(ByVal letters As String) As Integer
            Dim n As Integer = 0
            For Each ch As Char In letters
                n = n * 26 + AscW(ch) - 64
            Next
            Return n
        End Function

        Public ReadOnly Property UsedRange As Range
            Get
                If Cells.Count = 0 Then Return New Range(Me, 1, 1, 1, 1)
                Return New Range(Me, Cells.Keys.Min(Function(k) k.Item1), Cells.Keys.Min(Function(k) k.Item2),
                                 Cells.Keys.Max(Function(k) k.Item1), Cells.Keys.Max(Function(k) k.Item2))
            End Get
        End Property

        Public ReadOnly Property ActiveCell As Range
            Get
                Return If(ActiveCellRange, New Range(Me, 1, 1, 1, 1))
            End Get
        End Property

        Public ReadOnly Property Selection As Range
            Get
                Return If(SelectedRange, ActiveCell)
            End Get
        End Property

        Public Sub Activate()
            Parent.ActiveSheet = Me
            Parent.App.Raise("SheetActivate", Me)
        End Sub

        Public Function ChartObjects(Optional ByVal Index As Object = Nothing) As Object
            If Index Is Nothing Then Return New ChartObjects(Me)
            ' Index goes through CInt, so a chart's name fails here, unlike Excel, which also
            ' accepts the name of a chart object.
            Return Charts(CInt(Index) - 1)
        End Function
    End Class

    Public Class Range
        Implements IEnumerable
        Friend ReadOnly Sheet As Worksheet
        Friend ReadOnly R1, C1, R2, C2 As Integer
        ''' <summary>0: a block of cells; 1: its rows; 2: its columns.</summary>
        Private ReadOnly Kind As Integer

        Friend Sub New(ByVal sheet As Worksheet, ByVal r1 As Integer, ByVal c1 As Integer, ByVal r2 As Integer, ByVal c2 As Integer, Optional ByVal kind As Integer = 0)
            Me.Sheet = sheet
            Me.R1 = r1 : Me.C1 = c1 : Me.R2 = r2 : Me.C2 = c2
            Me.Kind = kind
        End Sub

        Friend Property P(ByVal name As String) As Object
            Get
                ' Only the block's first cell is read, so a multi-cell range reports that cell's
                ' format, unlike Excel, which gives Null when the cells of a range differ.
                Dim c As Cell = Sheet.CellAt(R1, C1, False)
                Return If(c, New Cell()).P(name)
            End Get
            Set(ByVal value As Object)
                For Each r As Range In Me
                    Sheet.CellAt(r.R1, r.C1, True).P(name) = value
                Next
                Sheet.Parent.Saved = False
            End Set
        End Property

        ''' <summary>A cell by row and column from this block's corner; a row or column of Rows or Columns.</summary>
        Default Public ReadOnly Property Item(ByVal RowIndex As Integer, Optional ByVal ColumnIndex As Object = Nothing) As Range
            Get
                If Kind = 1 Then Return New Range(Sheet, R1 + RowIndex - 1, C1, R1 + RowIndex - 1, C2, 1)
                If Kind = 2 Then Return New Range(Sheet, R1, C1 + RowIndex - 1, R2, C1 + RowIndex - 1, 2)
                ' Called with a single argument, ColumnIndex is Nothing, which CInt turns into 0,
                ' so this yields the cell in column C1 - 1. Excel instead counts a single index
                ' across the rows of the block; for example, Item(2) on A1:C3 gives B1.
                Return New Range(Sheet, R1 + RowIndex - 1, C1 + CInt(ColumnIndex) - 1, R1 + RowIndex - 1, C1 + CInt(ColumnIndex) - 1)
            End Get
        End Property

        Public ReadOnly Property Cells(ByVal RowIndex As Integer, ByVal ColumnIndex As Integer) As Range
            Get
                Return New Range(Sheet, R1, C1, R2, C2).Item(RowIndex, ColumnIndex)
            End Get
        End Property

        Public ReadOnly Property Rows As Range
            Get
                Return New Range(Sheet, R1, C1, R2, C2, 1)
            End Get
        End Property

        Public ReadOnly Property Columns As Range
            Get
                Return New Range(Sheet, R1, C1, R2, C2, 2)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                If Kind = 1 Then Return R2 - R1 + 1
                If Kind = 2 Then Return C2 - C1 + 1
                Return (R2 - R1 + 1) * (C2 - C1 + 1)
            End Get
        End Property

        ''' <summary>Whether the rows (or, for Columns, the columns) are hidden.</summary>
        Public Property Hidden As Boolean
            Get
                If Kind = 2 Then Return Sheet.HiddenColumns.Contains(C1)
                Return Sheet.HiddenRows.Contains(R1)
            End Get
            Set(ByVal value As Boolean)
                Dim hidden As HashSet(Of Integer) = If(Kind = 2, Sheet.HiddenColumns, Sheet.HiddenRows)
                For i As Integer = If(Kind = 2, C1, R1) To If(Kind = 2, C2, R2)
                    If value Then hidden.Add(i) Else hidden.Remove(i)
                Next
            End Set
        End Property

        Friend Shared Function AddressText(ByVal row As Integer, ByVal col As Integer, ByVal absolute As Boolean) As String
            Dim letters As String = ""
            Do While col > 0
                letters = ChrW(65 + (col - 1) Mod 26) & letters
                col = (col - 1) \ 26
            Loop
            Return If(absolute, "$" & letters & "$" & row, letters & row)
        End Function

        Public Function Address() As String
            Dim a As String = AddressText(R1, C1, True)
            Return If(R1 = R2 AndAlso C1 = C2, a, a & ":" & AddressText(R2, C2, True))
        End Function

        Public Property Value As Object
            Get
                Return Sheet.CellAt(R1, C1, False)?.Value
            End Get
            Set(ByVal v As Object)
                ' Text that reads as a number is stored as a number, and empty text clears the cell.
                If TypeOf v Is String AndAlso IsNumeric(v) Then v = CDbl(v)
                If TypeOf v Is String AndAlso CStr(v) = "" Then v = Nothing
                For Each r As Range In Me
                    Sheet.CellAt(r.R1, r.C1, True).Value = v
                Next
                Sheet.Parent.Saved = False
            End Set
        End Property

        ''' <summary>The value as the cell shows it, through its number format.</summary>
        Public ReadOnly Property Text As String
            Get
                Dim v As Object = Value
                If v Is Nothing Then Return ""
                If IsNumeric(v) AndAlso NumberFormat <> "General" Then Return Format(v, CStr(NumberFormat))
                Return CStr(v)
            End Get
        End Property

        Public Property NumberFormat As Object
            Get
                Return P("NumberFormat")
            End Get
            Set(ByVal value As Object)
                P("NumberFormat") = value
            End Set
        End Property

        Public ReadOnly Property NumberFormatLocal As Object
            Get
                ' This stub returns the same text as NumberFormat, unlike Excel, which gives the
                ' format in the user's language.
                Return P("NumberFormat")
            End Get
        End Property

        Public Property HorizontalAlignment As Object
            Get
                Return P("HorizontalAlignment")
            End Get
            Set(ByVal value As Object)
                P("HorizontalAlignment") = value
            End Set
        End Property

        Public ReadOnly Property VerticalAlignment As Object
            Get
                Return P("VerticalAlignment")
            End Get
        End Property

        Public ReadOnly Property Orientation As Object
            Get
                Return P("Orientation")
            End Get
        End Property

        Public ReadOnly Property WrapText As Object
            Get
                Return P("WrapText")
            End Get
        End Property

        Public ReadOnly Property IndentLevel As Object
            Get
                Return P("IndentLevel")
            End Get
        End Property

        Public ReadOnly Property Font As Font
            Get
                Return New Font(Function(n) P(n), Sub(n, v) P(n) = v)
            End Get
        End Property

        Public ReadOnly Property Interior As Interior
            Get
                Return New Interior(Function(n) P(n), Sub(n, v) P(n) = v)
            End Get
        End Property

        Public ReadOnly Property Borders As Borders
            Get
                Return New Borders(Me)
            End Get
        End Property

        Public ReadOnly Property Comment As Comment
            Get
                Return Sheet.CellAt(R1, C1, False)?.Comment
            End Get
        End Property

        ''' <summary>Adds a note to the first cell; fails when it has one already, as Excel does.</summary>
        Public Function AddComment(Optional ByVal Text As Object = Nothing) As Comment
            Dim c As Cell = Sheet.CellAt(R1, C1, True)
            If c.Comment IsNot Nothing Then Throw New InvalidOperationException("The cell has a comment already.")
            c.Comment = New Comment(Me)
            If Text IsNot Nothing Then c.Comment.Text(Text)
            Sheet.Parent.Saved = False
            Return c.Comment
        End Function

        Public Function Characters(Optional ByVal Start As Integer = 1, Optional ByVal Length As Integer = -1) As Characters
            ' The Font passed in is the whole cell's, and no text setter is given, so setting Text
            ' on a cell's Characters fails here. In Excel both work on just the chosen characters.
            Return New Characters(Function() Text, Nothing, Start, Length, Font)
        End Function

        ''' <summary>The merged block that holds the first cell, or the cell itself.</summary>
        Public ReadOnly Property MergeArea As Range
            Get
                Dim m As Range = Sheet.Merges.Find(Function(a) a.R1 <= R1 AndAlso R1 <= a.R2 AndAlso a.C1 <= C1 AndAlso C1 <= a.C2)
                Return If(m, New Range(Sheet, R1, C1, R1, C1))
            End Get
        End Property

        ''' <summary>Selects the block; its top-left cell becomes the active cell.</summary>
        Public Sub [Select]()
            Sheet.SelectedRange = Me
            Sheet.ActiveCellRange = New Range(Sheet, R1, C1, R1, C1)
        End Sub

        Public Sub Merge()
            ' Only the block is recorded here. Values in cells other than the top-left cell stay
            ' in place, unlike Excel, which keeps only the top-left value when merging.
            Sheet.Merges.Add(New Range(Sheet, R1, C1, R2, C2))
        End Sub

        Public Property RowHeight As Object
            Get
                Return RowPoints(R1, False)
            End Get
            Set(ByVal value As Object)
                For r As Integer = R1 To R2
                    Sheet.RowHeights(r) = CDbl(value)
                Next
                Sheet.Parent.Saved = False
            End Set
        End Property

        Public Property ColumnWidth As Object
            Get
                Return If(Sheet.ColumnWidths.ContainsKey(C1), Sheet.ColumnWidths(C1), 8.43)
            End Get
            Set(ByVal value As Object)
                For c As Integer = C1 To C2
                    Sheet.ColumnWidths(c) = CDbl(value)
                Next
                Sheet.Parent.Saved = False
            End Set
        End Property

        Private Function RowPoints(ByVal r As Integer, ByVal hiddenIsZero As Boolean) As Double
            If hiddenIsZero AndAlso Sheet.HiddenRows.Contains(r) Then Return 0
            Return If(Sheet.RowHeights.ContainsKey(r), Sheet.RowHeights(r), 12.75)
        End Function

        ''' <summary>A column's width in points: characters of the default font (7 pixels) plus 5 pixels of margin.</summary>
        Private Function ColumnPoints(ByVal c As Integer) As Double
            If Sheet.HiddenColumns.Contains(c) Then Return 0
            Return Int(CDbl(New Range(Sheet, 1, c, 1, c).ColumnWidth) * 7 + 5) * 0.75
        End Function

        Public ReadOnly Property Left As Double
            Get
                Return Enumerable.Range(1, C1 - 1).Sum(Function(c) ColumnPoints(c))
            End Get
        End Property

        Public ReadOnly Property Top As Double
            Get
                Return Enumerable.Range(1, R1 - 1).Sum(Function(r) RowPoints(r, True))
            End Get
        End Property

        Public ReadOnly Property Width As Double
            Get
                Return Enumerable.Range(C1, C2 - C1 + 1).Sum(Function(c) ColumnPoints(c))
            End Get
        End Property

        Public ReadOnly Property Height As Double
            Get
                Return Enumerable.Range(R1, R2 - R1 + 1).Sum(Function(r) RowPoints(r, True))
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Dim cells As New List(Of Range)
            For r As Integer = R1 To R2
                For c As Integer = C1 To C2
                    cells.Add(New Range(Sheet, r, c, r, c))
                Next
            Next
            Return cells.GetEnumerator()
        End Function
    End Class

    Public Class Comment
        Private ReadOnly Parent As Range
        Private _text As String = ""
        Public Property Visible As Boolean = True

        Friend Sub New(ByVal parent As Range)
            Me.Parent = parent
        End Sub

        ''' <summary>Returns the note's text; given a text, sets it first.</summary>
        Public Function Text(Optional ByVal NewText As Object = Nothing, Optional ByVal Start As Object = Nothing, Optional ByVal Overwrite As Object = Nothing) As String
            ' Start and Overwrite are ignored, so the whole note is always replaced, unlike Excel,
            ' which places the text from Start when Start is given.
            If NewText IsNot Nothing Then
                _text = CStr(NewText)
                Parent.Sheet.Parent.Saved = False
            End If
            Return _text
        End Function

        Public Sub Delete()
            Parent.Sheet.CellAt(Parent.R1, Parent.C1, True).Comment = Nothing
            Parent.Sheet.Parent.Saved = False
        End Sub
    End Class

    Public Class Characters
        Private ReadOnly GetText As Func(Of String)
        Private ReadOnly SetText As Action(Of String)
        Private ReadOnly Start, Length As Integer
        Public ReadOnly Property Font As Font

        Friend Sub New(ByVal getText As Func(Of String), ByVal setText As Action(Of String), ByVal start As Integer, ByVal length As Integer, ByVal font As Font)
            Me.GetText = getText
            Me.SetText = setText
            Me.Start = start
            Me.Length = length
            Me.Font = font
        End Sub

        Public Property Text As String
            Get
                If Length < 0 Then Return Mid(GetText(), Start)
                Return Mid(GetText(), Start, Length)
            End Get
            Set(ByVal value As String)
                ' Start and Length play no part when setting, so the whole text is replaced,
                ' unlike Excel, which replaces only the chosen characters.
                SetText(value)
            End Set
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return Len(Text)
            End Get
        End Property
    End Class

    ''' <summary>Format values read and written through the cells or shape that they belong to.</summary>
    Public MustInherit Class FormatValues
        Protected ReadOnly GetP As Func(Of String, Object)
        Protected ReadOnly SetP As Action(Of String, Object)

        Friend Sub New(ByVal getP As Func(Of String, Object), ByVal setP As Action(Of String, Object))
            Me.GetP = getP
            Me.SetP = setP
        End Sub
    End Class

    Public Class Font
        Inherits FormatValues

        Friend Sub New(ByVal getP As Func(Of String, Object), ByVal setP As Action(Of String, Object))
            MyBase.New(getP, setP)
        End Sub

        Public ReadOnly Property Name As Object
            Get
                Return GetP("Font.Name")
            End Get
        End Property

        Public Property Size As Object
            Get
                Return GetP("Font.Size")
            End Get
            Set(ByVal value As Object)
                SetP("Font.Size", value)
            End Set
        End Property

        Public ReadOnly Property Color As Object
            Get
                Return GetP("Font.Color")
            End Get
        End Property

        Public ReadOnly Property Bold As Object
            Get
                Return GetP("Font.Bold")
            End Get
        End Property

        Public ReadOnly Property Italic As Object
            Get
                Return GetP("Font.Italic")
            End Get
        End Property

        Public ReadOnly Property Underline As Object
            Get
                Return GetP("Font.Underline")
            End Get
        End Property

        Public ReadOnly Property Strikethrough As Object
            Get
                Return GetP("Font.Strikethrough")
            End Get
        End Property

        Public ReadOnly Property Subscript As Object
            Get
                Return GetP("Font.Subscript")
            End Get
        End Property

        Public ReadOnly Property Superscript As Object
            Get
                Return GetP("Font.Superscript")
            End Get
        End Property
    End Class

    Public Class Interior
        Inherits FormatValues

        Friend Sub New(ByVal getP As Func(Of String, Object), ByVal setP As Action(Of String, Object))
            MyBase.New(getP, setP)
        End Sub

        Public ReadOnly Property Color As Object
            Get
                Return GetP("Interior.Color")
            End Get
        End Property

        Public ReadOnly Property ColorIndex As Object
            Get
                Return GetP("Interior.ColorIndex")
            End Get
        End Property

        Public ReadOnly Property Pattern As Object
            Get
                Return GetP("Interior.Pattern")
            End Get
        End Property

        Public ReadOnly Property PatternColor As Object
            Get
                Return GetP("Interior.PatternColor")
            End Get
        End Property

        Public ReadOnly Property PatternColorIndex As Object
            Get
                Return GetP("Interior.PatternColorIndex")
            End Get
        End Property
    End Class

    Public Class Borders
        Private ReadOnly Parent As Range

        Friend Sub New(ByVal parent As Range)
            Me.Parent = parent
        End Sub

        ''' <summary>An edge by XlBordersIndex, or by the old numbers 1 to 4 (left, right, top, bottom).
        ''' A block's right and bottom edges are those of its last column and row.</summary>
        Default Public ReadOnly Property Item(ByVal Index As Integer) As Border
            Get
                If Index >= 1 AndAlso Index <= 4 Then Index = {7, 10, 8, 9}(Index - 1)
                Dim r As Range = Parent
                If Index = XlBordersIndex.xlEdgeRight Then r = Parent.Columns(Parent.Columns.Count)
                If Index = XlBordersIndex.xlEdgeBottom Then r = Parent.Rows(Parent.Rows.Count)
                Return New Border(Function(n) r.P(n), Sub(n, v) r.P(n) = v, "Border" & Index & ".")
            End Get
        End Property
    End Class

    Public Class Border
        Inherits FormatValues
        Private ReadOnly Prefix As String

        Friend Sub New(ByVal getP As Func(Of String, Object), ByVal setP As Action(Of String, Object), ByVal prefix As String)
            MyBase.New(getP, setP)
            Me.Prefix = prefix
        End Sub

        Public Property LineStyle As Object
            Get
                Return GetP(Prefix & "LineStyle")
            End Get
            Set(ByVal value As Object)
                SetP(Prefix & "LineStyle", value)
            End Set
        End Property

        Public ReadOnly Property Color As Object
            Get
                Return GetP(Prefix & "Color")
            End Get
        End Property

        Public ReadOnly Property Weight As Object
            Get
                Return GetP(Prefix & "Weight")
            End Get
        End Property
    End Class

    Public Class Shapes
        Inherits ItemList(Of Shape)
        Private ReadOnly Sheet As Worksheet
        Private Added As Integer

        Friend Sub New(ByVal sheet As Worksheet)
            MyBase.New(Function(s) s.Name)
            Me.Sheet = sheet
        End Sub

        Friend Function Add(ByVal type As Integer, ByVal name As String, ByVal left As Single, ByVal top As Single, ByVal width As Single, ByVal height As Single) As Shape
            Added += 1
            Dim s As New Shape(Sheet) With {.Type = type, .Name = name & " " & Added, .Left = left, .Top = top, .Width = width, .Height = height}
            List.Add(s)
            Return s
        End Function

        ''' <summary>An autoshape (type 1) of the given kind.</summary>
        Public Function AddShape(ByVal Type As Integer, ByVal Left As Single, ByVal Top As Single, ByVal Width As Single, ByVal Height As Single) As Shape
            Dim s As Shape = Add(1, "AutoShape", Left, Top, Width, Height)
            s.AutoShapeType = Type
            Return s
        End Function

        ''' <summary>A picture (type 13) from a file.</summary>
        Public Function AddPicture(ByVal Filename As String, ByVal LinkToFile As Boolean, ByVal SaveWithDocument As Boolean, ByVal Left As Single, ByVal Top As Single, ByVal Width As Single, ByVal Height As Single) As Shape
            ' The file is neither read nor checked, and the picture takes the size given, unlike
            ' Excel, which loads the image and fails when the file is missing.
            Return Add(13, "Picture", Left, Top, Width, Height)
        End Function
    End Class

    Public Class Shape
        Friend ReadOnly Sheet As Worksheet
        Public Property Name As String
        Public Property Type As Integer
        Public Property AutoShapeType As Integer = 1
        Public Property Left As Single
        Public Property Top As Single
        Public Property Width As Single
        Public Property Height As Single
        Public Property Rotation As Single
        Public Property HorizontalFlip As Integer
        Public Property VerticalFlip As Integer
        Public ReadOnly Property Line As New LineFormat()
        Public ReadOnly Property Fill As New FillFormat()
        Public ReadOnly Property Adjustments As New Adjustments()
        Public ReadOnly Property TextFrame As New TextFrame()

        Friend Sub New(ByVal sheet As Worksheet)
            Me.Sheet = sheet
        End Sub

        ''' <summary>The cell under the shape's top-left corner.</summary>
        Public ReadOnly Property TopLeftCell As Range
            Get
                Dim r As Integer = 1, c As Integer = 1
                Do While Sheet.Range(Range.AddressText(r + 1, 1, False)).Top <= Top
                    r += 1
                Loop
                Do While Sheet.Range(Range.AddressText(1, c + 1, False)).Left <= Left
                    c += 1
                Loop
                Return Sheet.Range(Range.AddressText(r, c, False))
            End Get
        End Property

        ''' <summary>The two end points of the shape's outline, as a straight line has.</summary>
        Public ReadOnly Property Nodes As ShapeNodes
            Get
                Return New ShapeNodes({New ShapeNode(Left, Top), New ShapeNode(Left + Width, Top + Height)})
            End Get
        End Property

        Public Sub Copy()
            Sheet.Parent.App.Clipboard = Me
        End Sub

        Public Sub Delete()
            Sheet.Shapes.List.Remove(Me)
        End Sub
    End Class

    Public Class ColorFormat
        Public Property RGB As Integer
    End Class

    Public Class LineFormat
        Public ReadOnly Property ForeColor As New ColorFormat()
        Public Property Style As Integer = 1
        Public Property Weight As Single = 0.75
        Public Property DashStyle As Integer = 1
        Public Property BeginArrowheadLength As Integer = 2
        Public Property BeginArrowheadStyle As Integer = 1
        Public Property BeginArrowheadWidth As Integer = 2
        Public Property EndArrowheadLength As Integer = 2
        Public Property EndArrowheadStyle As Integer = 1
        Public Property EndArrowheadWidth As Integer = 2
    End Class

    Public Class FillFormat
        Public ReadOnly Property ForeColor As New ColorFormat() With {.RGB = &HFFFFFF}
        Public ReadOnly Property BackColor As New ColorFormat() With {.RGB = &HFFFFFF}
        Public Property Transparency As Single
        Public Property Pattern As Integer
    End Class

    Public Class Adjustments
        Private ReadOnly Values As New Dictionary(Of Integer, Single)

        Default Public Property Item(ByVal Index As Integer) As Single
            Get
                Return If(Values.ContainsKey(Index), Values(Index), 0)
            End Get
            Set(ByVal value As Single)
                Values(Index) = value
            End Set
        End Property
    End Class

    Public Class ShapeNodes
        Private ReadOnly List() As ShapeNode

        Friend Sub New(ByVal list() As ShapeNode)
            Me.List = list
        End Sub

        Public Function Item(ByVal Index As Integer) As ShapeNode
            Return List(Index - 1)
        End Function
    End Class

    Public Class ShapeNode
        ''' <summary>The point as a 1 x 2 array counted from 1: Points(1, 1) is x, Points(1, 2) is y.</summary>
        Public ReadOnly Property Points As Object

        Friend Sub New(ByVal x As Single, ByVal y As Single)
            Dim p As Array = Array.CreateInstance(GetType(Single), {1, 2}, {1, 1})
            p.SetValue(x, 1, 1)
            p.SetValue(y, 1, 2)
            Points = p
        End Sub
    End Class

    Public Class TextFrame
        Private ReadOnly FontProps As New PropBag()
        Private _text As String = ""
        Public Property MarginTop As Single = 3.6
        Public Property MarginLeft As Single = 7.2
        Public Property MarginBottom As Single = 3.6
        Public Property MarginRight As Single = 7.2
        Public Property HorizontalAlignment As Integer = -4131
        Public Property VerticalAlignment As Integer = -4160
        Public Property Orientation As Integer = -4128
        Public Property ReadingOrder As Integer = -5002
        Public Property AutoSize As Boolean
        Public Property AutoMargins As Boolean

        Public Function Characters(Optional ByVal Start As Integer = 1, Optional ByVal Length As Integer = -1) As Characters
            Return New Characters(Function() _text, Sub(t) _text = t, Start, Length, New Font(Function(n) FontProps.P(n), Sub(n, v) FontProps.P(n) = v))
        End Function
    End Class

    Public Class ChartObjects
        Private ReadOnly Sheet As Worksheet

        Friend Sub New(ByVal sheet As Worksheet)
            Me.Sheet = sheet
        End Sub

        ''' <summary>Adds an empty chart and the shape (type 3) that holds it.</summary>
        Public Function Add(ByVal Left As Double, ByVal Top As Double, ByVal Width As Double, ByVal Height As Double) As ChartObject
            Dim c As New ChartObject(Sheet, Sheet.Shapes.Add(3, "Chart", Left, Top, Width, Height))
            Sheet.Charts.Add(c)
            Return c
        End Function

    End Class

    Public Class ChartObject
        Private ReadOnly Sheet As Worksheet
        Friend ReadOnly Holder As Shape
        Private ReadOnly Props As New PropBag()
        Public ReadOnly Property Chart As Chart

        Friend Sub New(ByVal sheet As Worksheet, ByVal holder As Shape)
            Me.Sheet = sheet
            Me.Holder = holder
            Chart = New Chart(Me)
        End Sub

        Public ReadOnly Property Border As Border
            Get
                Return New Border(Function(n) Props.P(n), Sub(n, v) Props.P(n) = v, "")
            End Get
        End Property

        Public Sub Delete()
            Sheet.Charts.Remove(Me)
            Holder.Delete()
        End Sub
    End Class

    Public Class Chart
        Private ReadOnly Parent As ChartObject
        ''' <summary>What was pasted into the chart.</summary>
        Public Pasted As Shape

        Friend Sub New(ByVal parent As ChartObject)
            Me.Parent = parent
        End Sub

        Public Sub Paste()
            Pasted = Parent.Holder.Sheet.Parent.App.Clipboard
        End Sub

        ''' <summary>Writes the chart as a picture: a blank placeholder of the chart's size.</summary>
        Public Function Export(ByVal Filename As String) As Boolean
            ' The output is always a white JPEG the size of the chart, whatever the file name,
            ' unlike Excel, which draws the chart's contents.
            Using bmp As New System.Drawing.Bitmap(Math.Max(1, CInt(Parent.Holder.Width)), Math.Max(1, CInt(Parent.Holder.Height)))
                Using g = System.Drawing.Graphics.FromImage(bmp)
                    g.Clear(System.Drawing.Color.White)
                End Using
                Using fs As New FileStream(Filename, FileMode.Create)
                    bmp.Save(fs, System.Drawing.Imaging.ImageFormat.Jpeg)
                End Using
            End Using
            Return True
        End Function
    End Class

End Namespace
