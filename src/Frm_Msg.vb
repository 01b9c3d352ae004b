' Acts as a message endpoint for a window titled Xls2CADMsgDlg: on load and on button click it
' finds that window and sends it custom messages carrying the handles of its own text boxes. Text
' arriving in Txt_Msg starts a data transfer, text arriving in Txt_List is moved into List_Result,
' and closing the form quits the Excel application held by oXL.
Option Strict Off
Option Explicit On

Friend Class Frm_Msg
	Inherits System.Windows.Forms.Form

	Private Sub Cmd_SendMsg_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Cmd_SendMsg.Click
		Dim P_Handle As Integer
		
		On Error GoTo Errors_Occur

		' FindWindow yields 0 when no window has this title, so nothing is sent.
		P_Handle = FindWindow(vbNullString, Xls2CADMsgDlg)

        If P_Handle <> 0 Then

            Txt_Function.Text = "Hello,World!"
            ' Txt_Function is filled before sending; its handle goes as wParam, Txt_Result's as
            ' lParam.
            SendMessage(P_Handle, WM_QUERYVALUE, Txt_Function.Handle.ToInt64, Txt_Result.Handle.ToInt64)

        End If

        Exit Sub

Errors_Occur:
		MsgBox("Querying data fails.", MsgBoxStyle.Critical, "AutoXlsTable")
	End Sub

	Private Sub Frm_Msg_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Dim P_Handle As Integer
		
		On Error GoTo Errors_Occur

		P_Handle = FindWindow(vbNullString, Xls2CADMsgDlg)

        If P_Handle <> 0 Then

            SendMessage(P_Handle, WM_STARTUPFINISH, Txt_Msg.Handle.ToInt64, 0)

        End If

        Exit Sub

Errors_Occur:
		MsgBox("Querying data fails.", MsgBoxStyle.Critical, "AutoXlsTable")

    End Sub

    Private Sub Frm_Msg_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed


        On Error Resume Next


        oXL.XlsApp.Quit()

    End Sub

    Private Sub Txt_Msg_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Txt_Msg.TextChanged

        On Error Resume Next

        ' Exact trimmed TRANSMESSAGE passes False; text merely containing it, case-insensitively,
        ' passes True. Clearing lets identical command text fire again.
        If Trim(Txt_Msg.Text) = TRANSMESSAGE Then

            SetDateAndNumHAlign(False)

            TransAllDataToAcad(False)

            Txt_Msg.Text = ""


        ElseIf InStr(1, Trim(Txt_Msg.Text), TRANSMESSAGE, CompareMethod.Text) > 0 Then

            SetDateAndNumHAlign(True)

            TransAllDataToAcad(True)

            Txt_Msg.Text = ""
        End If

    End Sub
    Private Sub Txt_List_TextChanged(sender As Object, e As EventArgs) Handles Txt_List.TextChanged

        On Error Resume Next

        ' Clearing re-fires this handler with empty text, which adds nothing.
        If Txt_List.Text = "" Then Exit Sub

        List_Result.Items.Add(Txt_List.Text)

        Txt_List.Text = ""


    End Sub
End Class
