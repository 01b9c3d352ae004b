' Handles Excel application events to turn the menu and toolbar on or off and to refresh cells
' from functions kept in their comments. Opening a workbook enables them and then runs the
' sheet-activation refresh on its active sheet. Every handler skips errors with On Error Resume
' Next.
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop


<ProgId("BrariRel.CXlsApp")> Public Class CXlsApp

    Public WithEvents XlsApp As Excel.Application

    Private Sub XlsApp_NewWorkbook(ByVal Wb As Excel.Workbook) Handles XlsApp.NewWorkbook
        On Error Resume Next
        Call EnableMenuAndToolBar(True)
    End Sub

    Private Sub XlsApp_SheetActivate(ByVal Sh As Object) Handles XlsApp.SheetActivate
        On Error Resume Next

        Dim CurCell As Excel.Range
        Dim Str_Function As String
        Dim B_HasFunction As Boolean


        For Each CurCell In XlsApp.ActiveSheet.UsedRange
            ' Reset for each cell: a cell with no comment, or a query, raises an error that is
            ' skipped, so this keeps the previous cell's function and result from being reused.
            Str_Function = ""
            B_HasFunction = False
            Str_Function = CurCell.Comment.Text
            If IsRightFunction(Str_Function) = True Then
                m_Frm_Msg.Txt_Function.Text = Str_Function

                ' The function text goes through the form's Txt_Function box, and Txt_Result is
                ' read only when QueryResult returns True.
                B_HasFunction = QueryResult(WM_QUERYVALUE, -1)
                If B_HasFunction = True Then
                    ' Non-numeric results are ignored, so the cell keeps its current value.
                    If IsNumeric(m_Frm_Msg.Txt_Result.Text) Then
                        CurCell.Value = m_Frm_Msg.Txt_Result.Text
                    End If
                End If

            End If
        Next

        CurCell = Nothing
    End Sub

    Private Sub XlsApp_WorkbookDeactivate(ByVal Wb As Excel.Workbook) Handles XlsApp.WorkbookDeactivate
        On Error Resume Next

        ' Disables only when at most one workbook is counted, so switching among several open
        ' workbooks leaves it enabled.
        If XlsApp.Workbooks.Count <= 1 Then Call EnableMenuAndToolBar(False)
    End Sub

    Private Sub XlsApp_WorkbookOpen(ByVal Wb As Excel.Workbook) Handles XlsApp.WorkbookOpen
        On Error Resume Next
        Call EnableMenuAndToolBar(True)

        ' Reuses the activation handler to fill the opened workbook's cells at once.
        Call XlsApp_SheetActivate(XlsApp.ActiveSheet)
    End Sub

End Class
