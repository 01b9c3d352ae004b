' A settings dialog that loads its values from a key under HKEY_CURRENT_USER when the form loads
' and writes them back as REG_SZ strings when OK is clicked. The values are two layer names, a
' text colour index, a line colour index, a decimal count, two cell check boxes and a scale. Two
' fields record which colour radio button is checked in each group (0, 1 or 2), and only 2 makes
' the matching index box editable and validated. Load sets those fields and then checks a radio
' button, whose CheckedChanged handler enables or disables the index box and sets the field again.
' Colour indices 1 to 7 are shown as colour names in the boxes, and OK turns them back into
' numbers before saving.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class Frm_Setup
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The text colour group choice: 0 is By Layer, 1 is By Excel and 2 is By Acad. Load reads it
    ''' and the radio handlers set it. OK saves it and checks the text colour index only when it is
    ''' 2.
    ''' </summary>
    Dim TextColorOpt As Short
    Dim LineColorOpt As Short

''' <summary>
''' Hides the form without saving. The instance and whatever is typed in its controls survive, and
''' Load does not run again when the same instance is shown a second time.
''' </summary>
Private Sub Cmd_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Cmd_Cancel.Click
    On Error Resume Next
    Hide()
End Sub

''' <summary>
''' Opens a new modal Frm_Color seeded with the current line index and copies its box back
''' afterwards, whatever way the dialog was closed. Any error leaves the line index unchanged and
''' shows no message.
''' </summary>
Private Sub Cmd_LineClr_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Cmd_LineClr.Click
    On Error GoTo MError
    Dim MFrm_Color As New Frm_Color
    MFrm_Color.Txt_ColorIndex.Text = Txt_LineClrIndex.Text
    MFrm_Color.ShowDialog()
    Txt_LineClrIndex.Text = MFrm_Color.Txt_ColorIndex.Text
    MFrm_Color.Close()
    MFrm_Color.Dispose()
    Exit Sub
MError:
End Sub

