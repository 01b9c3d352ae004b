' Sets the font size of the current Excel selection and remembers two option choices in the
' registry under the current user. On load it reads FontSizeOpt and FontOpt from the registry,
' checks the matching option buttons and fills the size combo from the selection's font size. The
' option handlers keep both fields in step with the buttons and enable only the chosen size box.
' Leaving either size box recomputes the other through the 0.69 factor. OK applies the combo's
' size to the selection, writes both fields back and hides the form.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Friend Class Frm_Font
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' 0 when Opt_ExcelFontSize is checked, 1 when Opt_AcadFontSize is checked; written to the
    ''' registry as a string on OK.
    ''' </summary>
    Dim FontSizeOpt As Short
    ''' <summary>
    ''' 0 when Opt_AcadFont is checked, 1 when Opt_ExcelFont is checked.
    ''' </summary>
    Dim FontOpt As Short

    Private Sub Cmb_ExcelFontSize_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Cmb_ExcelFontSize.Leave
        On Error GoTo L0
      
        ' Val reads only the leading number, so "10" gives 6.9 and text that is not a number gives
        ' 0.
        Txt_AcadFontSize.Text = Val(Cmb_ExcelFontSize.Text) * 0.69
L0:
    End Sub

    Private Sub Cmd_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Cmd_Cancel.Click
Me.Hide()
    End Sub

	Private Sub Cmd_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Cmd_OK.Click
        On Error GoTo L0

        Dim Rst As Integer
        Dim rhk As Integer
        Dim SecAttr As SECURITY_ATTRIBUTES
        Dim lpData As String = ""

        ' Only sizes 1 through 409 pass; text that Val reads as 0 also fails, and the form then
        ' stays open with nothing applied or saved.
        If Val(Cmb_ExcelFontSize.Text) < 1 Or Val(Cmb_ExcelFontSize.Text) > 409 Then
            MsgBox("The font size is too small.", MsgBoxStyle.Information, "AutoXlsTable")
            Exit Sub
        End If
        With CType(oXL.XlsApp.Selection, Microsoft.Office.Interop.Excel.Range)
            .Font.Size = Val(Cmb_ExcelFontSize.Text)
        End With

        Rst = 1
        ' The key is created if absent; if this fails, nothing is saved but the form still hides.
        Rst = RegCreateKeyEx(HKEY_CURRENT_USER, InstallRegPathSetupKey, 0, vbNullString, 0, KEY_SET_VALUE, SecAttr, rhk, 0)
        If Rst = ERROR_SUCCESS Then
            Dim Buffer As String
            ' SizeType is always written as an empty string of zero length.
            RegSetValueEx(rhk, "SizeType", 0, REG_SZ, lpData, LenB(lpData))
            Buffer = Trim(CStr(FontSizeOpt))
            RegSetValueEx(rhk, "FontSizeOpt", 0, REG_SZ, Buffer, LenB(Buffer))

            Buffer = Trim(CStr(FontOpt))
            RegSetValueEx(rhk, "FontOpt", 0, REG_SZ, Buffer, LenB(Buffer))
            RegCloseKey(rhk)
        End If
L0:
        ' Reached both after success and through the error handler, so a failing Excel or registry
        ' call still closes the form.
        Me.Hide()

    End Sub


    Private Sub Frm_Font_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        On Error GoTo L0
        Dim Rst As Integer
        Dim rhk As Integer
        Dim ValType As Integer
        Dim dwDataLen As Integer
        Rst = 1
        FontSizeOpt = 0
        FontOpt = 1
        ' Defaults set above stay in force when the key or a value is missing.
        Rst = RegOpenKeyEx(HKEY_CURRENT_USER, InstallRegPathSetupKey, 0, KEY_QUERY_VALUE, rhk)
		If Rst = ERROR_SUCCESS Then
            ' The length must be reset before each query because the call overwrites it with the
            ' size actually read.
            dwDataLen = 255
            Dim lpData As String = New String(Chr(0), dwDataLen)
            RegQueryValueEx(rhk, "FontSizeOpt", 0, ValType, lpData, dwDataLen)
            ' Only numeric strings replace the default.
            If ValType = REG_SZ And IsNumeric(Trim(lpData)) Then
                FontSizeOpt = Trim(lpData)
            End If
            dwDataLen = 255
            lpData = New String(Chr(0), dwDataLen)
            RegQueryValueEx(rhk, "FontOpt", 0, ValType, lpData, dwDataLen)
            If ValType = REG_SZ And IsNumeric(Trim(lpData)) Then
                FontOpt = Trim(lpData)
            End If
            RegCloseKey(rhk)
		End If
        ' A stored value other than 0 or 1 leaves both buttons unchecked; checking a button fires
        ' its CheckedChanged handler, which also enables the matching box.
        Select Case FontSizeOpt
            Case 0
                Opt_ExcelFontSize.Checked = True
            Case 1
                Opt_AcadFontSize.Checked = True
        End Select

        Select Case FontOpt
            Case 0
                Opt_AcadFont.Checked = True
            Case 1
                Opt_ExcelFont.Checked = True
        End Select

        With CType(oXL.XlsApp.Selection, Microsoft.Office.Interop.Excel.Range)
            Cmb_ExcelFontSize.Text = CStr(.Font.Size)
        End With
        ' Worked example: a selection size of 11 shows 7.59 here.
        Txt_AcadFontSize.Text = Val(Cmb_ExcelFontSize.Text) * 0.69
        Exit Sub
L0:
    End Sub


    Private Sub Opt_AcadFont_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Opt_AcadFont.CheckedChanged
        ' CheckedChanged fires for the button being cleared as well as the one being set, so only
        ' the newly checked button updates the field.
        If eventSender.Checked Then
            FontOpt = 0
        End If
    End Sub

    Private Sub Opt_AcadFontSize_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Opt_AcadFontSize.CheckedChanged
        If eventSender.Checked Then
            FontSizeOpt = 1
            Cmb_ExcelFontSize.Enabled = False
            Cmb_ExcelFontSize.BackColor = System.Drawing.SystemColors.Control
            Txt_AcadFontSize.Enabled = True
            Txt_AcadFontSize.BackColor = System.Drawing.SystemColors.Window
        End If
    End Sub

    Private Sub Opt_ExcelFont_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Opt_ExcelFont.CheckedChanged
        If eventSender.Checked Then
            FontOpt = 1
        End If
    End Sub

    Private Sub Opt_ExcelFontSize_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Opt_ExcelFontSize.CheckedChanged
        If eventSender.Checked Then
            FontSizeOpt = 0
            Cmb_ExcelFontSize.Enabled = True
            Cmb_ExcelFontSize.BackColor = System.Drawing.SystemColors.Window
            Txt_AcadFontSize.Enabled = False
            Txt_AcadFontSize.BackColor = System.Drawing.SystemColors.Control
        End If
    End Sub

    Private Sub Txt_AcadFontSize_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Txt_AcadFontSize.Leave
        On Error GoTo L0
	
        ' Inverse of the 0.69 factor, rounded to one decimal: 6.9 gives "10.0" and 7 gives "10.1".
        Cmb_ExcelFontSize.Text = VB6.Format(Val(Txt_AcadFontSize.Text) / 0.69, "0.0")
L0:
    End Sub


End Class
