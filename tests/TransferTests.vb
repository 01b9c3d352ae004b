Imports System.Runtime.InteropServices
Imports Extensibility

Public Class TransferTests
    ''' <summary>A saved workbook whose first sheet holds the given address and text pairs.</summary>
    Private Shared Sub Fill(ParamArray cells() As String)
        ' cells holds address and text pairs, so its length must be even; marking the workbook
        ' saved keeps Finish from asking to save first.
        OnUi(Sub()
                 For i As Integer = 0 To cells.Length - 1 Step 2
                     Excel.ActiveSheet.Range(cells(i)).Value = cells(i + 1)
                 Next
                 Excel.ActiveWorkbook.Saved = True
             End Sub)
    End Sub

    ''' <summary>What the CAD window listed.</summary>
    Private Shared Function Listed() As String()
        ' Every line the CAD window received, in order, is returned as text.
        Return Cad.Lines.Items.Cast(Of String)().ToArray()
    End Function

    ''' <summary>Reads the shared block back: the header and the cell records.</summary>
    Private Shared Function ReadBlock(Optional ByRef header As HeaderInfo = Nothing) As List(Of TransCell)
        ' The block is opened by the name the add-in writes under; zero sizes only work when that
        ' mapping already exists, so a transfer must have run first.
        Dim handle As Long = CreateFileMapping(-1, 0, 4, 0, 0, "ShareMemXlsData")
        Try
            Dim pos As Long = MapViewOfFile(handle, 2, 0, 0, 0)
            ' The block holds one HeaderInfo followed by header.lCells TransCell records back to
            ' back; each step moves by the marshalled size, so both layouts must match the
            ' writer's.
            header = Marshal.PtrToStructure(New IntPtr(pos), GetType(HeaderInfo))
            pos += Marshal.SizeOf(GetType(HeaderInfo))
            Dim cells As New List(Of TransCell)
            ' A header count of 0 yields an empty list.
            For i As Integer = 1 To header.lCells
                cells.Add(Marshal.PtrToStructure(New IntPtr(pos), GetType(TransCell)))
                pos += Marshal.SizeOf(GetType(TransCell))
            Next
            Return cells
        Finally
            ' The handle is closed even when reading throws.
            CloseHandle(handle)
        End Try
    End Function

    Private Shared Function Finished() As List(Of TransCell)
        ' Finish runs on the UI thread, and the block is then read outside it.
        OnUi(Sub() Command("Finish"))
        Return ReadBlock()
    End Function

    <Fact>
    Public Sub FinishSendsTheUsedRangeAndReportsTheFinish()
        Connect()
        Fill("B2", "Item", "C2", "Count", "B3", "Doors", "C3", "3")
        OnUi(Sub()
                 Command("Finish")
                 ' The listing starts with one line giving rows x columns and the number of cells
                 ' sent, then one line per cell, row by row.
                 Assert.Equal({"Sheet Sheet1: 2 x 2, 4 cells", "  $B$2 Item", "  $C$2 Count", "  $B$3 Doors", "  $C$3 3"}, Listed())
                 Dim header As HeaderInfo = Nothing
                 Assert.Equal({"$B$2", "$C$2", "$B$3", "$C$3"}, ReadBlock(header).Select(Function(c) c.szAddress))
                 ' A whole-sheet transfer marks the header as not selected and leaves the
                 ' selection address empty.
                 Assert.False(header.bselected)
                 Assert.Equal("", header.selectAddr)
                 AddIn.OnDisconnection(ext_DisconnectMode.ext_dm_HostShutdown, Nothing)
                 ' After a Finish, disconnection must not send the not-finished notice that
                 ' LoadTests expects.
                 Assert.DoesNotContain("not finished", Listed())
             End Sub)
    End Sub

    <Fact>
    Public Sub FinishSelectionSendsTheSelectionFromItsCorner()
        Connect()
        Fill("A1", "Item", "B1", "Count", "A2", "Doors", "B2", "3")
        OnUi(Sub()
                 SelectCells("B1:B3")
                 Command("Finish Selection")
                 ' B1:B3 is 3 x 1, but only 2 cells are sent because B3 is blank.
                 Assert.Equal({"Sheet Sheet1: 3 x 1, 2 cells", "  $B$1 Count", "  $B$2 3"}, Listed())
                 Dim header As HeaderInfo = Nothing
                 Dim cells = ReadBlock(header)
                 Assert.True(header.bselected)
                 Assert.Equal("$B$1:$B$3", header.selectAddr)
                 ' Offsets are measured from the selection's corner: B1 is at 0 and B2 one row
                 ' height (12.75) below, and both have left 0 although column B is not the sheet's
                 ' first.
                 Assert.Equal({0.0, 12.75}, cells.Select(Function(c) c.dbTop))
                 Assert.Equal({0.0, 0.0}, cells.Select(Function(c) c.dbLeft))
             End Sub)
    End Sub

    <Fact>
    Public Sub CancelAtTheSavePromptSendsNothing()
        Connect()
        Fill("A1", "Item")
        ' Marking the workbook unsaved makes Finish prompt, and Cancel then stops the transfer
        ' before anything is listed.
        OnUi(Sub() Excel.ActiveWorkbook.Saved = False)
        Dim asked = Answering("Cancel", Sub() Command("Finish"))
        Assert.StartsWith(XlsTable_Addin_Prompt3 & "Book", asked.Single())
        Assert.Empty(Listed())
    End Sub

    <Fact>
    Public Sub TheCadSideAsksForTheSheetOrTheSelectionAfterAlignment()
        Connect()
        Fill("A1", "Item", "B1", "3", "A2", "Doors", "B2", "4")
        OnUi(Sub()
                 SelectCells("A2:B2")
                 ' The bare message is followed by the whole-sheet listing, and the message inside
                 ' other text by the listing of the selected row only.
                 Cad.RequestUpdate(TRANSMESSAGE)
                 Cad.RequestUpdate("update " & TRANSMESSAGE & " now")
                 Assert.Equal({"Sheet Sheet1: 2 x 2, 4 cells", "  $A$1 Item", "  $B$1 3", "  $A$2 Doors", "  $B$2 4",
                               "Sheet Sheet1: 1 x 2, 2 cells", "  $A$2 Doors", "  $B$2 4"}, Listed())
                 ' After the requests, column A and column B cells hold different alignment
                 ' values, matched cell by cell across A1:B2.
                 Assert.Equal({1, -4152, 1, -4152}, Excel.ActiveSheet.Range("A1:B2").Cast(Of Microsoft.Office.Interop.Excel.Range)().Select(Function(c) CInt(c.HorizontalAlignment)))
                 Assert.Equal("", m_Frm_Msg.Txt_Msg.Text)
             End Sub)
    End Sub

    <Fact>
    Public Sub HiddenRowsAndColumnsAndBlankCellsAreNotSent()
        Connect()
        Fill("A1", "a", "B1", "b", "C1", "c", "A2", "d", "C3", "e", "D3", "f")
        OnUi(Sub()
                 Excel.ActiveSheet.Range("B1").Columns(1).Hidden = True
                 Excel.ActiveSheet.Range("A2").Rows(1).Hidden = True
             End Sub)
        ' Column B and row 2 are hidden, so B1 and A2 are not sent.
        Dim cells = Finished()
        ' A3 is blank but its right edge borders the hidden column, so it is sent for that edge.
        Assert.Equal({"$A$1", "$C$1", "$A$3", "$C$3", "$D$3"}, cells.Select(Function(c) c.szAddress))
        ' A hidden column adds no width: C1 starts after column A alone at 48, and D3 after A and
        ' C at 96.
        Assert.Equal({0.0, 48.0, 0.0, 48.0, 96.0}, cells.Select(Function(c) c.dbLeft))
        ' With row 2 hidden, row 3 starts one row height down, at 12.75.
        Assert.Equal({0.0, 0.0, 12.75, 12.75, 12.75}, cells.Select(Function(c) c.dbTop))
    End Sub

    <Fact>
    Public Sub BordersAreSentUnlessTheOptionDropsThem()
        For Each withBorders As String In {"1", "0"}
            Connect("HasCellBorders", withBorders)
            Fill("A1", "a")
            OnUi(Sub()
                     ' B2 is blank and is sent only for the border set on it; A1 also gets a
                     ' border on another edge.
                     Excel.ActiveSheet.Range("B2").Borders(8).LineStyle = 1
                     Excel.ActiveSheet.Range("A1").Borders(10).LineStyle = 1
                     Excel.ActiveWorkbook.Saved = True
                 End Sub)
            Dim cells = Finished()
            If withBorders = "1" Then
                Assert.Equal({"$A$1", "$B$2"}, cells.Select(Function(c) c.szAddress))
                ' With borders on, the border set on A1 comes back in edgeRight and the one on B2
                ' in edgeTop; each other edge holds -4142.
                Assert.Equal({1, -4142}, cells.Select(Function(c) c.borders.edgeRight.lType))
                Assert.Equal({-4142, 1}, cells.Select(Function(c) c.borders.edgeTop.lType))
                Assert.Equal({False, False}, cells.Select(Function(c) c.bNoBorder))
            Else
                ' With borders off, blank B2 is no longer sent, and A1 is flagged bNoBorder with
                ' its edge cleared.
                Assert.Equal({"$A$1"}, cells.Select(Function(c) c.szAddress))
                Assert.Equal(-4142, cells(0).borders.edgeRight.lType)
                Assert.True(cells(0).bNoBorder)
            End If
        Next
    End Sub

    <Fact>
    Public Sub AMergedBlockIsSentWholeFromItsFirstCell()
        Connect()
        Fill("A1", "Title", "C3", "x")
        OnUi(Sub()
                 Dim block = Excel.ActiveSheet.Range("A1:C2")
                 block.Merge()
                 block.Borders(8).LineStyle = 1
                 Excel.ActiveWorkbook.Saved = True
             End Sub)
        Dim cells = Finished()
        ' The merged A1:C2 is sent once, from A1; its other cells are not sent, and C3 follows it.
        Assert.Equal({"$A$1", "$C$3"}, cells.Select(Function(c) c.szAddress))
        Assert.Equal("$A$1:$C$2", cells(0).szMergeAddress)
        ' Width 144 is three columns of 48 and height 25.5 is two rows of 12.75; the border on the
        ' merged block reaches A1's top edge.
        Assert.Equal({144.0, 25.5, 1}, {cells(0).dbWidth, cells(0).dbHeight, cells(0).borders.edgeTop.lType})
    End Sub

    <Fact>
    Public Sub CenterAcrossSelectionFoldsTheEmptyCellsOfItsRun()
        Connect()
        Fill("A1", "Heading", "D1", "x")
        OnUi(Sub()
                 Excel.ActiveSheet.Range("A1:C1").HorizontalAlignment = 7
                 Excel.ActiveSheet.Range("A1:C1").Borders(10).LineStyle = 1
                 Excel.ActiveWorkbook.Saved = True
             End Sub)
        Dim cells = Finished()
        ' A1 and the empty cells B1 and C1 fold into one run, so its width is three columns of 48,
        ' giving 144.
        Assert.Equal("$A$1:$C$1", cells(0).szMergeAddress)
        Assert.Equal(144.0, cells(0).dbMergeWidth)
        Assert.Equal(-4142, cells(0).borders.edgeRight.lType)
    End Sub

    <Fact>
    Public Sub ShapesAreSentWithTheirTextUnlessTheirOptionLeavesThemOut()
        For Each withShapes As String In {"1", "0"}
            Connect("HasPicture", withShapes, "HasChart", withShapes, "HasAutoShape", withShapes)
            Fill("A1", "a")
            OnUi(Sub()
                     Dim sheet = Excel.ActiveSheet
                     sheet.Shapes.AddShape(1, 10, 30, 60, 20).TextFrame.Characters().Text = "Label"
                     sheet.Shapes.AddPicture("plan.png", False, True, 80, 30, 40, 40)
                     sheet.ChartObjects().Add(130, 30, 100, 60)
                     Excel.ActiveWorkbook.Saved = True
                     ' The chart image is deleted first, so the Exists check below proves this run
                     ' wrote it.
                     IO.File.Delete(IO.Path.Combine(IO.Path.GetTempPath(), "Chart 3.jpg"))
                     Command("Finish")
                     If withShapes = "1" Then
                         ' The first two lines are the sheet line and A1, so shapes follow in
                         ' creation order, the auto shape with its text.
                         Assert.Equal({"  shape AutoShape 1 Label", "  shape Picture 2", "  shape Chart 3"}, Listed().Skip(2))
                         Assert.True(IO.File.Exists(IO.Path.Combine(IO.Path.GetTempPath(), "Chart 3.jpg")))
                     Else
                         ' With the options off, only the sheet line and A1 remain.
                         Assert.Equal(2, Listed().Length)
                     End If
                 End Sub)
        Next
    End Sub

    <Fact>
    Public Sub DecimalsComeFromTheNumberFormat()
        ' Decimal counts come from the number format text; "0" gives 0 decimals.
        Assert.Equal(3, GetCellUnit("0.000"))
        Assert.Equal(0, GetCellUnit("0"))
        Assert.Equal(6, GetCellUnit("#,##0.00"))
        ' -1 is returned for an empty format, for General, and for a point with no digits after
        ' it.
        Assert.Equal(-1, GetCellUnit(""))
        Assert.Equal(-1, GetCellUnit("General"))
        Assert.Equal(-1, GetCellUnit("0."))
    End Sub
End Class