''' <summary>
''' Checks run in a fixed order (scale, then decimals, then text colour, then line colour), and the
''' first failure shows a message and leaves the dialog open. Nothing is written unless all checks
''' pass.
''' </summary>
Private Sub Cmd_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Cmd_Ok.Click
    On Error GoTo MError
    Dim lResult As Integer
    lResult = 1
    Dim RegValue As String
    Dim Str_Index As String
    Dim hKey As Integer
    Dim SecAttr As SECURITY_ATTRIBUTES

    ' The scale must be numeric and lie between 0.00001 and 100000 inclusive. For example, "0"
    ' fails the second test and "0.000001" fails the range test.
    If Not IsNumeric(Txt_Scale.Text) Then
        MsgBox("Wrong scale.", MsgBoxStyle.Critical, "AutoXlsTable")
        Exit Sub
    ElseIf CDbl(Txt_Scale.Text) <= 0 Then
        MsgBox("Wrong scale.", MsgBoxStyle.Critical, "AutoXlsTable")
        Exit Sub
    ElseIf CDbl(Txt_Scale.Text) < 0.00001 Or CDbl(Txt_Scale.Text) > 100000.0 Then
        MsgBox("The scale is too large or too small.", MsgBoxStyle.Critical, "AutoXlsTable")
        Exit Sub
    End If

    ' Int rounds toward minus infinity, so "8.7" gives 8 and passes, "9" fails, and "-0.5" gives
    ' -1 and fails.
    If Not IsNumeric(Txt_Decimal.Text) Then
        MsgBox("Your entry cannot be used. An integer or decimal number may be required.", MsgBoxStyle.Information, "AutoXlsTable")
        Exit Sub
    ElseIf Int(CDbl(Txt_Decimal.Text)) < 0 Then
        MsgBox("Your entry cannot be used. An integer or decimal number may be required.", MsgBoxStyle.Information, "AutoXlsTable")
        Exit Sub
    ElseIf Int(CDbl(Txt_Decimal.Text)) > 8 Then
        MsgBox("Your entry cannot be used. An integer or decimal number may be required.", MsgBoxStyle.Information, "AutoXlsTable")
        Exit Sub
    End If

    If TextColorOpt = 2 Then
        If Txt_TxtClrIndex.Text = "" Then
            MsgBox("The color index of text is invalid.", MsgBoxStyle.Critical, "AutoXlsTable")
            Exit Sub
        End If
        If Not IsNumeric(Txt_TxtClrIndex.Text) Then
            ' A colour name is trimmed and lower-cased, so " Red " becomes "red" and is stored as
            ' "1". Names other than the seven listed are rejected.
            Str_Index = (VB6.Format(Trim(Txt_TxtClrIndex.Text), "<"))
            Select Case Str_Index
                Case "red"
                    Txt_TxtClrIndex.Text = "1"
                Case "yellow"
                    Txt_TxtClrIndex.Text = "2"
                Case "green"
                    Txt_TxtClrIndex.Text = "3"
                Case "cyan"
                    Txt_TxtClrIndex.Text = "4"
                Case "blue"
                    Txt_TxtClrIndex.Text = "5"
                Case "magenta"
                    Txt_TxtClrIndex.Text = "6"
                Case "white"
                    Txt_TxtClrIndex.Text = "7"
                Case Else
                    MsgBox("The color index of text is invalid.", MsgBoxStyle.Critical, "AutoXlsTable")
                    Exit Sub
            End Select
        End If
        ' The index must be 1 to 255. Text too large for a Short, such as "70000", makes CShort
        ' raise an error, which jumps to MError instead of showing this message.
        If CShort(Txt_TxtClrIndex.Text) <= 0 Or CShort(Txt_TxtClrIndex.Text) >= 256 Then
            MsgBox("The color index of text is invalid.", MsgBoxStyle.Critical, "AutoXlsTable")
            Exit Sub
        End If
    End If
    ' These are the same rules as for the text colour, applied to the line index when the line
    ' group choice is 2.
    If LineColorOpt = 2 Then
        If Txt_LineClrIndex.Text = "" Then
            MsgBox("The color index of line is invalid.", MsgBoxStyle.Critical, "AutoXlsTable")
            Exit Sub
        End If
        If Not IsNumeric(Txt_LineClrIndex.Text) Then
            Str_Index = (VB6.Format(Trim(Txt_LineClrIndex.Text), "<"))
            Select Case Str_Index
                Case "red"
                    Txt_LineClrIndex.Text = "1"
                Case "yellow"
                    Txt_LineClrIndex.Text = "2"
                Case "green"
                    Txt_LineClrIndex.Text = "3"
                Case "cyan"
                    Txt_LineClrIndex.Text = "4"
                Case "blue"
                    Txt_LineClrIndex.Text = "5"
                Case "magenta"
                    Txt_LineClrIndex.Text = "6"
                Case "white"
                    Txt_LineClrIndex.Text = "7"
                Case Else
                    MsgBox("The color index of line is invalid.", MsgBoxStyle.Critical, "AutoXlsTable")
                    Exit Sub
            End Select
        End If
        If CShort(Txt_LineClrIndex.Text) <= 0 Or CShort(Txt_LineClrIndex.Text) >= 256 Then
            MsgBox("The color index of line is invalid.", MsgBoxStyle.Critical, "AutoXlsTable")
            Exit Sub
        End If
    End If

    ' Blank boxes are saved as a single space. Load trims them back to empty, which gives the "By
    ' Layer(Current)" label.
    If Trim(Txt_LayerLine.Text) = "" Then Txt_LayerLine.Text = " "
    If Trim(Txt_LayerText.Text) = "" Then Txt_LayerText.Text = " "

    If Trim(Txt_TxtClrIndex.Text) = "" Then Txt_TxtClrIndex.Text = " "
    If Trim(Txt_LineClrIndex.Text) = "" Then Txt_LineClrIndex.Text = " "

    ' The key is created if it is missing. When the call fails, nothing is saved and the dialog still closes.
    lResult = RegCreateKeyEx(HKEY_CURRENT_USER, InstallRegPathSetupKey, 0, vbNullString, REG_OPTION_NON_VOLATILE, KEY_SET_VALUE, SecAttr, hKey, 0)
    If lResult = ERROR_SUCCESS Then
        ' Both index boxes are saved even when their group choice is not 2, so an index typed
        ' earlier is kept for later use.
        RegSetValueEx(hKey, "LayerLine", 0, REG_SZ, Txt_LayerLine.Text, LenB(Txt_LayerLine.Text))
        RegSetValueEx(hKey, "LayerText", 0, REG_SZ, Txt_LayerText.Text, LenB(Txt_LayerText.Text))

        RegSetValueEx(hKey, "TextClrIndex", 0, REG_SZ, Txt_TxtClrIndex.Text, LenB(Txt_TxtClrIndex.Text))
        RegSetValueEx(hKey, "LineClrIndex", 0, REG_SZ, Txt_LineClrIndex.Text, LenB(Txt_LineClrIndex.Text))

        RegValue = Trim(CStr(TextColorOpt))
        RegSetValueEx(hKey, "TextClrOpt", 0, REG_SZ, RegValue, LenB(RegValue))
        RegValue = Trim(CStr(LineColorOpt))
        RegSetValueEx(hKey, "LineClrOpt", 0, REG_SZ, RegValue, LenB(RegValue))

        ' Only the truncated whole number is stored, so "3.9" is saved as "3".
        RegValue = Trim(CStr(Int(CDbl(Trim(Txt_Decimal.Text)))))
        RegSetValueEx(hKey, "Decimal", 0, REG_SZ, RegValue, LenB(RegValue))

        ' CheckState becomes "0", "1" or "2" (unchecked, checked, indeterminate), and CBool turns
        ' any non-zero value into True. bHasBorder and bHasText change only on this path, so they
        ' keep their old values if the key could not be created.
        RegValue = Trim(CStr(Chk_CellBorders.CheckState))
        bHasBorder = CBool(RegValue)
        RegSetValueEx(hKey, "HasCellBorders", 0, REG_SZ, RegValue, LenB(RegValue))

        RegValue = Trim(CStr(Chk_CellText.CheckState))
        bHasText = CBool(RegValue)
        RegSetValueEx(hKey, "HasCellText", 0, REG_SZ, RegValue, LenB(RegValue))

        ' The scale is stored exactly as typed once it has passed validation.
        RegSetValueEx(hKey, "ConvertScale", 0, REG_SZ, Txt_Scale.Text, LenB(Txt_Scale.Text))

        RegCloseKey(hKey)
    End If

    ' The form hides whether or not the key was created.
    Me.Hide()
    Exit Sub
' This is reached by any runtime error, such as a CShort overflow during validation. Values
' written before the error stay in the registry.
MError:
    MsgBox("Saving setting fails.", MsgBoxStyle.Critical, "AutoXlsTable")
    ' lResult starts at 1, so the handle is closed only when RegCreateKeyEx actually succeeded.
    If lResult = ERROR_SUCCESS Then RegCloseKey(hKey)
    Me.Hide()
End Sub

''' <summary>
''' This works like the line colour button, but for the text colour index box.
''' </summary>
Private Sub Cmd_TxtClr_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Cmd_TxtClr.Click
    On Error GoTo MError
    Dim MFrm_Color As New Frm_Color
    MFrm_Color.Txt_ColorIndex.Text = Txt_TxtClrIndex.Text
    MFrm_Color.ShowDialog()
    Txt_TxtClrIndex.Text = MFrm_Color.Txt_ColorIndex.Text
    MFrm_Color.Close()
    MFrm_Color.Dispose()
    Exit Sub
