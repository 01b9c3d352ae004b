' Lets the user set the row height and column width of the current Excel selection, entered either
' as Excel values or as CAD values, and remembers the chosen option in the registry under
' HKEY_CURRENT_USER. Load reads the saved choice and checks the matching option, and the option
' handlers enable only that pair of boxes. Heights are mirrored between the two height boxes as
' their text changes, while widths are converted between the two width boxes when a width box
' loses focus. OK always applies the Excel boxes, which these conversions keep current, to
' oXL.XlsApp.Selection and then saves the choice; Cancel and the close box only hide the form.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility

Friend Class Frm_WidthAndHeight
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Hides without applying or saving anything; nothing reaches Excel before OK, so there is
	''' nothing to undo.
	''' </summary>
	Private Sub Cmd_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Cmd_Cancel.Click
		On Error Resume Next
		Me.Hide()
	End Sub
	
	''' <summary>
	''' Checks the Excel boxes, applies them to the selection, and only then stores the chosen
	''' option; an invalid size stops before Excel or the registry is touched.
	''' </summary>
	Private Sub Cmd_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Cmd_Ok.Click
        On Error Resume Next
        Dim key, SizeType As String
        Dim retval, hKey As Integer
        Dim lpdwDisposition As Integer
        Dim sa As SECURITY_ATTRIBUTES

        ' Only the Excel boxes are checked, even in CAD mode, since they are what gets applied.
        ' Val reads a leading number, so blank or non-numeric text gives 0 and is rejected; a CAD
        ' width of 3 converts to -0.13 and also fails here.
        If Val(Txt_ExcelHeight.Text) <= 0.0# Then
            MsgBox("The height is too small.", MsgBoxStyle.Information, "AutoXlsTable")
            Exit Sub
        End If
        If Val(Txt_ExcelWidth.Text) <= 0.0# Then
            MsgBox("The width is too small.", MsgBoxStyle.Information, "AutoXlsTable")
            Exit Sub
        End If

        ' 0 stands for the Excel option and 1 for the CAD option; Load reads it back the same way.
        If Opt_Excel.Checked Then
            SizeType = "0"
        Else
            SizeType = "1"
        End If
        ' Under On Error Resume Next the column width is still attempted if the row height fails;
        ' the check below catches an error from either.
        oXL.XlsApp.Selection.RowHeight = Val(Txt_ExcelHeight.Text)
        oXL.XlsApp.Selection.ColumnWidth = Val(Txt_ExcelWidth.Text)
        ' A size that Excel refuses, or no selection, keeps the dialog open and saves nothing.
        If Err.Number <> 0 Then
            MsgBox(Err.Description, MsgBoxStyle.Critical, "AutoXlsTable")
            Exit Sub
        End If

        retval = 1
        key = InstallRegPathSetupKey


        ' Creates the key, or opens it if it exists, asking only for permission to set values. If
        ' this fails the choice is simply not saved and the dialog still closes.
        retval = RegCreateKeyEx(HKEY_CURRENT_USER, key, 0, "", 0, KEY_SET_VALUE, sa, hKey, lpdwDisposition)

        If retval = ERROR_SUCCESS Then
            ' Stored as a string value named SizeType; the result of the write is not checked.
            retval = RegSetValueEx(hKey, "SizeType", 0, REG_SZ, SizeType, LenB(SizeType))
            retval = RegCloseKey(hKey)
        End If
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Restores the last saved option each time the form loads; a missing key or value leaves the
    ''' options as designed, and any error jumps to the handler and ends quietly.
    ''' </summary>
    Private Sub Frm_WidthAndHeight_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        On Error GoTo ErrorHandle

        Dim retval, hKey As Integer
        Dim key As String
        Dim lDataBufferSize As Integer
        Dim strBuffer, SizeType As String

        retval = 1
        key = InstallRegPathSetupKey
        retval = RegOpenKeyEx(HKEY_CURRENT_USER, key, 0, KEY_QUERY_VALUE, hKey)
        If retval = ERROR_SUCCESS Then
            ' The 255 NUL characters give the call room to write into; on return lDataBufferSize
            ' holds the length that was read.
            lDataBufferSize = 255
            strBuffer = New String(Chr(0), lDataBufferSize)
            retval = RegQueryValueEx(hKey, "SizeType", 0, REG_SZ, strBuffer, lDataBufferSize)

            ' A value equal to 0 (text compare) selects the Excel option; any other nonempty value
            ' selects CAD. Setting Checked raises that option's CheckedChanged, which sets which
            ' boxes are enabled.
            If retval = ERROR_SUCCESS And lDataBufferSize > 0 Then
                SizeType = Strings.Left(strBuffer, lDataBufferSize)
                If StrComp(SizeType, "0", CompareMethod.Text) = 0 Then
                    Opt_Excel.Checked = True
                Else
                    Opt_CAD.Checked = True
                End If
            End If
            retval = RegCloseKey(hKey)
        End If
        Exit Sub
