' The host example: does Excel's part for the add-in, with the CAD stand-in beside it.
'   Example.exe [workbook file] [drawing file]
' The CAD program starts first and writes its info file; then the Excel stand-in creates the add-in
' by its ProgId as Excel does, connects it, opens the workbook (or a new one), shows its window and
' disconnects the add-in when the window closes.
Imports System.IO
Imports Extensibility

Module Program
    Sub Main(ByVal args() As String)
        Dim here As String = AppDomain.CurrentDomain.BaseDirectory
        Dim cad As New CadWindow(If(args.Length > 1, args(1), Path.Combine(here, "Sample.drawing.txt")))
        cad.Show()
        Dim excel As New Microsoft.Office.Interop.Excel.Application()
        Dim addIn As IDTExtensibility2 = CreateObject("BrariRel.Connect")
        addIn.OnConnection(excel, ext_ConnectMode.ext_cm_Startup, addIn, Nothing)
        If args.Length > 0 Then excel.Workbooks.Open(args(0)) Else excel.Workbooks.Add()
        Application.Run(New ExcelWindow(excel))
        addIn.OnDisconnection(ext_DisconnectMode.ext_dm_HostShutdown, Nothing)
    End Sub
End Module