MError:
End Sub

Private Sub Frm_Setup_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
    On Error GoTo MError
    Dim lResult As Integer
    lResult = 1
    Dim RegValue As String
    Dim lpct As Integer
    Dim Lenv As Integer
    Dim hKey As Integer

    ' Both choices fall back to 0 (By Layer) unless a stored numeric value replaces them.
    TextColorOpt = 0
    LineColorOpt = 0

    ' This tests the designer's scale text before any reading. If it is not numeric, Load exits
    ' early, reads nothing and checks no radio button.
    If Not IsNumeric(Txt_Scale.Text) Then
        MsgBox("Wrong scale.", MsgBoxStyle.Critical, "AutoXlsTable")
        Exit Sub
    End If
    ' If the key is missing, the designer defaults stay and both colour options stay 0.
    lResult = RegOpenKeyEx(HKEY_CURRENT_USER, InstallRegPathSetupKey, 0, KEY_QUERY_VALUE, hKey)
    If lResult = ERROR_SUCCESS Then
        ' Each read uses a buffer of 255 null characters. Lenv is reset before every call because
        ' RegQueryValueEx overwrites it with the length of the stored data.
        Lenv = 255
        RegValue = New String(Chr(0), Lenv)
        RegQueryValueEx(hKey, "LayerLine", 0, lpct, RegValue, Lenv)
        ' Only REG_SZ data is applied. Values of any other type leave the designer's default in
        ' place.
        If lpct = REG_SZ Then Txt_LayerLine.Text = Trim(RegValue)
        Lenv = 255
        RegValue = New String(Chr(0), Lenv)
        RegQueryValueEx(hKey, "LayerText", 0, lpct, RegValue, Lenv)
        If lpct = REG_SZ Then Txt_LayerText.Text = Trim(RegValue)

        Lenv = 255
        RegValue = New String(Chr(0), Lenv)
        RegQueryValueEx(hKey, "TextClrIndex", 0, lpct, RegValue, Lenv)
        ' Stored indices "1" to "7" are shown as colour names, which OK converts back. Any other
        ' index is shown as its number.
        If lpct = REG_SZ Then
            Txt_TxtClrIndex.Text = Trim(RegValue)
            Select Case Trim(Txt_TxtClrIndex.Text)
                Case "1"
                    Txt_TxtClrIndex.Text = "red"
                Case "2"
                    Txt_TxtClrIndex.Text = "yellow"
                Case "3"
                    Txt_TxtClrIndex.Text = "green"
                Case "4"
                    Txt_TxtClrIndex.Text = "cyan"
                Case "5"
                    Txt_TxtClrIndex.Text = "blue"
                Case "6"
                    Txt_TxtClrIndex.Text = "magenta"
                Case "7"
                    Txt_TxtClrIndex.Text = "white"
                Case Else
            End Select
        End If

        Lenv = 255
        RegValue = New String(Chr(0), Lenv)
        RegQueryValueEx(hKey, "LineClrIndex", 0, lpct, RegValue, Lenv)
        If lpct = REG_SZ Then
            Txt_LineClrIndex.Text = Trim(RegValue)
            Select Case Trim(Txt_LineClrIndex.Text)
                Case "1"
                    Txt_LineClrIndex.Text = "red"
                Case "2"
                    Txt_LineClrIndex.Text = "yellow"
                Case "3"
                    Txt_LineClrIndex.Text = "green"
                Case "4"
                    Txt_LineClrIndex.Text = "cyan"
                Case "5"
                    Txt_LineClrIndex.Text = "blue"
                Case "6"
                    Txt_LineClrIndex.Text = "magenta"
                Case "7"
                    Txt_LineClrIndex.Text = "white"
                Case Else
            End Select
        End If

        Lenv = 255
        RegValue = New String(Chr(0), Lenv)
        RegQueryValueEx(hKey, "TextClrOpt", 0, lpct, RegValue, Lenv)
        ' Non-numeric text is ignored and the choice stays 0.
        If lpct = REG_SZ And IsNumeric(Trim(RegValue)) Then TextColorOpt = CShort(Trim(RegValue))

        Lenv = 255
        RegValue = New String(Chr(0), Lenv)
        RegQueryValueEx(hKey, "LineClrOpt", 0, lpct, RegValue, Lenv)
        If lpct = REG_SZ And IsNumeric(Trim(RegValue)) Then LineColorOpt = CShort(Trim(RegValue))

        Lenv = 255
        RegValue = New String(Chr(0), Lenv)
        RegQueryValueEx(hKey, "Decimal", 0, lpct, RegValue, Lenv)
        If lpct = REG_SZ And IsNumeric(Trim(RegValue)) Then Txt_Decimal.Text = Trim(RegValue)

        Lenv = 255
        RegValue = New String(Chr(0), Lenv)
        RegQueryValueEx(hKey, "HasCellBorders", 0, lpct, RegValue, Lenv)
        ' The stored text is "0", "1" or "2", as written by OK, and it maps straight onto
        ' CheckState.
        If lpct = REG_SZ And IsNumeric(Trim(RegValue)) Then Chk_CellBorders.CheckState = CShort(Trim(RegValue))

        Lenv = 255
        RegValue = New String(Chr(0), Lenv)
        RegQueryValueEx(hKey, "HasCellText", 0, lpct, RegValue, Lenv)
        If lpct = REG_SZ And IsNumeric(Trim(RegValue)) Then Chk_CellText.CheckState = CShort(Trim(RegValue))

        Lenv = 255
        RegValue = New String(Chr(0), Lenv)
        RegQueryValueEx(hKey, "ConvertScale", 0, lpct, RegValue, Lenv)
        If lpct = REG_SZ Then Txt_Scale.Text = RegValue

        RegCloseKey(hKey)

    End If
    ' Checking a button raises its CheckedChanged handler, which sets up the index box. A stored
    ' value outside 0 to 2 checks no button in the group.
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
' A read error shows a message and hides the form. Values loaded before the error stay in the
' controls.
MError:
    MsgBox("Reading setting fails.", MsgBoxStyle.Critical, "AutoXlsTable")
    If lResult = ERROR_SUCCESS Then RegCloseKey(hKey)
    Me.Hide()