ErrorHandle: ' Error occurs when RegEntry does not Exist or contain number.
    End Sub

    ''' <summary>
    ''' Both option handlers run when the choice changes, one for the option turned off and one for
    ''' the option turned on; only the sender that is now checked acts. The Excel boxes are greyed
    ''' out but still filled by the conversions, so OK can apply them.
    ''' </summary>
    Private Sub Opt_CAD_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Opt_CAD.CheckedChanged
        If eventSender.Checked Then
            On Error GoTo ErrHand
            If Opt_CAD.Checked Then
                Txt_CADWidth.Enabled = True
                Txt_CADHeight.Enabled = True
                Txt_CADWidth.BackColor = System.Drawing.SystemColors.Window
                Txt_CADHeight.BackColor = System.Drawing.SystemColors.Window

                Txt_ExcelWidth.Enabled = False
                Txt_ExcelHeight.Enabled = False
                Txt_ExcelWidth.BackColor = System.Drawing.SystemColors.Control
                Txt_ExcelHeight.BackColor = System.Drawing.SystemColors.Control
            End If
ErrHand:
        End If
    End Sub
	''' <summary>
	''' Mirror of the CAD handler: enables the Excel boxes and greys out the CAD ones.
	''' </summary>
	Private Sub Opt_Excel_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Opt_Excel.CheckedChanged
        If eventSender.Checked Then
            On Error GoTo ErrHand
            If Opt_Excel.Checked Then
                Txt_ExcelWidth.Enabled = True
                Txt_ExcelHeight.Enabled = True
                Txt_ExcelWidth.BackColor = System.Drawing.SystemColors.Window
                Txt_ExcelHeight.BackColor = System.Drawing.SystemColors.Window

                Txt_CADWidth.Enabled = False
                Txt_CADHeight.Enabled = False
                Txt_CADWidth.BackColor = System.Drawing.SystemColors.Control
                Txt_CADHeight.BackColor = System.Drawing.SystemColors.Control
            End If
ErrHand:
        End If
    End Sub
	
	Private Sub Txt_CADHeight_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Txt_CADHeight.TextChanged
        On Error GoTo ErrHand
        ' Heights are the same number in both units. Each TextChanged handler rewrites the other
        ' box only when its number differs, so the box being typed in keeps "2." or "" as typed.
        If Val(Txt_ExcelHeight.Text) <> Val(Txt_CADHeight.Text) Then Txt_ExcelHeight.Text = CStr(Val(Txt_CADHeight.Text))
ErrHand:
    End Sub
    ''' <summary>
    ''' Selecting all text on entry lets a typed value replace the old one; the other Enter handlers
    ''' do the same for their boxes.
    ''' </summary>
    Private Sub Txt_CADHeight_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Txt_CADHeight.Enter
        On Error GoTo ErrHand
        Txt_CADHeight.SelectionStart = 0
        Txt_CADHeight.SelectionLength = Len(Txt_CADHeight.Text)
