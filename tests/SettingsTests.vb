''' <summary>
''' Drives the add-in's setup, width and height, font and older setup forms by setting their
''' controls and clicking their buttons, then checks what the controls show and what was stored.
''' Each test first calls Connect, which can preset stored values as name and value pairs, and does
''' form work inside OnUi. Actions that raise a message box run under Answering, whose returned list
''' is compared with the expected message texts. Colour dialogs open through InDialog, which takes
''' the actions to perform in the dialog and the click that opens it. Stored reads a saved setting
''' by name, so a test can compare it with a freshly opened form.
''' </summary>
Public Class SettingsTests
    <Fact>
    Public Sub SetupStoresEachKindOfSettingAndReadsItBack()
        Connect()
        OnUi(Sub()
                 Command("Setup")
                 Dim f = m_Frm_Setup_All
                 f.Txt_LayerLine.Text = "Lines"
                 f.Chk_Text.Checked = False
                 f.Opt_TxtClrByAcad.Checked = True
                 f.Txt_TxtClrIndex.Text = "Red"
                 f.Txt_Scale_CAD.Text = "2"
                 f.Option_Border_Line.Checked = True
                 f.Opt_TextReverse_Char.Checked = True
                 f.Opt_ACAD.Checked = True
                 f.Tab_Func_Sel.SelectedIndex = 2
                 f.Cmd_Ok.PerformClick()
                 Assert.False(f.Visible)
                 Assert.False(bHasText)
                 ' Values match keys by position: "Red" is stored as index "1", the by-AutoCAD
                 ' text colour option as TextClrOpt "2", the line border option as UsePline "0",
                 ' reverse by character as "2", the AutoCAD table option as "3" and tab index 2 as
                 ' "2".
                 Assert.Equal({"Lines", "0", "1", "2", "2", "0", "2", "3", "2"},
                              {"LayerLine", "HasCellText", "TextClrIndex", "TextClrOpt", "BScaleCAD", "UsePline", "ReverseText", "AutoCADTable", "TabSel"}.Select(AddressOf Stored))
                 Using again As New Frm_Setup_All()
                     again.Show()
                     ' The colour box reloads index 1 as the lower-case name "red", not as "Red"
                     ' was typed.
                     Assert.Equal({"Lines", "red", "2"}, {again.Txt_LayerLine.Text, again.Txt_TxtClrIndex.Text, again.Txt_Scale_CAD.Text})
                     Assert.Equal({False, True, True, True, True}, {again.Chk_Text.Checked, again.Opt_TxtClrByAcad.Checked, again.Option_Border_Line.Checked, again.Opt_TextReverse_Char.Checked, again.Opt_ACAD.Checked})
                     Assert.Equal(2, again.Tab_Func_Sel.SelectedIndex)
                 End Using
             End Sub)
    End Sub

    <Fact>
    Public Sub DefaultResetsTheControlsAndCancelStoresNothing()
        ' These preset values must show in the form when it opens, which the first assertion
        ' checks.
        Connect("BScaleCAD", "5", "LayerLine", "Walls", "TextClrIndex", "30")
        Dim f As Frm_Setup_All = Nothing
        OnUi(Sub()
                 Command("Setup")
                 f = m_Frm_Setup_All
                 Assert.Equal({"5", "Walls", "30"}, {f.Txt_Scale_CAD.Text, f.Txt_LayerLine.Text, f.Txt_TxtClrIndex.Text})
             End Sub)
        ' The default button asks for confirmation, so the click runs under Answering with "Yes"
        ' rather than inside OnUi.
        Answering("Yes", Sub() f.Cmd_Default.PerformClick())
        OnUi(Sub()
                 Assert.Equal({"1", ""}, {f.Txt_Scale_CAD.Text, f.Txt_LayerLine.Text})
                 f.Cmd_Cancel.PerformClick()
                 Assert.False(f.Visible)
                 ' Cancel leaves the values preset by Connect in place even though Default had
                 ' reset the controls.
                 Assert.Equal({"5", "Walls"}, {Stored("BScaleCAD"), Stored("LayerLine")})
             End Sub)
    End Sub

    <Fact>
    Public Sub AColourIndexOutOfRangeIsReportedAndStoredAs256()
        Connect()
        Dim said = Answering("OK", Sub()
                                       Command("Setup")
                                       m_Frm_Setup_All.Opt_TxtClrByAcad.Checked = True
                                       ' With 300 in the box, OK shows one message and still
                                       ' stores a value, 256, rather than keeping the old one.
                                       m_Frm_Setup_All.Txt_TxtClrIndex.Text = "300"
                                       m_Frm_Setup_All.Cmd_Ok.PerformClick()
                                   End Sub)
        Assert.Equal({XlsTable_Addin_Error16}, said)
        Assert.Equal("256", Stored("TextClrIndex"))
    End Sub

    <Fact>
    Public Sub TheColourPickerShowsThePaletteAndPutsThePickedIndexInTheBox()
        Connect()
        Dim picks As New List(Of String)
        OnUi(Sub()
                 Command("Setup")
                 m_Frm_Setup_All.Tab_Func_Sel.SelectedIndex = 3
                 m_Frm_Setup_All.Opt_TxtClrByAcad.Checked = True
                 m_Frm_Setup_All.Txt_TxtClrIndex.Text = "5"
                 m_Frm_Setup_All.Opt_LineClrByAcad.Checked = True
                 m_Frm_Setup_All.Txt_LineClrIndex.Text = "7"
             End Sub)
        InDialog(Of Frm_Color)(Sub(f)
                                   ' Each tuple gives a control name prefix, a swatch count, a
                                   ' step and a start, so swatch i of a group shows ColorIndex(i *
                                   ' step + start); for example _Image_UpColor_5 is 5 * 2 + 10 =
                                   ' 20 and _Image_Down_119 is 119 * 2 + 11 = 249.
                                   Dim swatches = {("_Image_Color_", 9, 1, 1), ("_Image_UpColor_", 120, 2, 10), ("_Image_Down_", 120, 2, 11), ("_Image_Gray_", 6, 1, 250)}
                                   For Each group In swatches
                                       For i As Integer = 0 To group.Item2 - 1
                                           Dim swatch As PictureBox = CallByName(f, group.Item1 & i, CallType.Get)
                                           ' ColorIndex entries are OLE colour values, so they
                                           ' pass through FromOle, and ToArgb compares only the
                                           ' colour, not the name that Color equality also checks.
                                           Assert.Equal(ColorTranslator.FromOle(f.ColorIndex(i * group.Item3 + group.Item4)).ToArgb(), swatch.BackColor.ToArgb())
                                       Next
                                   Next
                                   For Each name As String In {"_Image_Color_0", "_Image_Color_8", "_Image_UpColor_5", "_Image_Down_119", "_Image_Gray_5"}
                                       Raise(CallByName(f, name, CallType.Get), "Click")
                                       picks.Add(f.Txt_ColorIndex.Text)
                                   Next
                                   ' The last click was _Image_Gray_5, which is 5 * 1 + 250 = 255,
                                   ' so the preview shows that entry.
                                   Assert.Equal(ColorTranslator.FromOle(f.ColorIndex(255)).ToArgb(), f.Pict_Color.BackColor.ToArgb())
                                   f.Cmd_OK.PerformClick()
                               End Sub, Sub() m_Frm_Setup_All.Cmd_TxtClr.PerformClick())
        ' _Image_Color_0 picks index 0 * 1 + 1 = 1, which the box shows as "red"; _Image_Color_8
        ' gives 8 + 1 = 9.
        Assert.Equal({"red", "9", "20", "249", "255"}, picks)
        OnUi(Sub() Assert.Equal("255", m_Frm_Setup_All.Txt_TxtClrIndex.Text))
        InDialog(Of Frm_Color)(Sub(f)
                                   Raise(f._Image_Color_2, "Click")
                                   f.Cmd_Cancel.PerformClick()
                               End Sub, Sub() m_Frm_Setup_All.Cmd_LineClr.PerformClick())
        ' Cancel discards the click on swatch 2, so the line colour box keeps its "7".
        OnUi(Sub() Assert.Equal("7", m_Frm_Setup_All.Txt_LineClrIndex.Text))
        ' A colour name as the load shows it, and text that names no colour, open the picker as they are.
        OnUi(Sub()
                 m_Frm_Setup_All.Txt_TxtClrIndex.Text = "red"
                 m_Frm_Setup_All.Txt_LineClrIndex.Text = "dark"
             End Sub)
        ' Neither a colour name nor unknown text produces a message when the picker opens.
        Dim said = Answering("OK", Sub()
                                       InDialog(Of Frm_Color)(Sub(f) f.Cmd_Cancel.PerformClick(), Sub() m_Frm_Setup_All.Cmd_TxtClr.PerformClick())
                                       InDialog(Of Frm_Color)(Sub(f) f.Cmd_Cancel.PerformClick(), Sub() m_Frm_Setup_All.Cmd_LineClr.PerformClick())
                                   End Sub)
        Assert.Empty(said)
        OnUi(Sub() Assert.Equal({"red", "dark"}, {m_Frm_Setup_All.Txt_TxtClrIndex.Text, m_Frm_Setup_All.Txt_LineClrIndex.Text}))
    End Sub

    <Fact>
    Public Sub WidthAndHeightConvertBothWaysAndApplyToTheSelection()
        Connect()
        OnUi(Sub()
                 SelectCells("B2:C3")
                 Command("Width and Height")
                 Dim f = m_Frm_WidthAndHeight
                 ' For B2:C3 the heights carry over one to one (12.75 on both sides), while widths
                 ' do not scale proportionally: 8.43 gives 54, but 4.25 gives 29.25.
                 Assert.Equal({"12.75", "8.43", "12.75", "54"}, {f.Txt_ExcelHeight.Text, f.Txt_ExcelWidth.Text, f.Txt_CADHeight.Text, f.Txt_CADWidth.Text})
                 f.Txt_ExcelWidth.Text = "4.25"
                 Raise(f.Txt_ExcelWidth, "Leave")
                 Assert.Equal("29.25", f.Txt_CADWidth.Text)
                 ' Choosing the CAD side makes its boxes the source; a CAD width of 30 turns into
                 ' the Excel width 4.37 checked below.
                 f.Opt_CAD.Checked = True
                 f.Txt_CADWidth.Text = "30"
                 Raise(f.Txt_CADWidth, "Leave")
                 ' Each box keeps a height as typed, digit by digit or cleared.
                 f.Txt_CADHeight.Text = "1."
                 ' A height converts on every text change, with no Leave needed, so the Excel box
                 ' follows each edit: "1." gives "1" and an empty box gives "0".
                 Assert.Equal({"1.", "1"}, {f.Txt_CADHeight.Text, f.Txt_ExcelHeight.Text})
                 f.Txt_CADHeight.Text = ""
                 Assert.Equal({"", "0"}, {f.Txt_CADHeight.Text, f.Txt_ExcelHeight.Text})
                 f.Txt_CADHeight.Text = "20"
                 Assert.Equal({"4.37", "20"}, {f.Txt_ExcelWidth.Text, f.Txt_ExcelHeight.Text})
                 f.Cmd_Ok.PerformClick()
                 Dim cell = Excel.ActiveSheet.Range("C3")
                 ' C3, the far corner of B2:C3, shows that the values apply to the whole
                 ' selection.
                 Assert.Equal({20.0, 4.37}, {CDbl(cell.RowHeight), CDbl(cell.ColumnWidth)})
                 ' SizeType "1" records that the CAD side was chosen.
                 Assert.Equal("1", Stored("SizeType"))
             End Sub)
        Dim said = Answering("OK", Sub()
                                       Command("Width and Height")
                                       ' A height that is not a number is refused with one
                                       ' message, Error7.
                                       m_Frm_WidthAndHeight.Txt_ExcelHeight.Text = "tall"
                                       m_Frm_WidthAndHeight.Cmd_Ok.PerformClick()
                                   End Sub)
        Assert.Equal({XlsTable_Addin_Error7}, said)
    End Sub

    <Fact>
    Public Sub FontConvertsBothWaysAndSetsTheSelectionsSize()
        Connect()
        OnUi(Sub()
                 SelectCells("A1:B2")
                 Command("Font")
                 Dim f = m_Frm_Font
                 ' Font sizes are proportional: Excel 10 matches CAD 6.9, so doubling the CAD size
                 ' to 13.8 gives 20, shown with one decimal as "20.0".
                 Assert.Equal({"10", "6.9"}, {f.Cmb_ExcelFontSize.Text, f.Txt_AcadFontSize.Text})
                 f.Opt_AcadFontSize.Checked = True
                 f.Opt_AcadFont.Checked = True
                 f.Txt_AcadFontSize.Text = "13.8"
                 Raise(f.Txt_AcadFontSize, "Leave")
                 Assert.Equal("20.0", f.Cmb_ExcelFontSize.Text)
                 f.Cmd_OK.PerformClick()
                 Assert.Equal(20.0, CDbl(Excel.ActiveSheet.Range("B2").Font.Size))
                 ' FontSizeOpt "1" and FontOpt "0" are what the two AutoCAD options checked above
                 ' store.
                 Assert.Equal({"1", "0"}, {Stored("FontSizeOpt"), Stored("FontOpt")})
             End Sub)
        Dim said = Answering("OK", Sub()
                                       Command("Font")
                                       ' Size 500 is refused with Error15, and A1 keeps the 20
                                       ' applied earlier, so nothing reaches the selection.
                                       m_Frm_Font.Cmb_ExcelFontSize.Text = "500"
                                       m_Frm_Font.Cmd_OK.PerformClick()
                                   End Sub)
        Assert.Equal({XlsTable_Addin_Error15}, said)
        OnUi(Sub() Assert.Equal(20.0, CDbl(Excel.ActiveSheet.Range("A1").Font.Size)))
    End Sub

    <Fact>
    Public Sub TheOlderSetupChecksScaleAndDecimalsAndStoresThem()
        Connect()
        Dim f As Frm_Setup = Nothing
        OnUi(Sub()
                 f = New Frm_Setup()
                 f.Show()
             End Sub)
        ' tryOk fills both boxes on the same shown form, clicks OK and returns the messages
        ' raised; the calls below reuse that form in sequence.
        Dim tryOk = Function(scale As String, decimals As String) Answering("OK", Sub()
                                                                                     f.Txt_Scale.Text = scale
                                                                                     f.Txt_Decimal.Text = decimals
                                                                                     f.Cmd_Ok.PerformClick()
                                                                                 End Sub)
        ' The checks fire one at a time: a non-numeric scale, a scale as small as 0.000001, then 9
        ' decimals each give their own message.
        Assert.Equal({XlsTable_Addin_Error3}, tryOk("abc", "2"))
        Assert.Equal({XlsTable_Addin_Error6}, tryOk("0.000001", "2"))
        Assert.Equal({XlsTable_Addin_Error18}, tryOk("2", "9"))
        ' Only after an accepted pair are the values stored, as the next assertion checks.
        Assert.Empty(tryOk("2", "3"))
        Assert.Equal({"2", "3"}, {Stored("ConvertScale"), Stored("Decimal")})
        OnUi(Sub()
                 Using again As New Frm_Setup()
                     again.Show()
                     Assert.Equal({"2", "3"}, {again.Txt_Scale.Text, again.Txt_Decimal.Text})
                 End Using
                 ' This form was created by the test, not through a command, so the test disposes
                 ' it itself.
                 f.Dispose()
             End Sub)
    End Sub
End Class
