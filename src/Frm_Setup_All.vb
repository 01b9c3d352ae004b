' Edits the table import options and keeps them as string values under one per-user registry key.
' Frm_Setup_All_Load reads each stored value into the controls, Cmd_OK_Click writes the controls
' back and refreshes the bHas flags, and InitOptionData refreshes only those flags without
' touching any control. The colour radio buttons record a mode in TextColorOpt and LineColorOpt.
' Only mode 2 makes Cmd_OK_Click turn a colour box into an index through GetColor, and SetColor
' turns a stored index back into box text at load. Cancel, the close box, and both the success and
' error paths of saving and loading all hide the form rather than dispose it.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Friend Class Frm_Setup_All
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Colour mode for each target, set by the radio handlers below: 0 by layer, 1 by Excel colour,
    ''' 2 by CAD colour index, and 3 from the line weight and font style handlers. Load resets both
    ''' to 0 before reading TextClrOpt and LineClrOpt, and Cmd_OK_Click saves them as decimal text.
    ''' </summary>
    Dim TextColorOpt, LineColorOpt As Short

    ''' <summary>
    ''' Turns a saved index into the text shown in a colour box. Only 1 to 7 become names; any other
    ''' number is returned as saved. Text that CShort rejects lands in NotANumber and returns "".
    ''' That includes the single space written for a blank entry.
    ''' </summary>
    Function SetColor(ByRef ColorTxt As String, ByRef lpData As String)
        On Error GoTo NotANumber

        Select Case CShort(Trim$(lpData))
            Case 1
                ColorTxt = ("red")
            Case 2
                ColorTxt = ("yellow")
            Case 3
                ColorTxt = ("green")
            Case 4
                ColorTxt = ("cyan")
            Case 5
                ColorTxt = ("blue")
            Case 6
                ColorTxt = ("magenta")
            Case 7
                ColorTxt = ("white")
            Case Else
                ColorTxt = Trim$(lpData)
        End Select

        ' ColorTxt is ByRef, so the caller's argument receives the same text as the result; at
        ' load the colour box itself is passed and then also assigned the returned value.
        SetColor = ColorTxt
        Exit Function