ErrHand:
    End Sub

    Private Sub Txt_CADWidth_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Txt_CADWidth.Enter
        On Error GoTo ErrHand
        Txt_CADWidth.SelectionStart = 0
		Txt_CADWidth.SelectionLength = Len(Txt_CADWidth.Text)
ErrHand:
	End Sub

    ''' <summary>
    ''' Setting the Excel box's Text does not raise its Leave event, so the two width handlers never
    ''' call each other.
    ''' </summary>
    Private Sub Txt_CADWidth_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Txt_CADWidth.Leave
        On Error GoTo ErrHand
        Dim acolwidth As Integer, wholenumber As Integer, excelWidth As Double
        Dim cadWidth As Double
        cadWidth = Val(Txt_CADWidth.Text)

        ' Divides by 0.75 and drops 5; each pair of remaining units adds 0.25 and an odd leftover
        ' adds 0.12. For 30: 30 / 0.75 = 40, 40 - 5 = 35, Int(17.5) = 17, 17 * 0.25 = 4.25, and 35
        ' is odd, giving 4.37.
        acolwidth = Int(cadWidth / 0.75)
        acolwidth = acolwidth - 5

        wholenumber = Int(acolwidth / 2)
        excelWidth = wholenumber * 0.25
        If (acolwidth Mod 2) <> 0 Then
            excelWidth = excelWidth + 0.12
        End If

        Txt_ExcelWidth.Text = CStr(excelWidth)
ErrHand:
    End Sub

    ''' <summary>
    ''' Same guarded mirror as the CAD height handler, in the opposite direction, so neither handler
    ''' rewrites the box being typed in.
    ''' </summary>
    Private Sub Txt_ExcelHeight_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Txt_ExcelHeight.TextChanged
        On Error Resume Next
        If Val(Txt_CADHeight.Text) <> Val(Txt_ExcelHeight.Text) Then Txt_CADHeight.Text = CStr(Val(Txt_ExcelHeight.Text))
    End Sub
    Private Sub Txt_ExcelHeight_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Txt_ExcelHeight.Enter
        On Error GoTo ErrHand
        Txt_ExcelHeight.SelectionStart = 0
        Txt_ExcelHeight.SelectionLength = Len(Txt_ExcelHeight.Text)
ErrHand:
    End Sub
    Private Sub Txt_ExcelWidth_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Txt_ExcelWidth.Enter
        On Error GoTo ErrHand
        Txt_ExcelWidth.SelectionStart = 0
        Txt_ExcelWidth.SelectionLength = Len(Txt_ExcelWidth.Text)
ErrHand:
    End Sub

    ''' <summary>
    ''' Reverse of the CAD width conversion, run when the Excel width box loses focus.
    ''' </summary>
    Private Sub Txt_ExcelWidth_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Txt_ExcelWidth.Leave
        On Error GoTo ErrHand
        Dim acolwidth As Integer
        Dim Excelwidth As Double
        Excelwidth = Val(Txt_ExcelWidth.Text)

        Excelwidth = Excelwidth * 100

        ' Each whole 0.25 counts as 2 units; a remainder adds 6 and an exact multiple adds 5, and
        ' the units times 0.75 give the CAD width. For 4.25: 425 / 25 = 17, 34 units, no remainder
        ' so 39, and 39 * 0.75 = 29.25, which converts back to 4.25.
        acolwidth = Int(Excelwidth / 25) * 2

        If (Excelwidth Mod 25) <> 0 Then
            acolwidth = acolwidth + 6
        Else
            acolwidth = acolwidth + 5
        End If

        Txt_CADWidth.Text = CStr(acolwidth * 0.75)
ErrHand:
    End Sub
    
    Private Sub Frm_WidthAndHeight_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' A close by the user is cancelled and the form is only hidden, so the same instance and its
        ' entries are kept for the next time it is shown. An exit or shutdown closes it.
        If e.CloseReason <> CloseReason.UserClosing Then Exit Sub
        e.Cancel = True
        Me.Hide()
    End Sub


End Class
