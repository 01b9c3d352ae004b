Public Class FunctionTests
    ''' <summary>Opens Insert Function on the cell, lets the setup pick its entries, and presses OK,
    ''' answering message boxes with answer; returns their texts.</summary>
    Private Shared Function InsertOn(ByVal address As String, ByVal setup As Action(Of Frm_InsertFunc), Optional ByVal answer As String = "OK") As List(Of String)
        ' Everything inside runs on the forms' thread under Answering, so message boxes raised by
        ' Cmd_Ok are clicked with answer and their texts become the returned list; an empty list
        ' means no box appeared.
        Return Answering(answer, Sub()
                                     SelectCells(address)
                                     Command("Insert Function")
                                     setup(m_Frm_InsertFunc)
                                     m_Frm_InsertFunc.Cmd_Ok.PerformClick()
                                 End Sub)
    End Function

    ''' <summary>
    ''' IndexOf gives -1 for an item the combo box lacks, and SelectedIndex -1 clears the selection
    ''' instead of throwing, so a misspelt item shows up only as a failed assertion or a validation
    ''' message later.
    ''' </summary>
    Private Shared Sub Pick(ByVal box As ComboBox, ByVal item As String)
        box.SelectedIndex = box.Items.IndexOf(item)
    End Sub

    ''' <summary>
    ''' The value is compared rounded to 6 decimal places, so 78.54 must match the cell to within
    ''' that rounding.
    ''' </summary>
    Private Shared Sub AssertFunction(ByVal address As String, ByVal formula As String, ByVal value As Double)
        OnUi(Sub()
                 Dim cell = Excel.ActiveSheet.Range(address)
                 Assert.Equal(formula, cell.Comment.Text())
                 Assert.False(cell.Comment.Visible)
                 Assert.Equal(value, CDbl(cell.Value), 6)
             End Sub)
    End Sub

    <Fact>
    Public Sub BlockCountPutsTheFormulaInAHiddenNoteAndTheCadValueInTheCell()
        Connect()
        ' With *All* as the layer the block is counted on every layer; the expected 3 and the note
        ' text come from the sample drawing and the add-in's formula format.
        InsertOn("B2", Sub(f)
                           Pick(f.Cmb_Block, "DOOR")
                           Pick(f.Cmb_BLayer, "*All*")
                       End Sub)
        AssertFunction("B2", "BlockCount(DOOR,*All*)", 3)
    End Sub

    <Fact>
    Public Sub AttCountTakesItsValueFromTheListThatTheCadSideFills()
        Connect()
        Dim values As String() = Nothing
        Dim results As String() = Nothing
        InsertOn("C3", Sub(f)
                           Pick(f.Cmb_Block, "DOOR")
                           Pick(f.Cmb_BLayer, "A-DOOR")
                           f.Chk_AttrCal.Checked = True
                           ' Each list is dropped down before an item is picked from it, as a
                           ' person would; the values read while the value list is open are
                           ' asserted below to be D1 and D2 and to equal the items on m_Frm_Msg's
                           ' result list.
                           f.Cmb_Tag.DroppedDown = True
                           Pick(f.Cmb_Tag, "TYPE")
                           f.Cmb_Value.DroppedDown = True
                           values = f.Cmb_Value.Items.Cast(Of String)().ToArray()
                           results = m_Frm_Msg.List_Result.Items.Cast(Of String)().ToArray()
                           Pick(f.Cmb_Value, "D1")
                       End Sub)
        Assert.Equal({"D1", "D2"}, values)
        Assert.Equal(values, results)
        AssertFunction("C3", "AttCount(DOOR,A-DOOR,TYPE,D1)", 2)
    End Sub

    <Fact>
    Public Sub AreaAndLengthMultiplyTheSumOnTheLayerByTheFactor()
        Connect()
        ' The factor scales the summed area: the expected 40 with factor 0.5 means the LWPOLYLINE
        ' areas on A-WALL add up to 80, and below 700 with factor 2 means the LINE lengths add up
        ' to 350.
        InsertOn("A1", Sub(f)
                           f.Opt_Area.Checked = True
                           Pick(f.Cmb_AEntity, "LWPOLYLINE")
                           Pick(f.Cmb_ALayer, "A-WALL")
                           f.Txt_AFactor.Text = "0.5"
                       End Sub)
        AssertFunction("A1", "Area(LWPOLYLINE,A-WALL,0.5)", 40)
        InsertOn("A2", Sub(f)
                           f.Opt_Length.Checked = True
                           Pick(f.Cmb_LEntity, "LINE")
                           Pick(f.Cmb_LLayer, "*All*")
                           f.Txt_LFactor.Text = "2"
                       End Sub)
        AssertFunction("A2", "Length(LINE,*All*,2)", 700)
    End Sub

    <Fact>
    Public Sub ReplacingAFunctionAsksFirst()
        Connect()
        InsertOn("B2", Sub(f)
                           Pick(f.Cmb_Block, "WINDOW")
                           Pick(f.Cmb_BLayer, "A-GLAZ")
                       End Sub)
        Dim circles As Action(Of Frm_InsertFunc) = Sub(f)
                                                        f.Opt_Area.Checked = True
                                                        Pick(f.Cmb_AEntity, "CIRCLE")
                                                        Pick(f.Cmb_ALayer, "A-WALL")
                                                        f.Txt_AFactor.Text = "1"
                                                    End Sub
        ' Answering No keeps the BlockCount note and value in B2; Prompt4 is asked exactly once
        ' each time, and only Yes lets the Area formula replace it.
        Assert.Equal({XlsTable_Addin_Prompt4}, InsertOn("B2", circles, "No"))
        AssertFunction("B2", "BlockCount(WINDOW,A-GLAZ)", 2)
        Assert.Equal({XlsTable_Addin_Prompt4}, InsertOn("B2", circles, "Yes"))
        AssertFunction("B2", "Area(CIRCLE,A-WALL,1)", 78.54)
    End Sub
    <Fact>
    Public Sub WrongEntriesGetTheirMessagesAndLeaveTheCellAsItWas()
        Connect()
        ' Three invalid entries on D4: no block chosen gives Prompt1, a non-numeric factor gives
        ' Error14, and two values typed into the value box give Error12. Afterwards D4 must still
        ' have neither note nor value.
        Assert.Equal({XlsTable_Addin_Prompt1}, InsertOn("D4", Sub(f) f.Cmb_Block.SelectedIndex = -1))
        Assert.Equal({XlsTable_Addin_Error14}, InsertOn("D4", Sub(f)
                                                                 f.Opt_Length.Checked = True
                                                                 Pick(f.Cmb_LEntity, "LINE")
                                                                 Pick(f.Cmb_LLayer, "A-WALL")
                                                                 f.Txt_LFactor.Text = "two"
                                                             End Sub))
        Assert.Equal({XlsTable_Addin_Error12}, InsertOn("D4", Sub(f)
                                                                 f.Opt_Block.Checked = True
                                                                 Pick(f.Cmb_Block, "DOOR")
                                                                 Pick(f.Cmb_BLayer, "*All*")
                                                                 f.Chk_AttrCal.Checked = True
                                                                 f.Cmb_Tag.DroppedDown = True
                                                                 Pick(f.Cmb_Tag, "TYPE")
                                                                 f.Cmb_Value.Text = "D1,D2"
                                                             End Sub))
        OnUi(Sub()
                 Assert.Null(Excel.ActiveSheet.Range("D4").Comment)
                 Assert.Null(Excel.ActiveSheet.Range("D4").Value)
             End Sub)
    End Sub

    <Fact>
    Public Sub OpeningTheDialogOnACellWithAFormulaShowsThatFormula()
        Connect()
        OnUi(Sub()
                 ' The note is written before the command runs, so the dialog must read it and
                 ' select the Area option with its three fields; Cancel closes it without changes.
                 SelectCells("E5").AddComment("Area(CIRCLE,A-WALL,2.5)")
                 Command("Insert Function")
                 Dim f = m_Frm_InsertFunc
                 Assert.True(f.Opt_Area.Checked)
                 Assert.Equal({"CIRCLE", "A-WALL", "2.5"}, {f.Cmb_AEntity.Text, f.Cmb_ALayer.Text, f.Txt_AFactor.Text})
                 f.Cmd_Cancel.PerformClick()
             End Sub)
    End Sub

    <Fact>
    Public Sub DeleteFunctionClearsTheNoteValueAndNumberFormat()
        Connect()
        InsertOn("B2", Sub(f)
                           Pick(f.Cmb_Block, "DOOR")
                           Pick(f.Cmb_BLayer, "*All*")
                       End Sub)
        OnUi(Sub()
                 Dim cell = Excel.ActiveSheet.Range("B2")
                 ' A non-default number format is set first so that the test can see Delete
                 ' Function reset it to General as well as remove the note and value.
                 cell.NumberFormat = "0.00"
                 Command("Delete Function")
                 Assert.Null(cell.Comment)
                 Assert.Null(cell.Value)
                 Assert.Equal("General", cell.NumberFormat)
             End Sub)
    End Sub

    <Fact>
    Public Sub OpeningASavedWorkbookAndSwitchingSheetsRecalculatesTheFormulaNotes()
        Connect()
        Dim file As String = IO.Path.GetTempFileName()
        OnUi(Sub()
                 Dim book = Excel.ActiveWorkbook
                 ' The Sheet2 note has no value yet; after reopening, only the first sheet is
                 ' recalculated, so B2 turns from 0 to 46 while Sheet2's A1 stays empty until that
                 ' sheet is activated and becomes 3; B3's note is not a function and stays empty.
                 book.Worksheets.Add("Sheet2").Range("A1").AddComment("BlockCount(WINDOW,*All*)")
                 Dim cell = book.Worksheets(1).Range("B2")
                 cell.Value = 0
                 cell.AddComment("Length(LWPOLYLINE,0,1)")
                 book.Worksheets(1).Range("B3").AddComment("no function")
                 book.SaveAs(file)
                 book = Excel.Workbooks.Open(file)
                 Assert.Equal(46, book.Worksheets(1).Range("B2").Value)
                 Assert.Null(book.Worksheets(1).Range("B3").Value)
                 Assert.Null(book.Worksheets(2).Range("A1").Value)
                 book.Worksheets(2).Activate()
                 Assert.Equal(3, book.Worksheets(2).Range("A1").Value)
             End Sub)
    End Sub

    <Fact>
    Public Sub FunctionTextRules()
        ' A lowercase name is accepted, while an empty text and Sum(A1) are rejected.
        Assert.True(IsRightFunction("blockcount(A,0)"))
        Assert.True(IsRightFunction("Funtion(x)"))
        Assert.False(IsRightFunction(""))
        Assert.False(IsRightFunction("Sum(A1)"))
        Dim a = "", b = "", c = "", d = ""
        ' The parse helpers fill their ByRef arguments in order; an empty or missing field makes
        ' them return False, and fields past the expected count are ignored, as with extra in
        ' Length.
        Assert.True(AreaFormulaParse("Area(LINE,0,1.5)", a, b, c))
        Assert.Equal({"LINE", "0", "1.5"}, {a, b, c})
        Assert.False(AreaFormulaParse("Area(LINE,,1.5)", a, b, c))
        Assert.False(AreaFormulaParse("Are", a, b, c))
        Assert.True(LengthFormulaParse("Length(ARC,A-WALL,2,extra)", a, b, c))
        Assert.Equal({"ARC", "A-WALL", "2"}, {a, b, c})
        Assert.False(LengthFormulaParse("Length()", a, b, c))
        Assert.True(BlockFormulaParse("BlockCount(DOOR,0)", a, b))
        Assert.Equal({"DOOR", "0"}, {a, b})
        Assert.False(BlockFormulaParse("BlockCount(DOOR)", a, b))
        Assert.True(AttFormulaParse("AttCount(DOOR,0,TYPE,D1)", a, b, c, d))
        Assert.Equal({"DOOR", "0", "TYPE", "D1"}, {a, b, c, d})
        Assert.False(AttFormulaParse("AttCount(DOOR,0,TYPE,)", a, b, c, d))
        ' ExploreStringByFlag returns the field at a 1-based position, and the separator may be
        ' longer than one character; a position past the end, an empty field, position 0 and an
        ' empty separator all give "".
        Assert.Equal("b", ExploreStringByFlag("a,b,c", ",", 2))
        Assert.Equal("c", ExploreStringByFlag("a;;b;;c", ";;", 3))
        Assert.Equal("", ExploreStringByFlag("a,b,c", ",", 4))
        Assert.Equal("", ExploreStringByFlag("a,,c", ",", 2))
        Assert.Equal("", ExploreStringByFlag("a,b", ",", 0))
        Assert.Equal("", ExploreStringByFlag("a,b", "", 1))
    End Sub
End Class