End Sub

''' <summary>
''' CheckedChanged fires for both the button being checked and the one being cleared, so only the
''' newly checked button acts. eventSender is late-bound, which Option Strict Off allows.
''' </summary>
Private Sub Opt_LineClrByAcad_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Opt_LineClrByAcad.CheckedChanged
    If eventSender.Checked Then
        Txt_LineClrIndex.Enabled = True
        ' The By Excel and By Layer handlers use the button face colour to make the box look
        ' disabled.
        Txt_LineClrIndex.BackColor = System.Drawing.SystemColors.Window
        Cmd_LineClr.Enabled = True
        LineColorOpt = 2
    End If
End Sub

''' <summary>
''' This disables both the line index box and its picker button, so OK skips validating the line
''' index.
''' </summary>
Private Sub Opt_LineClrByExcel_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Opt_LineClrByExcel.CheckedChanged
    If eventSender.Checked Then
        Txt_LineClrIndex.Enabled = False
        Txt_LineClrIndex.BackColor = System.Drawing.SystemColors.Control
        Cmd_LineClr.Enabled = False
        LineColorOpt = 1
    End If
End Sub

Private Sub Opt_LineClrByLayer_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Opt_LineClrByLayer.CheckedChanged
    If eventSender.Checked Then
        Txt_LineClrIndex.Enabled = False
        Txt_LineClrIndex.BackColor = System.Drawing.SystemColors.Control
        Cmd_LineClr.Enabled = False
        LineColorOpt = 0
    End If