NotANumber:
        ' ColorTxt is left unchanged on this path, but load then assigns this empty result to the
        ' box, so the box still ends up blank.
        SetColor = ""
        Exit Function

    End Function

    ''' <summary>
    ''' Turns colour box text into the index string that Cmd_OK_Click saves. A name from red to
    ''' white, in any letter case, becomes "1" to "7", and numeric text passes through. The result
    ''' is an untyped Object: empty text or an unknown name shows the message and returns Nothing,
    ''' because GetColor is never assigned on those paths. A number outside 1 to 255 shows the
    ''' message and returns "256".
    ''' </summary>
    Function GetColor(ByRef ColorTxt As String, ByRef IsText As Boolean)

        ' IsText only chooses the wording of the error message: line colour when False, text
        ' colour when True.
        Dim MsgTitle As String = ""

        If IsText = False Then
            MsgTitle = ("The color index of line is invalid.")
        End If

        If IsText = True Then
            MsgTitle = ("The color index of text is invalid.")
        End If

        If ColorTxt = "" Then
            MsgBox(MsgTitle, MsgBoxStyle.Critical, "AutoXlsTable")
        Else
            If Not IsNumeric(ColorTxt) Then
                ' VB6.Format with "<" lowercases the trimmed text, so "Red" and " BLUE " both
                ' match a case here.
                Select Case VB6.Format(Trim$(ColorTxt), "<")
                    Case "red"
                        ColorTxt = "1"
                    Case "yellow"
                        ColorTxt = "2"
                    Case "green"
                        ColorTxt = "3"
                    Case "cyan"
                        ColorTxt = "4"
                    Case "blue"
                        ColorTxt = "5"
                    Case "magenta"
                        ColorTxt = "6"
                    Case "white"
                        ColorTxt = "7"
                    Case Else
                        MsgBox(MsgTitle, MsgBoxStyle.Critical, "AutoXlsTable")
                        Exit Function
                End Select
            End If

            ' CShort rounds and can overflow. "3.6" rounds to 4, passes, and is returned unchanged
            ' as "3.6". "0" or "300" gives "256" plus the message. "40000" raises here with no
            ' handler, so the error lands in Cmd_OK_Click's ErrHandle.
            If CShort(ColorTxt) <= 0 Or CShort(ColorTxt) >= 256 Then
                ' Only the message stops here; the save in Cmd_OK_Click carries on and writes
                ' "256" as the index.
                GetColor = "256"
                MsgBox(MsgTitle, MsgBoxStyle.Critical, "AutoXlsTable")
            Else

                GetColor = ColorTxt
            End If
        End If
    End Function

    'Form invokes this routine when the autofit option changes
    Private Sub Chk_AutoFitCell_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Chk_AutoFitCell.CheckStateChanged
        ' Autofit on disables and greys both font scale boxes, though Cmd_OK_Click still saves
        ' their text. Setting CheckState from load or from Cmd_Default also raises this handler,
        ' so the boxes follow the restored value.
        If Chk_AutoFitCell.CheckState = System.Windows.Forms.CheckState.Checked Then

            Txt_Font_CAD.Enabled = False
            Txt_Font_Excel.Enabled = False

            Txt_Font_CAD.BackColor = System.Drawing.SystemColors.Control
            Txt_Font_Excel.BackColor = System.Drawing.SystemColors.Control
        Else


            Txt_Font_CAD.Enabled = True
            Txt_Font_Excel.Enabled = True

            Txt_Font_CAD.BackColor = System.Drawing.SystemColors.Window
            Txt_Font_Excel.BackColor = System.Drawing.SystemColors.Window
        End If
    End Sub

    'Form invokes this routine at form cancelling
    Private Sub Cmd_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Cmd_Cancel.Click
        On Error Resume Next

        ' Nothing is written to the registry, and TextColorOpt and LineColorOpt keep any change
        ' the radio buttons made while the form was open.
        Me.Hide()
    End Sub

    'Form invokes this routine to set line color
    Private Sub Cmd_LineClr_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Cmd_LineClr.Click
        ' Any error while creating or showing the picker jumps to the end label, and the sub ends
        ' with no message.
        On Error GoTo ByException

        Dim frm As New Frm_Color()

        ' The line colour box goes to the picker without the checks that Cmd_TxtClr_Click applies
        ' to text colour. After ShowDialog returns, the box takes whatever Txt_ColorIndex holds;
        ' the dialog result is not examined.
        frm.Txt_ColorIndex.Text = Txt_LineClrIndex.Text

        frm.ShowDialog()
        Txt_LineClrIndex.Text = frm.Txt_ColorIndex.Text

        ' A form shown with ShowDialog is not disposed when it closes, so it is closed and
        ' disposed here explicitly.
        frm.Close()
        frm.Dispose()

ByException:
    End Sub

    'Form invokes this routine to save setup data
    Private Sub Cmd_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Cmd_Ok.Click
        ' Any failure after this point, including an overflow inside GetColor, goes to ErrHandle.
        On Error GoTo ErrHandle

        Dim lphKey As Integer
        Dim lpSubKey As String
        Dim lResult As Integer
        Dim lpSecAttributes As SECURITY_ATTRIBUTES
        Dim TextColor As String = " "
        Dim LineColor As String = " "
        Dim lpData As String
        Dim UsePline As Short
        Dim UseMText As Short
        Dim UseExcelFont As Short
        Dim Autocadtable As Short
        Dim ReverseExcel As Short
        Dim ReverseText As Short
        ' Stays non-zero until RegCreateKeyEx succeeds; ErrHandle relies on this.
        lResult = 1
        ' Each option group maps to a number. If no button in a group is checked, its Short keeps
        ' its default of 0.
        If Option_Border_Pline.Checked Then UsePline = 1
        If Option_Border_Line.Checked Then UsePline = 0


        If Option_Text_MText.Checked Then UseMText = 1
        If Option_Text_Text.Checked Then UseMText = 0


        If Opt_ExcelFont.Checked Then UseExcelFont = 1
        If Opt_AcadFont.Checked Then UseExcelFont = 0

        ' Anon gives 2 and ACAD gives 3. With neither checked, 0 is written, and load has no case
        ' for 0, so the radios keep their state on the next load.
        If Opt_Anon.Checked Then Autocadtable = 2
        If Opt_ACAD.Checked Then Autocadtable = 3

        ' An index is computed only in CAD mode. In any other mode the single-space start value is
        ' what gets saved as TextClrIndex.
        If TextColorOpt = 2 Then
            ' The extra parentheses pass a copy, so GetColor's ByRef rewrite of a name such as
            ' "red" into "1" does not reach the text box.
            TextColor = GetColor((Txt_TxtClrIndex.Text), True)


        End If

        If LineColorOpt = 2 Then

            LineColor = GetColor((Txt_LineClrIndex.Text), False)

        End If

        ' Blank layer and colour boxes become one space, which is what the registry receives and
        ' what the boxes show afterwards. TextColor and LineColor were already computed above, so
        ' the colour values saved are not affected.
        If Trim$(Txt_LayerLine.Text) = "" Then
            Txt_LayerLine.Text = " "
        End If

        If Trim$(Txt_LayerText.Text) = "" Then
            Txt_LayerText.Text = " "
        End If


        If Trim$(Txt_TxtClrIndex.Text) = "" Then
            Txt_TxtClrIndex.Text = " "
        End If

        If Trim$(Txt_LineClrIndex.Text) = "" Then
            Txt_LineClrIndex.Text = " "
        End If


        ' Excel reverse has two buttons giving 0 or 1; text reverse has three giving 0, 1 or 2.
        If Opt_ExcelReverse_Nor.Checked Then ReverseExcel = 0
        If Opt_ExcelReverse_Rev.Checked Then ReverseExcel = 1

        If Opt_TextReverse_Nor.Checked Then ReverseText = 0
        If Opt_TextReverse_Word.Checked Then ReverseText = 1
        If Opt_TextReverse_Char.Checked Then ReverseText = 2
        lpSubKey = InstallRegPathSetupKey
        ' Settings are kept per user. The key is created when missing.
        lResult = RegCreateKeyEx(HKEY_CURRENT_USER, lpSubKey, 0, vbNullString, REG_OPTION_NON_VOLATILE, KEY_SET_VALUE, lpSecAttributes, lphKey, 0)
        ' If the key cannot be created, nothing is written and no message appears; the form still
        ' hides below.
        If lResult = ERROR_SUCCESS Then
            ' Every setting is stored as REG_SZ text with its length from LenB. Numbers and check
            ' states are stored in decimal.
            RegSetValueEx(lphKey, "LayerLine", 0, REG_SZ, Txt_LayerLine.Text, LenB(Txt_LayerLine.Text))

            RegSetValueEx(lphKey, "LayerText", 0, REG_SZ, Txt_LayerText.Text, LenB(Txt_LayerText.Text))
            RegSetValueEx(lphKey, "TextClrIndex", 0, REG_SZ, TextColor, LenB(TextColor))
            RegSetValueEx(lphKey, "LineClrIndex", 0, REG_SZ, LineColor, LenB(LineColor))

            lpData = Trim$(CStr(TextColorOpt))
            RegSetValueEx(lphKey, "TextClrOpt", 0, REG_SZ, lpData, LenB(lpData))

            lpData = Trim$(CStr(LineColorOpt))
            RegSetValueEx(lphKey, "LineClrOpt", 0, REG_SZ, lpData, LenB(lpData))

            lpData = Trim$(CStr(UseExcelFont))
            RegSetValueEx(lphKey, "UseExcelFont", 0, REG_SZ, lpData, LenB(lpData))
            lpData = Trim$(CStr(Autocadtable))
            RegSetValueEx(lphKey, "AutoCADTable", 0, REG_SZ, lpData, LenB(lpData))

            lpData = Trim$(CStr(UsePline))
            RegSetValueEx(lphKey, "UsePline", 0, REG_SZ, lpData, LenB(lpData))

            lpData = Trim$(CStr(UseMText))
            RegSetValueEx(lphKey, "UseMText", 0, REG_SZ, lpData, LenB(lpData))

            ' CStr of a CheckState gives its number: "0" unchecked, "1" checked, "2"
            ' indeterminate. CBool then sets the matching bHas flag, so "2" also counts as True,
            ' and the same text is written.
            lpData = Trim$(CStr(Chk_Text.CheckState))
            bHasText = CBool(lpData)
            RegSetValueEx(lphKey, "HasCellText", 0, REG_SZ, lpData, LenB(lpData))

            lpData = Trim$(CStr(Chk_Border.CheckState))
            bHasBorder = CBool(lpData)
            RegSetValueEx(lphKey, "HasCellBorders", 0, REG_SZ, lpData, LenB(lpData))

            lpData = Trim$(CStr(Chk_Shading.CheckState))
            bHasShading = CBool(lpData)
            RegSetValueEx(lphKey, "HasShading", 0, REG_SZ, lpData, LenB(lpData))

            lpData = Trim$(CStr(Chk_Pattern.CheckState))
            bHasPattern = CBool(lpData)
            RegSetValueEx(lphKey, "HasPattern", 0, REG_SZ, lpData, LenB(lpData))

            lpData = Trim$(CStr(Chk_Picture.CheckState))
            bHasPicture = CBool(lpData)
            RegSetValueEx(lphKey, "HasPicture", 0, REG_SZ, lpData, LenB(lpData))

            lpData = Trim$(CStr(Chk_Chart.CheckState))
            bHasChart = CBool(lpData)
            RegSetValueEx(lphKey, "HasChart", 0, REG_SZ, lpData, LenB(lpData))

            lpData = Trim$(CStr(Chk_AutoShape.CheckState))
            bHasAutoShape = CBool(lpData)
            RegSetValueEx(lphKey, "HasAutoShape", 0, REG_SZ, lpData, LenB(lpData))

            ' SelectedIndex is -1 when no tab is selected, and that is saved as "-1".
            lpData = Trim$(CStr(Tab_Func_Sel.SelectedIndex))
            RegSetValueEx(lphKey, "TabSel", 0, REG_SZ, lpData, LenB(lpData))

            ' Scale and font text is written exactly as typed, with no numeric check.
            RegSetValueEx(lphKey, "BScaleCAD", 0, REG_SZ, Txt_Scale_CAD.Text, LenB(Txt_Scale_CAD.Text))
            RegSetValueEx(lphKey, "BScaleXls", 0, REG_SZ, Txt_Scale_Excel.Text, LenB(Txt_Scale_Excel.Text))
            RegSetValueEx(lphKey, "FScaleCAD", 0, REG_SZ, Txt_Font_CAD.Text, LenB(Txt_Font_CAD.Text))
            RegSetValueEx(lphKey, "FScaleXls", 0, REG_SZ, Txt_Font_Excel.Text, LenB(Txt_Font_Excel.Text))

            lpData = Trim$(CStr(Chk_AutoFitCell.CheckState))
            RegSetValueEx(lphKey, "AutoFitCell", 0, REG_SZ, lpData, LenB(lpData))

            lpData = Trim$(CStr(Chk_DisplayFontMap.CheckState))
            RegSetValueEx(lphKey, "DisplayFontMap", 0, REG_SZ, lpData, LenB(lpData))


            lpData = Trim$(CStr(ReverseExcel))
            RegSetValueEx(lphKey, "ReverseExcel", 0, REG_SZ, lpData, Len(lpData))

            lpData = Trim$(CStr(ReverseText))
            RegSetValueEx(lphKey, "ReverseText", 0, REG_SZ, lpData, Len(lpData))
            ' This closes the key on the success path only; ErrHandle closes it when an error
            ' interrupts the writes.
            RegCloseKey(lphKey)
        End If

        Me.Hide()

        Exit Sub
ErrHandle:
        MsgBox("Saving setting fails.", MsgBoxStyle.Critical, "AutoXlsTable")
        ' lResult equals ERROR_SUCCESS only if the error came after the key was created. The start
        ' value of 1 keeps a handle that was never opened from being closed.
        If lResult = ERROR_SUCCESS Then
            RegCloseKey(lphKey)
        End If
        Me.Hide()

    End Sub

    'Form invokes this routine to set text color
    Private Sub Cmd_TxtClr_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Cmd_TxtClr.Click
        ' Errors after this point, such as CShort overflowing on text like "99999", jump to
        ' ByException and end the sub with no message.
        On Error GoTo ByException

        Dim frm As New Frm_Color()

        'Set color index
        ' A colour name such as "red", as shown by SetColor, goes to the picker as it is.
        If Array.IndexOf({"red", "yellow", "green", "cyan", "blue", "magenta", "white"}, VB6.Format(Trim$(Txt_TxtClrIndex.Text), "<")) < 0 Then
            ' Text that is neither a known name nor a number is cleared and refused before the
            ' picker opens.
            If Not IsNumeric(Txt_TxtClrIndex.Text) Then
                Txt_TxtClrIndex.Text = ""
                frm.Dispose()
                MsgBox("The color index of text is invalid.", MsgBoxStyle.Critical, "AutoXlsTable")
                Exit Sub
            End If


            ' This check takes only numbers from 1 to 256.
            If CShort(Txt_TxtClrIndex.Text) <= 0 Or CShort(Txt_TxtClrIndex.Text) > 256 Then
                Txt_TxtClrIndex.Text = ""
                frm.Dispose()
                MsgBox("The color index of text is invalid.", MsgBoxStyle.Critical, "AutoXlsTable")
                Exit Sub
            End If
        End If

        ' GetColor, used at save, accepts only 1 to 255. A 256 accepted by the check above
        ' therefore still draws the invalid-index message when OK is pressed.
        frm.Txt_ColorIndex.Text = Txt_TxtClrIndex.Text

        frm.ShowDialog()
        ' As with the line picker, the box takes the picker's text whatever way the dialog was
        ' closed.
        Txt_TxtClrIndex.Text = frm.Txt_ColorIndex.Text

        frm.Close()
        frm.Dispose()

ByException:
    End Sub

    'Form invokes this routine to override the font style
    Private Sub Opt_AcadFont_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Opt_AcadFont.CheckedChanged
        ' eventSender is late-bound under Option Strict Off. Both radios raise CheckedChanged when
        ' the choice switches, so only the one becoming checked acts here; choosing the AutoCAD
        ' font enables the font map box.
        If eventSender.Checked Then
            Chk_DisplayFontMap.Enabled = True
        End If
    End Sub

    Private Sub Opt_ExcelFont_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Opt_ExcelFont.CheckedChanged
        ' Choosing the Excel font disables the font map box. Its check state is kept and is still
        ' saved by Cmd_OK_Click.
        If eventSender.Checked Then
            Chk_DisplayFontMap.Enabled = False
        End If
    End Sub

    'Form invokes this routine to set line color by layer
    Private Sub Opt_LineClrByLayer_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Opt_LineClrByLayer.CheckedChanged
        ' Layer and Excel modes lock the line colour box and its picker. The index text stays in
        ' the box but is not saved while the mode is not 2.
        If eventSender.Checked Then
            Txt_LineClrIndex.Enabled = False
            Txt_LineClrIndex.BackColor = System.Drawing.SystemColors.Control
            Cmd_LineClr.Enabled = False
            LineColorOpt = 0
        End If
    End Sub

    'Form invokes this routine to set line color by Excel color
    Private Sub Opt_LineClrByExcel_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Opt_LineClrByExcel.CheckedChanged
        If eventSender.Checked Then
            Txt_LineClrIndex.Enabled = False
            Txt_LineClrIndex.BackColor = System.Drawing.SystemColors.Control
            Cmd_LineClr.Enabled = False
            LineColorOpt = 1
        End If
    End Sub

    'Form invokes this routine to set line color by CAD color
    Private Sub Opt_LineClrByAcad_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Opt_LineClrByAcad.CheckedChanged
        ' CAD mode is the only line mode that unlocks the box and picker, and the only one for
        ' which Cmd_OK_Click converts and saves the index.
        If eventSender.Checked Then
            Txt_LineClrIndex.Enabled = True
            Txt_LineClrIndex.BackColor = System.Drawing.SystemColors.Window
            Cmd_LineClr.Enabled = True
            LineColorOpt = 2
        End If
    End Sub

    'Form invokes this routine to set line color by line weight
    Private Sub Opt_LineClrByLineWeight_Click()

        ' Sets mode 3, which Cmd_OK_Click saves as LineClrOpt without computing an index. Load's
        ' Select Case checks no line button for 3.
        Txt_LineClrIndex.Enabled = True
        Txt_LineClrIndex.BackColor = System.Drawing.SystemColors.Control
        Cmd_LineClr.Enabled = False
        LineColorOpt = 3
    End Sub

    'Form invokes this routine to set text color by layer
    Private Sub Opt_TxtClrByLayer_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Opt_TxtClrByLayer.CheckedChanged
        ' The text colour handlers mirror the line ones: modes 0 and 1 lock the box and picker.
        If eventSender.Checked Then
            Txt_TxtClrIndex.Enabled = False

            Txt_TxtClrIndex.BackColor = System.Drawing.SystemColors.Control

            Cmd_TxtClr.Enabled = False
            TextColorOpt = 0

        End If
    End Sub

    'Form invokes this routine to set text color by Excel color
    Private Sub Opt_TxtClrByExcel_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Opt_TxtClrByExcel.CheckedChanged
        If eventSender.Checked Then
            Txt_TxtClrIndex.Enabled = False

            Txt_TxtClrIndex.BackColor = System.Drawing.SystemColors.Control
            Cmd_TxtClr.Enabled = False
            TextColorOpt = 1

        End If
    End Sub

    'Form invokes this routine to set text color by CAD color
    Private Sub Opt_TxtClrByAcad_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Opt_TxtClrByAcad.CheckedChanged
        ' Mode 2 unlocks the text colour box and picker, and makes Cmd_OK_Click save GetColor's
        ' result.
        If eventSender.Checked Then
            Txt_TxtClrIndex.Enabled = True

            Txt_TxtClrIndex.BackColor = System.Drawing.SystemColors.Window
            Cmd_TxtClr.Enabled = True
            TextColorOpt = 2

        End If
    End Sub

    'Form invokes this routine to set text color by Excel font style
    Private Sub Opt_TxtClrByFontStyle_Click()

        ' Mode 3 locks the text colour box and picker. As with line mode 3, no index is saved and
        ' load checks no button for it.
        Txt_TxtClrIndex.Enabled = False

        Txt_TxtClrIndex.BackColor = System.Drawing.SystemColors.Control
        Cmd_TxtClr.Enabled = False
        TextColorOpt = 3

    End Sub

    'Reads the Excel object import options
    Sub InitOptionData()
        ' Errors are skipped one statement at a time, so a bad value leaves its flag as it was and
        ' the remaining values are still read. Only the bHas flags are filled from the key; no
        ' control is touched.
        On Error Resume Next

        Dim lpSubKey As String
        Dim lResult As Integer
        Dim lphKey As Integer
        Dim dwDataLen As Integer
        Dim lpData As String
        Dim lpType As Integer
        lpSubKey = InstallRegPathSetupKey
        ' When the key is missing nothing is read, and the designer defaults stay.
        lResult = RegOpenKeyEx(HKEY_CURRENT_USER, lpSubKey, 0, KEY_QUERY_VALUE, lphKey)
        If lResult = ERROR_SUCCESS Then

            'Hastext option
            dwDataLen = 255
            ' RegQueryValueEx takes the buffer size in dwDataLen and returns the byte count read
            ' in the same variable. For that reason both the length and a fresh 255-character
            ' buffer are set again before every query.
            lpData = StrDup(dwDataLen, Chr(0))

            RegQueryValueEx(lphKey, "HasCellText", 0, lpType, lpData, dwDataLen)
            ' The type test skips values not stored as REG_SZ, and IsNumeric keeps non-numeric
            ' text away from CBool. "0" gives False and any other number gives True.
            If lpType = REG_SZ And IsNumeric(Trim$(lpData)) Then

                bHasText = CBool(lpData)

            End If

            'Hasborder option
            dwDataLen = 255
            lpData = StrDup(dwDataLen, Chr(0))

            RegQueryValueEx(lphKey, "HasCellBorders", 0, lpType, lpData, dwDataLen)
            If lpType = REG_SZ And IsNumeric(Trim$(lpData)) Then

                bHasBorder = CBool(lpData)

            End If

            'Hasshading option
            dwDataLen = 255
            lpData = StrDup(dwDataLen, Chr(0))

            RegQueryValueEx(lphKey, "HasShading", 0, lpType, lpData, dwDataLen)
            If lpType = REG_SZ And IsNumeric(Trim$(lpData)) Then

                bHasShading = CBool(lpData)

            End If

            'Haspattern option
            dwDataLen = 255
            lpData = StrDup(dwDataLen, Chr(0))

            RegQueryValueEx(lphKey, "HasPattern", 0, lpType, lpData, dwDataLen)
            If lpType = REG_SZ And IsNumeric(Trim$(lpData)) Then

                bHasPattern = CBool(lpData)

            End If

            'HasAutoShape option
            dwDataLen = 255
            lpData = StrDup(dwDataLen, Chr(0))

            RegQueryValueEx(lphKey, "HasAutoShape", 0, lpType, lpData, dwDataLen)
            If lpType = REG_SZ And IsNumeric(Trim$(lpData)) Then

                bHasAutoShape = CBool(lpData)

            End If

            'Haspicture option
            dwDataLen = 255
            lpData = StrDup(dwDataLen, Chr(0))

            RegQueryValueEx(lphKey, "HasPicture", 0, lpType, lpData, dwDataLen)
            If lpType = REG_SZ And IsNumeric(Trim$(lpData)) Then

                bHasPicture = CBool(lpData)

            End If

            'HasChart option
            dwDataLen = 255
            lpData = StrDup(dwDataLen, Chr(0))

            RegQueryValueEx(lphKey, "HasChart", 0, lpType, lpData, dwDataLen)
            If lpType = REG_SZ And IsNumeric(Trim$(lpData)) Then

                bHasChart = CBool(lpData)

            End If

            ' Under Resume Next this line is still reached after a failed read above, so the key
            ' is closed whenever the open succeeded.
            RegCloseKey(lphKey)
        End If
    End Sub

    'Form invokes this routine at loading
    Private Sub Frm_Setup_All_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Any error stops reading at that value and goes to ErrHandle. Examples are a TabSel index
        ' outside the tab control's range or a check state outside 0 to 2. The colour radio
        ' buttons at the end are then left unset.
        On Error GoTo ErrHandle

        Dim lpSubKey As String
        Dim lResult As Integer
        Dim lphKey As Integer
        Dim dwDataLen As Integer
        Dim lpData As String
        Dim lpType As Integer
        lResult = 1
        ' Both modes start at 0, so a missing or non-numeric TextClrOpt or LineClrOpt falls back
        ' to by-layer at the end of this sub.
        TextColorOpt = 0
        LineColorOpt = 0


        lpSubKey = InstallRegPathSetupKey
        lResult = RegOpenKeyEx(HKEY_CURRENT_USER, lpSubKey, 0, KEY_QUERY_VALUE, lphKey)
        If lResult = ERROR_SUCCESS Then

            'Tab sel index
            dwDataLen = 255
            ' The length and buffer are reset before every query here too, because each call
            ' shrinks dwDataLen to the size just read.
            lpData = StrDup(dwDataLen, Chr(0))

            RegQueryValueEx(lphKey, "TabSel", 0, lpType, lpData, dwDataLen)
            ' Unlike most numeric reads below, TabSel has no IsNumeric test, so non-numeric text
            ' raises in CShort and goes to ErrHandle.
            If lpType = REG_SZ Then

                Tab_Func_Sel.SelectedIndex = CShort(Trim$(lpData))

            End If


            'CAD drawing unit base scale
            dwDataLen = 255
            lpData = StrDup(dwDataLen, Chr(0))

            RegQueryValueEx(lphKey, "BScaleCAD", 0, lpType, lpData, dwDataLen)
            If lpType = REG_SZ Then

                ' Scale, font and layer text are copied after Trim$, with no numeric check.
                Txt_Scale_CAD.Text = Trim$(lpData)
            End If

            'Excel cell base scale
            dwDataLen = 255
            lpData = StrDup(dwDataLen, Chr(0))

            RegQueryValueEx(lphKey, "BScaleXls", 0, lpType, lpData, dwDataLen)
            If lpType = REG_SZ Then

                Txt_Scale_Excel.Text = Trim$(lpData)

            End If

            'CAD font scale
            dwDataLen = 255
            lpData = StrDup(dwDataLen, Chr(0))

            RegQueryValueEx(lphKey, "FScaleCAD", 0, lpType, lpData, dwDataLen)
            If lpType = REG_SZ Then

                Txt_Font_CAD.Text = Trim$(lpData)

            End If
            'Excel font scale

            dwDataLen = 255
            lpData = StrDup(dwDataLen, Chr(0))

            RegQueryValueEx(lphKey, "FScaleXls", 0, lpType, lpData, dwDataLen)
            If lpType = REG_SZ Then

                Txt_Font_Excel.Text = Trim$(lpData)

            End If
            'Line layer name
            dwDataLen = 255
            lpData = StrDup(dwDataLen, Chr(0))

            RegQueryValueEx(lphKey, "LayerLine", 0, lpType, lpData, dwDataLen)
            If lpType = REG_SZ Then

                Txt_LayerLine.Text = Trim$(lpData)

            End If
            'Text layer name
            dwDataLen = 255
            lpData = StrDup(dwDataLen, Chr(0))

            RegQueryValueEx(lphKey, "LayerText", 0, lpType, lpData, dwDataLen)
            If lpType = REG_SZ Then

                Txt_LayerText.Text = Trim$(lpData)

            End If
            'Text color index

            dwDataLen = 255
            lpData = StrDup(dwDataLen, Chr(0))

            RegQueryValueEx(lphKey, "TextClrIndex", 0, lpType, lpData, dwDataLen)
            If lpType = REG_SZ Then

                ' A stored "3" shows as "green", and GetColor turns it back into "3" when OK is
                ' pressed.
                Txt_TxtClrIndex.Text = SetColor(Txt_TxtClrIndex.Text, lpData)

            End If
            'Line color index

            dwDataLen = 255
            lpData = StrDup(dwDataLen, Chr(0))

            RegQueryValueEx(lphKey, "LineClrIndex", 0, lpType, lpData, dwDataLen)
            If lpType = REG_SZ Then

                Txt_LineClrIndex.Text = SetColor(Txt_LineClrIndex.Text, lpData)

            End If

            'Text color option
            dwDataLen = 255
            lpData = StrDup(dwDataLen, Chr(0))

            RegQueryValueEx(lphKey, "TextClrOpt", 0, lpType, lpData, dwDataLen)
            If lpType = REG_SZ And IsNumeric(Trim$(lpData)) Then

                ' The mode is only stored here; the matching radio button is checked at the end of
                ' this sub.
                TextColorOpt = CShort(Trim$(lpData))

            End If

            'Line color option
            dwDataLen = 255
            lpData = StrDup(dwDataLen, Chr(0))

            RegQueryValueEx(lphKey, "LineClrOpt", 0, lpType, lpData, dwDataLen)
            If lpType = REG_SZ And IsNumeric(Trim$(lpData)) Then

                LineColorOpt = CShort(Trim$(lpData))

            End If

            'AutoFitCell option
            dwDataLen = 255
            lpData = StrDup(dwDataLen, Chr(0))

            RegQueryValueEx(lphKey, "AutoFitCell", 0, lpType, lpData, dwDataLen)
            If lpType = REG_SZ And IsNumeric(Trim$(lpData)) Then

                ' Setting CheckState raises Chk_AutoFitCell_CheckStateChanged, which greys the
                ' font boxes when the value is 1. The same value is read and set again further
                ' down.
                Chk_AutoFitCell.CheckState = CShort(Trim$(lpData))

            End If

            'UsePline option
            dwDataLen = 255
            lpData = StrDup(dwDataLen, Chr(0))

            RegQueryValueEx(lphKey, "UsePline", 0, lpType, lpData, dwDataLen)
            If lpType = REG_SZ And IsNumeric(Trim$(lpData)) Then

                ' 1 picks polyline borders; any other number picks lines.
                If CShort(Trim$(lpData)) = 1 Then
                    Option_Border_Pline.Checked = True
                    Option_Border_Line.Checked = False

                Else
                    Option_Border_Pline.Checked = False
                    Option_Border_Line.Checked = True

                End If

            End If

            'UseMText option
            dwDataLen = 255
            lpData = StrDup(dwDataLen, Chr(0))

            RegQueryValueEx(lphKey, "UseMText", 0, lpType, lpData, dwDataLen)
            If lpType = REG_SZ And IsNumeric(Trim$(lpData)) Then

                ' 1 picks MText; any other number picks Text.
                If CShort(Trim$(lpData)) = 1 Then
                    Option_Text_MText.Checked = True

                    Option_Text_Text.Checked = False
                Else
                    Option_Text_MText.Checked = False
                    Option_Text_Text.Checked = True
                End If

            End If


            'UseExcelFont option
            dwDataLen = 255
            lpData = StrDup(dwDataLen, Chr(0))

            RegQueryValueEx(lphKey, "UseExcelFont", 0, lpType, lpData, dwDataLen)
            If lpType = REG_SZ And IsNumeric(Trim$(lpData)) Then

                If CShort(Trim$(lpData)) = 1 Then

                    Opt_ExcelFont.Checked = True
                    Opt_AcadFont.Checked = False
                    ' The handler is called directly because CheckedChanged fires only when the
                    ' value changes. If the button was already checked, the font map box would
                    ' otherwise keep its previous enabled state.
                    Opt_ExcelFont_CheckedChanged(Opt_ExcelFont, New System.EventArgs())
                Else
                    Opt_ExcelFont.Checked = False
                    Opt_AcadFont.Checked = True
                    Opt_AcadFont_CheckedChanged(Opt_AcadFont, New System.EventArgs())

                End If

            End If


            'ReverseExcel option
            dwDataLen = 255
            lpData = StrDup(dwDataLen, Chr(0))

            RegQueryValueEx(lphKey, "ReverseExcel", 0, lpType, lpData, dwDataLen)
            If lpType = REG_SZ And IsNumeric(Trim$(lpData)) Then

                ' 1 picks reversed Excel order; any other number picks normal.
                If CShort(Trim$(lpData)) = 1 Then

                    Opt_ExcelReverse_Nor.Checked = False

                    Opt_ExcelReverse_Rev.Checked = True

                Else


                    Opt_ExcelReverse_Nor.Checked = True
                    Opt_ExcelReverse_Rev.Checked = False
                End If

            End If

            'ReverseText option
            dwDataLen = 255
            lpData = StrDup(dwDataLen, Chr(0))

            RegQueryValueEx(lphKey, "ReverseText", 0, lpType, lpData, dwDataLen)
            If lpType = REG_SZ And IsNumeric(Trim$(lpData)) Then

                ' 0 picks normal, 1 picks word, and any other number picks character reversal.
                If CShort(Trim$(lpData)) = 0 Then

                    Opt_TextReverse_Nor.Checked = True

                    Opt_TextReverse_Word.Checked = False

                    Opt_TextReverse_Char.Checked = False


                Else

                    If CShort(Trim$(lpData)) = 1 Then

                        Opt_TextReverse_Nor.Checked = False

                        Opt_TextReverse_Word.Checked = True

                        Opt_TextReverse_Char.Checked = False

                    Else


                        Opt_TextReverse_Nor.Checked = False

                        Opt_TextReverse_Word.Checked = False

                        Opt_TextReverse_Char.Checked = True


                    End If


                End If

            End If
            'Text CELL  option
            dwDataLen = 255
            lpData = StrDup(dwDataLen, Chr(0))

            RegQueryValueEx(lphKey, "HasCellText", 0, lpType, lpData, dwDataLen)
            If lpType = REG_SZ And IsNumeric(Trim$(lpData)) Then
                ' The Short converts to CheckState under Option Strict Off. The setter rejects a
                ' value outside 0 to 2, which sends the error to ErrHandle.
                Chk_Text.CheckState = CShort(Trim$(lpData))


            End If

            'borders option
            dwDataLen = 255
            lpData = StrDup(dwDataLen, Chr(0))

            RegQueryValueEx(lphKey, "HasCellBorders", 0, lpType, lpData, dwDataLen)
            If lpType = REG_SZ And IsNumeric(Trim$(lpData)) Then

                Chk_Border.CheckState = CShort(Trim$(lpData))

            End If

            'Shading  option
            dwDataLen = 255
            lpData = StrDup(dwDataLen, Chr(0))

            RegQueryValueEx(lphKey, "HasShading", 0, lpType, lpData, dwDataLen)
            If lpType = REG_SZ And IsNumeric(Trim$(lpData)) Then

                Chk_Shading.CheckState = CShort(Trim$(lpData))

            End If
            'Pattern  option
            dwDataLen = 255
            lpData = StrDup(dwDataLen, Chr(0))

            RegQueryValueEx(lphKey, "HasPattern", 0, lpType, lpData, dwDataLen)
            If lpType = REG_SZ And IsNumeric(Trim$(lpData)) Then

                Chk_Pattern.CheckState = CShort(Trim$(lpData))

            End If

            'HasAutoShape  option
            dwDataLen = 255
            lpData = StrDup(dwDataLen, Chr(0))

            RegQueryValueEx(lphKey, "HasAutoShape", 0, lpType, lpData, dwDataLen)
            If lpType = REG_SZ And IsNumeric(Trim$(lpData)) Then

                Chk_AutoShape.CheckState = CShort(Trim$(lpData))

            End If
            'Picture option
            dwDataLen = 255
            lpData = StrDup(dwDataLen, Chr(0))

            RegQueryValueEx(lphKey, "HasPicture", 0, lpType, lpData, dwDataLen)
            If lpType = REG_SZ And IsNumeric(Trim$(lpData)) Then

                Chk_Picture.CheckState = CShort(Trim$(lpData))

            End If

            'Chart option
            dwDataLen = 255
            lpData = StrDup(dwDataLen, Chr(0))

            RegQueryValueEx(lphKey, "HasChart", 0, lpType, lpData, dwDataLen)
            If lpType = REG_SZ And IsNumeric(Trim$(lpData)) Then

                Chk_Chart.CheckState = CShort(Trim$(lpData))

            End If
            'AutoFitCell option
            dwDataLen = 255
            lpData = StrDup(dwDataLen, Chr(0))

            RegQueryValueEx(lphKey, "AutoFitCell", 0, lpType, lpData, dwDataLen)
            If lpType = REG_SZ And IsNumeric(Trim$(lpData)) Then

                Chk_AutoFitCell.CheckState = CShort(Trim$(lpData))

            End If
            'Display font map option
            dwDataLen = 255
            lpData = StrDup(dwDataLen, Chr(0))

            RegQueryValueEx(lphKey, "DisplayFontMap", 0, lpType, lpData, dwDataLen)
            If lpType = REG_SZ And IsNumeric(Trim$(lpData)) Then

                Chk_DisplayFontMap.CheckState = CShort(Trim$(lpData))


            End If
            'Autocadtable option
            dwDataLen = 255
            lpData = StrDup(dwDataLen, Chr(0))

            RegQueryValueEx(lphKey, "AutoCADTable", 0, lpType, lpData, dwDataLen)
            If lpType = REG_SZ And IsNumeric(Trim$(lpData)) Then

                ' 1 clears both buttons, 2 picks Anon and 3 picks ACAD. Cmd_OK_Click writes only
                ' 0, 2 or 3, and 0 or any other value changes nothing.
                If CShort(Trim$(lpData)) = 1 Then
                    Opt_Anon.Checked = False
                    Opt_ACAD.Checked = False
                End If
                If CShort(Trim$(lpData)) = 2 Then
                    Opt_Anon.Checked = True
                    Opt_ACAD.Checked = False
                End If
                If CShort(Trim$(lpData)) = 3 Then
                    Opt_Anon.Checked = False
                    Opt_ACAD.Checked = True
                End If

            End If
            RegCloseKey(lphKey)
        End If

        ' Checking a button raises its CheckedChanged handler, which sets the box and picker state
        ' and writes the same mode back to TextColorOpt. A value other than 0 to 2 checks nothing,
        ' so the controls keep their designer state.
        Select Case TextColorOpt
            Case 0
                Opt_TxtClrByLayer.Checked = True
            Case 1
                Opt_TxtClrByExcel.Checked = True
            Case 2
                Opt_TxtClrByAcad.Checked = True
        End Select

        Select Case LineColorOpt
            Case 0
                Opt_LineClrByLayer.Checked = True
            Case 1
                Opt_LineClrByExcel.Checked = True
            Case 2
                Opt_LineClrByAcad.Checked = True
        End Select

        Exit Sub
ErrHandle:
        MsgBox("Reading setting fails.", MsgBoxStyle.Critical, "AutoXlsTable")
        ' The handle is closed only when the open succeeded, and the form hides after the message.
        If lResult = ERROR_SUCCESS Then
            RegCloseKey(lphKey)
        End If
        Me.Hide()

    End Sub

    'Form invokes this routine to set the default option data
    Private Sub Cmd_Default_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Cmd_Default.Click
        ' The reset changes controls only. Nothing reaches the registry until OK is pressed, so
        ' Cancel afterwards keeps the stored values.
        Dim nResponse As Short

        ' Only Yes resets.
        nResponse = MsgBox("Are you sure? This will clear your setup data!", MsgBoxStyle.YesNoCancel)


        If nResponse = MsgBoxResult.Yes Then

            Option_Border_Line.Checked = False
            Option_Border_Pline.Checked = True


            Option_Text_MText.Checked = True
            Option_Text_Text.Checked = False

            Chk_Text.CheckState = System.Windows.Forms.CheckState.Checked

            Chk_Border.CheckState = System.Windows.Forms.CheckState.Checked

            Chk_Shading.CheckState = System.Windows.Forms.CheckState.Checked

            Chk_Pattern.CheckState = System.Windows.Forms.CheckState.Checked

            Chk_Picture.CheckState = System.Windows.Forms.CheckState.Checked

            Chk_Chart.CheckState = System.Windows.Forms.CheckState.Checked

            Chk_AutoShape.CheckState = System.Windows.Forms.CheckState.Checked


            Chk_DisplayFontMap.CheckState = System.Windows.Forms.CheckState.Unchecked

            Txt_Scale_CAD.Text = "1"

            Txt_Scale_Excel.Text = "1"

            Txt_Font_CAD.Text = "8.28"
            Txt_Font_Excel.Text = "12"

            ' This raises Opt_ExcelFont_CheckedChanged when the state actually changes, which
            ' disables the font map box.
            Opt_ExcelFont.Checked = True
            Opt_AcadFont.Checked = False


            Txt_LayerLine.Text = ""
            Txt_LayerText.Text = ""

            ' Blank colour boxes are later saved as a single space by Cmd_OK_Click.
            Txt_TxtClrIndex.Text = ""
            Txt_LineClrIndex.Text = ""


            Opt_TxtClrByLayer.Checked = True
            Opt_TxtClrByExcel.Checked = False
            Opt_TxtClrByAcad.Checked = False

            Opt_LineClrByLayer.Checked = True
            Opt_LineClrByExcel.Checked = False
            Opt_LineClrByAcad.Checked = False
            ' The direct calls ensure mode 0 and locked colour boxes even when by-layer was
            ' already checked and no CheckedChanged event fired.
            Opt_LineClrByLayer_CheckedChanged(Opt_LineClrByLayer, New System.EventArgs())
            Opt_TxtClrByLayer_CheckedChanged(Opt_TxtClrByLayer, New System.EventArgs())
            Opt_Anon.Checked = True
            ' Checking autofit raises its handler, which greys the font scale boxes just set to
            ' 8.28 and 12.
            Chk_AutoFitCell.CheckState = System.Windows.Forms.CheckState.Checked


            Opt_ACAD.Checked = False

        End If

    End Sub

    Private Sub Frm_Setup_All_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing by the user only hides the form, so this instance and its control values survive.
        ' Load runs only on first display, so edits left here, including cancelled ones, reappear
        ' if the same instance is shown again. An exit or shutdown closes it.
        If e.CloseReason <> CloseReason.UserClosing Then Exit Sub
        e.Cancel = True
        Me.Hide()
    End Sub
End Class