End Sub

''' <summary>
''' This is the text colour counterpart of the By Acad line handler: it enables the box and picker
''' and makes OK validate the text index.
''' </summary>
Private Sub Opt_TxtClrByAcad_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Opt_TxtClrByAcad.CheckedChanged
    If eventSender.Checked Then
        Txt_TxtClrIndex.Enabled = True
        Txt_TxtClrIndex.BackColor = System.Drawing.SystemColors.Window
        Cmd_TxtClr.Enabled = True
        TextColorOpt = 2
    End If
End Sub

Private Sub Opt_TxtClrByExcel_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Opt_TxtClrByExcel.CheckedChanged
    If eventSender.Checked Then
        Txt_TxtClrIndex.Enabled = False
        Txt_TxtClrIndex.BackColor = System.Drawing.SystemColors.Control
        Cmd_TxtClr.Enabled = False
        TextColorOpt = 1
    End If
End Sub

Private Sub Opt_TxtClrByLayer_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Opt_TxtClrByLayer.CheckedChanged
    If eventSender.Checked Then
        Txt_TxtClrIndex.Enabled = False
        Txt_TxtClrIndex.BackColor = System.Drawing.SystemColors.Control
        Cmd_TxtClr.Enabled = False
        TextColorOpt = 0
    End If
End Sub

''' <summary>
''' Selects the whole text on focus so that typing replaces it. The MError label is also reached on
''' the normal path, so the handler simply ends there.
''' </summary>
Private Sub Txt_Decimal_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Txt_Decimal.Enter
    On Error GoTo MError
    Txt_Decimal.SelectionStart = 0
    Txt_Decimal.SelectionLength = Len(Txt_Decimal.Text)
MError:
End Sub

''' <summary>
''' The By Layer label shows the layer name, or "Current" when the name is blank. It also updates
''' when Load or OK assigns the box.
''' </summary>
Private Sub Txt_LayerLine_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Txt_LayerLine.TextChanged
    If Trim(Txt_LayerLine.Text) = "" Then
        Opt_LineClrByLayer.Text = "By Layer(Current)"
    Else
        Opt_LineClrByLayer.Text = "By Layer(" & Trim(Txt_LayerLine.Text) & ")"
    End If
End Sub

Private Sub Txt_LayerLine_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Txt_LayerLine.Enter
    On Error GoTo MError
    Txt_LayerLine.SelectionStart = 0
    Txt_LayerLine.SelectionLength = Len(Txt_LayerLine.Text)
MError:
End Sub

''' <summary>
''' This does the same for the text group's By Layer label.
''' </summary>
Private Sub Txt_LayerText_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Txt_LayerText.TextChanged
    If Trim(Txt_LayerText.Text) = "" Then
        Opt_TxtClrByLayer.Text = "By Layer(Current)"
    Else
        Opt_TxtClrByLayer.Text = "By Layer(" & Trim(Txt_LayerText.Text) & ")"
    End If
End Sub

Private Sub Txt_LayerText_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Txt_LayerText.Enter
    On Error GoTo MError
    Txt_LayerText.SelectionStart = 0
    Txt_LayerText.SelectionLength = Len(Txt_LayerText.Text)
MError:
End Sub

''' <summary>
''' Text is selected only while the box is enabled, which means only when the line group choice is
''' By Acad.
''' </summary>
Private Sub Txt_LineClrIndex_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Txt_LineClrIndex.Enter
    On Error GoTo MError
    If Txt_LineClrIndex.Enabled = True Then
        Txt_LineClrIndex.SelectionStart = 0
        Txt_LineClrIndex.SelectionLength = Len(Txt_LineClrIndex.Text)
    End If
MError:
End Sub

Private Sub Txt_Scale_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Txt_Scale.Enter
    On Error GoTo MError
    Txt_Scale.SelectionStart = 0
    Txt_Scale.SelectionLength = Len(Txt_Scale.Text)
MError:
End Sub

''' <summary>
''' This is the text colour equivalent: it selects the text only while By Acad is chosen for text.
''' </summary>
Private Sub Txt_TxtClrIndex_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Txt_TxtClrIndex.Enter
    On Error GoTo MError
    If Txt_TxtClrIndex.Enabled = True Then
        Txt_TxtClrIndex.SelectionStart = 0
        Txt_TxtClrIndex.SelectionLength = Len(Txt_TxtClrIndex.Text)
    End If
MError:
End Sub

End Class
