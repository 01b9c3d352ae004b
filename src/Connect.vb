' Excel add-in that, on connection, stores the Excel application in oXL.XlsApp, builds its toolbar
' and menu, sets default option flags, prepares its forms and loads block, tag, layer, area and
' length lists from a temporary info file. Buttons and menu items share work: each button Click
' handler forwards to the matching menu-item handler, which either shows a form, edits the active
' cell or runs a finish. The two finish commands offer to save the workbook, pass the data on
' through TransAllDataToAcad, report FinishAndDraw through QueryResult and set bFinish. On
' disconnection bFinish decides whether FinishNotDraw is reported, then every control, form and
' Excel reference is released.
Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices
Imports Extensibility

'Reference Microsoft Excel 10.0 Object Library
'Reference Microsoft Office 10.0 Object Library

#Region " Read me for Add-in installation and setup information. "
' When run, the Add-in wizard prepared the registry for the Add-in.
' At a later time, if the Add-in becomes unavailable for reasons such as:
'   1) You moved this project to a computer other than which is was originally created on.
'   2) You chose 'Yes' when presented with a message asking if you wish to remove the Add-in.
'   3) Registry corruption.
' you will need to re-register the Add-in by building the XlsTableExcelAddin2000.
#End Region

<GuidAttribute("C30BF04E-09F0-4092-89FB-954BF44D3B30"), ProgIdAttribute("BrariRel.Connect")> _
Partial Public Class Connect
	Implements Extensibility.IDTExtensibility2
	''' <summary>
	''' Command bar collection of the Excel application, taken in OnConnection and set to Nothing in
	''' OnDisconnection.
	''' </summary>
	Private WithEvents colCBars As Microsoft.Office.Core.CommandBars
	''' <summary>
	''' Toolbar buttons; each one's Click handler only forwards to the menu-item handler of the same
	''' command, so both entries behave the same.
	''' </summary>
	Private WithEvents FuncButton As Microsoft.Office.Core.CommandBarButton
	Private WithEvents FinishButton As Microsoft.Office.Core.CommandBarButton
	Private WithEvents SelFinishButton As Microsoft.Office.Core.CommandBarButton
	Private WithEvents DeleteFuncButton As Microsoft.Office.Core.CommandBarButton
	Private WithEvents SetupButton As Microsoft.Office.Core.CommandBarButton
	Private WithEvents ToolsButton As Microsoft.Office.Core.CommandBarButton
	Private WithEvents FontButton As Microsoft.Office.Core.CommandBarButton
	''' <summary>
	''' Menu items that hold the actual command logic for the toolbar buttons above.
	''' </summary>
	Private WithEvents FinishMenuItem As Microsoft.Office.Core.CommandBarButton
	Private WithEvents SelFinishMenuItem As Microsoft.Office.Core.CommandBarButton
	Private WithEvents FuncMenuItem As Microsoft.Office.Core.CommandBarButton
	Private WithEvents DeleteFuncMenuItem As Microsoft.Office.Core.CommandBarButton
	Private WithEvents SetupMenuItem As Microsoft.Office.Core.CommandBarButton
	Private WithEvents ToolsMenuItem As Microsoft.Office.Core.CommandBarButton
	Private WithEvents FontMenuItem As Microsoft.Office.Core.CommandBarButton
	''' <summary>
	''' False from OnConnection until a finish command runs to its end; OnDisconnection reports
	''' FinishNotDraw only while it is still False.
	''' </summary>
	Dim bFinish As Boolean
	Dim applicationObject As Object
	Dim addInInstance As Object
	' define dllUnregisterServer API for Regsvr.exe program call
	Private Declare Function DllUnregisterServer Lib "XlsTable" Alias "DllUnregisterServer" () As Integer
	Private Declare Function CloseHandle Lib "kernel32" Alias "CloseHandle" (ByVal hObject As Integer) As Integer
	Private Declare Function UnmapViewOfFile Lib "kernel32" Alias "UnmapViewOfFile" (ByVal lpBaseAddress As Integer) As Integer
	Private Declare Function SetEvent Lib "kernel32" Alias "SetEvent" (ByVal hEvent As Integer) As Integer
	Private Declare Function WaitForSingleObject Lib "kernel32.dll" (ByVal hHandle As Integer, ByVal dwMilliseconds As Integer) As Integer
    '********************************************************************************
    Public Sub OnBeginShutdown(ByRef custom As System.Array) Implements Extensibility.IDTExtensibility2.OnBeginShutdown
    End Sub
    '********************************************************************************
    Public Sub OnAddInsUpdate(ByRef custom As System.Array) Implements Extensibility.IDTExtensibility2.OnAddInsUpdate
    End Sub
    '********************************************************************************
    Public Sub OnStartupComplete(ByRef custom As System.Array) Implements Extensibility.IDTExtensibility2.OnStartupComplete
    End Sub
	'*******************************************************************************
	Public Sub OnDisconnection(ByVal RemoveMode As Extensibility.ext_DisconnectMode, ByRef custom As System.Array) Implements Extensibility.IDTExtensibility2.OnDisconnection
		' Delete the command bar entry and the menu entry when the add-in is unloaded
		On Error Resume Next
		' If no finish command completed, FinishNotDraw is reported with WM_FINISH on unload. A
		' completed finish reports FinishAndDraw itself and sets bFinish, so this call is skipped.
		If Not bFinish Then
			Call QueryResult(WM_FINISH, FinishNotDraw)
		End If
		'Delete the command bar entry
		With FinishButton
			' Under On Error Resume Next a control that is Nothing or already removed only skips
			' its own Delete, so the remaining controls are still removed.
			.Delete()
		End With
		With SelFinishButton
			.Delete()
		End With
		With FuncButton
			.Delete()
		End With
		With DeleteFuncButton
			.Delete()
		End With
		With SetupButton
			.Delete()
		End With
		With ToolsButton
			.Delete()
		End With
		With FontButton
			.Delete()
		End With
		' The toolbar itself is deleted after the buttons it holds.
		With XlsTableCommandBar
			.Delete()
		End With
		'Delete the menu-bar entry
		With FinishMenuItem
			.Delete()
		End With
		With SelFinishMenuItem
			.Delete()
		End With
		With FuncMenuItem
			.Delete()
		End With
		With DeleteFuncMenuItem
			.Delete()
		End With
		With SetupMenuItem
			.Delete()
		End With
		With FontMenuItem
			.Delete()
		End With
		With ToolsMenuItem
			.Delete()
		End With
		With XlsTableMenu
			.Delete()
		End With
		' Release the Command Bar object
		FinishButton = Nothing
		SelFinishButton = Nothing
		FuncButton = Nothing
		DeleteFuncButton = Nothing
		SetupButton = Nothing
		ToolsButton = Nothing
		FontButton = Nothing
		XlsTableCommandBar = Nothing
		'Release the Menu Bar object
		FinishMenuItem = Nothing
		SelFinishMenuItem = Nothing
		FuncMenuItem = Nothing
		DeleteFuncMenuItem = Nothing
		SetupMenuItem = Nothing
		ToolsMenuItem = Nothing
		FontMenuItem = Nothing
		XlsTableMenu = Nothing
		colCBars = Nothing
		' Forms are closed only after all Office objects have been released; XlsApp is cleared
		' before the oXL holder that carries it.
		m_Frm_Msg.Close()
		m_Frm_Font.Close()
		m_Frm_Setup_All.Close()
		m_Frm_InsertFunc.Close()
		m_Frm_Prog.Close()
		oXL.XlsApp = Nothing
		oXL = Nothing
		' Forces a collection so the Office objects set to Nothing above are released now rather
		' than at some later collection.
		GC.Collect()
	End Sub
	'*******************************************************************************
	Public Sub OnConnection(ByVal application As Object, ByVal connectMode As Extensibility.ext_ConnectMode, ByVal addInInst As Object, ByRef custom As System.Array) Implements Extensibility.IDTExtensibility2.OnConnection
		' A failing step is skipped and the next one runs, so, for example, a failed toolbar build
		' does not stop the menu, options or info file from loading.
		On Error Resume Next
		' Other handlers reach Excel only through oXL.XlsApp, so this must be set before the
		' toolbar and menu exist.
		oXL.XlsApp = CType(application, Microsoft.Office.Interop.Excel.Application)
		colCBars = oXL.XlsApp.CommandBars
		AddToolBar(addInInst)
        AddMenu(addInInst)
		Call SetInstallRegPath()
		' All seven content flags start True, and they are set before InitOptionData runs.
		bHasText = True
		bHasBorder = True
		bHasShading = True
		bHasPattern = True
		bHasAutoShape = True
		bHasPicture = True
		bHasChart = True
		Call m_Frm_Setup_All.InitOptionData()
		' Show followed by Hide creates the message form's window while leaving it hidden.
		m_Frm_Msg.Show()
		m_Frm_Msg.Hide()
		' A new session starts with no finish done, so unloading now would report FinishNotDraw.
		bFinish = False
		Call GetAcadInfo()
	End Sub
	'****************************************************************************
	Private Sub GetAcadInfo()
		On Error GoTo L0
		Dim Filename As String
		Dim FileNum As Integer
		Dim LineStr As String
		Dim bFirst As Boolean
		Dim NewLine As Boolean
		Dim LineKind As Integer
		Dim TmpBlk As BlockTagInfo
		Dim TmpLay As String
		Dim i As Integer, j As Integer, K As Integer
		' Slot 0 of each array stays empty; entries are appended from index 1, and the sorts below
		' start at index 1 too.
		ReDim BlkTagArray(0)
		ReDim LayerArray(1)
		ReDim AreaEntsArray(0)
		ReDim LengthEntsArray(0)
		' "*All*" occupies layer slot 1, so layers read from the file start at index 2.
		LayerArray(1) = "*All*"
		Filename = GetTempPath()
		Filename = Filename & INFOFILE
		FileNum = FreeFile()
		FileOpen(FileNum, Filename, OpenMode.Input)
		bFirst = True
		NewLine = True
		' LineKind -1 means no section flag has been seen yet, so lines before the first flag are
		' ignored.
		LineKind = -1
		Do While Not EOF(FileNum)
			LineStr = LineInput(FileNum)
			' Flag lines are matched after Trim and without regard to case; NewLine False keeps
			' the flag line itself out of the arrays.
			If StrComp(Trim(LineStr), BLOCKFLAG, CompareMethod.Text) = 0 Then
				LineKind = 0
				NewLine = False
			End If
			If StrComp(Trim(LineStr), AREAFLAG, CompareMethod.Text) = 0 Then
				LineKind = 1
				NewLine = False
			End If
			If StrComp(Trim(LineStr), LENGTHFLAG, CompareMethod.Text) = 0 Then
				LineKind = 2
				NewLine = False
			End If
			If StrComp(Trim(LineStr), LAYERFLAG, CompareMethod.Text) = 0 Then
				LineKind = 3
				NewLine = False
			End If
			If NewLine Then
				Select Case LineKind
					' The first non-empty line after the section start or after an empty line is a
					' block name; the following lines are its tags. Example: "DOOR", "WIDTH",
					' "HEIGHT", "", "WINDOW" gives block 1 DOOR with tags 1 WIDTH and 2 HEIGHT,
					' then block 2 WINDOW.
					Case 0        ' Block Tags
						' Only an exactly empty line ends a block; a line of spaces is taken as a
						' name or tag and stored trimmed.
						If LineStr = "" Then
							bFirst = True
						Else
							If bFirst Then
								ReDim Preserve BlkTagArray(UBound(BlkTagArray) + 1)
								BlkTagArray(UBound(BlkTagArray)).BlockName = Trim(LineStr)
								' Tag slot 0 stays empty, as with the outer arrays.
								ReDim BlkTagArray(UBound(BlkTagArray)).TagArray(0)
								bFirst = False
							Else
								ReDim Preserve BlkTagArray(UBound(BlkTagArray)).TagArray(UBound(BlkTagArray(UBound(BlkTagArray)).TagArray) + 1)
								BlkTagArray(UBound(BlkTagArray)).TagArray(UBound(BlkTagArray(UBound(BlkTagArray)).TagArray)) = Trim(LineStr)
							End If
						End If
					Case 1        ' Area Entities
						' Unlike block names and tags, area, length and layer lines are stored
						' untrimmed.
						If LineStr <> "" Then
							ReDim Preserve AreaEntsArray(UBound(AreaEntsArray) + 1)
							AreaEntsArray(UBound(AreaEntsArray)) = LineStr
						End If
					Case 2        ' Length Entities
						If LineStr <> "" Then
							ReDim Preserve LengthEntsArray(UBound(LengthEntsArray) + 1)
							LengthEntsArray(UBound(LengthEntsArray)) = LineStr
						End If
					Case 3        ' Layers
						If LineStr <> "" Then
							ReDim Preserve LayerArray(UBound(LayerArray) + 1)
							LayerArray(UBound(LayerArray)) = LineStr
						End If
				End Select
			End If
			' Resetting here lets the line after a flag be stored under the new LineKind.
			NewLine = True
		Loop
		' Sort the Block tags
		j = UBound(BlkTagArray)
		For i = 1 To j
			For K = 1 To j - i
				If BlkTagArray(K).BlockName > BlkTagArray(K + 1).BlockName Then
					TmpBlk = BlkTagArray(K)
					BlkTagArray(K) = BlkTagArray(K + 1)
					BlkTagArray(K + 1) = TmpBlk
				End If
			Next
		Next
		' Sort the Layers
		j = UBound(LayerArray)
		For i = 1 To j
			For K = 1 To j - i
				If LayerArray(K) > LayerArray(K + 1) Then
					TmpLay = LayerArray(K)
					LayerArray(K) = LayerArray(K + 1)
					LayerArray(K + 1) = TmpLay
				End If
			Next
		Next
		FileClose(FileNum)
' The normal path also falls through to here, so the info file is deleted whether or not it was
' read completely.
L0:
		FileClose(FileNum)
		Kill(Filename)
	End Sub
	'*****************************************************************************
	Public Sub FontButton_Click(ByVal Ctrl As Microsoft.Office.Core.CommandBarButton, ByRef CancelDefault As Boolean)
		On Error Resume Next
		Call FontMenuItem_Click(Ctrl, CancelDefault)
	End Sub
	'*****************************************************************************
	Public Sub FontMenuItem_Click(ByVal Ctrl As Microsoft.Office.Core.CommandBarButton, ByRef CancelDefault As Boolean)
		On Error Resume Next
        Call m_Frm_Font.Show()
	End Sub
	'*****************************************************************************
	Public Sub SelFinishButton_Click(ByVal Ctrl As Microsoft.Office.Core.CommandBarButton, ByRef CancelDefault As Boolean)
		On Error Resume Next
		Call SelFinishMenuItem_Click(Ctrl, CancelDefault)
	End Sub
	'*****************************************************************************
	Public Sub SelFinishMenuItem_Click(ByVal Ctrl As Microsoft.Office.Core.CommandBarButton, ByRef CancelDefault As Boolean)
		On Error Resume Next
        ' Prompts when the workbook is unsaved or its path contains ".tmp" in any case; under
        ' Option Strict Off a nonzero InStr position counts as true in the Or.
        If Not oXL.XlsApp.ActiveWorkbook.Saved Or InStr(1, oXL.XlsApp.ActiveWorkbook.Path, ".tmp", CompareMethod.Text) Then
            ' With the Office Assistant visible the question appears as a balloon, otherwise as a
            ' MsgBox; both set MsgBoxRes to Yes, No or Cancel, and closing the balloon any other
            ' way counts as Cancel.
            If oXL.XlsApp.Assistant.Visible Then
                With oXL.XlsApp.Assistant.NewBalloon
                    .BalloonType = Microsoft.Office.Core.MsoBalloonType.msoBalloonTypeButtons
                    .Icon = Microsoft.Office.Core.MsoIconType.msoIconAlertWarning
                    .Button = Microsoft.Office.Core.MsoButtonSetType.msoButtonSetYesNoCancel
                    .Heading = "Microsoft Excel"
                    .Text = "Do you want to save the changes you made to '" & oXL.XlsApp.ActiveWorkbook.Name & "'? " & vbCrLf & "If you don't save this workbook, the update table function may be incorrect."
                    Select Case .Show
                        Case Microsoft.Office.Core.MsoBalloonButtonType.msoBalloonButtonYes
                            MsgBoxRes = MsgBoxResult.Yes
                        Case Microsoft.Office.Core.MsoBalloonButtonType.msoBalloonButtonNo
                            MsgBoxRes = MsgBoxResult.No
                        Case Else
                            MsgBoxRes = MsgBoxResult.Cancel
                    End Select
                End With
            Else
                MsgBoxRes = MsgBox("Do you want to save the changes you made to '" & oXL.XlsApp.ActiveWorkbook.Name & "'? " & vbCrLf & "If you don't save this workbook, the update table function may be incorrect.", MsgBoxStyle.YesNoCancel, "Microsoft Excel")
            End If
            ' Cancel aborts the finish, No goes on without saving, and Yes saves first.
            If MsgBoxRes = MsgBoxResult.Cancel Then
                Exit Sub
            ElseIf MsgBoxRes = MsgBoxResult.Yes Then
                ' A workbook with no path has never been saved, so the Save As dialog is shown;
                ' cancelling it aborts the finish.
                If oXL.XlsApp.ActiveWorkbook.Path <> "" Then
                    oXL.XlsApp.ActiveWorkbook.Save()
                Else
                    Dim nResult As Boolean
                    nResult = oXL.XlsApp.Dialogs(Microsoft.Office.Interop.Excel.XlBuiltInDialog.xlDialogSaveWorkbook).Show
                    If nResult = False Then
                        Exit Sub
                    End If
                End If
            End If
        End If
		' Alerts are switched off before the data transfer so Excel does not stop it with prompts.
		oXL.XlsApp.DisplayAlerts = False
		Call TransAllDataToAcad(True)
		' Only reached after the save question is settled, so bFinish is set only once a transfer
		' has run.
		Call QueryResult(WM_FINISH, FinishAndDraw)
		bFinish = True
	End Sub
	'*****************************************************************************
	Public Sub ToolsButton_Click(ByVal Ctrl As Microsoft.Office.Core.CommandBarButton, ByRef CancelDefault As Boolean)
		On Error Resume Next
		Call ToolsMenuItem_Click(Ctrl, CancelDefault)
	End Sub
	'*****************************************************************************
	Public Sub ToolsMenuItem_Click(ByVal Ctrl As Microsoft.Office.Core.CommandBarButton, ByRef CancelDefault As Boolean)
		On Error Resume Next
		' Fills the width-and-height form from the selected range; with On Error Resume Next a
		' selection that is not a Range skips the lines that need it.
		With CType(oXL.XlsApp.Selection, Microsoft.Office.Interop.Excel.Range)
            ' The row height is copied unchanged into both the Excel and the CAD height boxes.
            m_Frm_WidthAndHeight.Txt_ExcelHeight.Text = .RowHeight.ToString
            m_Frm_WidthAndHeight.Txt_ExcelWidth.Text = .ColumnWidth.ToString
            m_Frm_WidthAndHeight.Txt_CADHeight.Text = .RowHeight.ToString

            Dim acolwidth As Integer
            Dim Excelwidth As Double
            Excelwidth = .ColumnWidth * 100
            ' Worked example: ColumnWidth 8.43 gives Excelwidth 843 and Int(843 / 25) * 2 = 66. The
            ' remainder 18 is not zero, so 6 is added for 72, and 72 * 0.75 = 54. A width of 10
            ' gives 1000, then 80 + 5 = 85, then 63.75.
            acolwidth = Int(Excelwidth / 25.0) * 2
            If Excelwidth Mod 25 <> 0 Then
                acolwidth = acolwidth + 6
            Else
                acolwidth = acolwidth + 5
            End If
            m_Frm_WidthAndHeight.Txt_CADWidth.Text = acolwidth * 0.75
            Call m_Frm_WidthAndHeight.Show()
        End With
	End Sub
	'*****************************************************************************
	Public Sub FuncButton_Click(ByVal Ctrl As Microsoft.Office.Core.CommandBarButton, ByRef CancelDefault As Boolean)
		On Error Resume Next
		Call FuncMenuItem_Click(Ctrl, CancelDefault)
	End Sub
	'******************************************************************************
	Public Sub FinishButton_Click(ByVal Ctrl As Microsoft.Office.Core.CommandBarButton, ByRef CancelDefault As Boolean)
		On Error Resume Next
		Call FinishMenuItem_Click(Ctrl, CancelDefault)
	End Sub
	'*****************************************************************************
	Public Sub DeleteFuncButton_Click(ByVal Ctrl As Microsoft.Office.Core.CommandBarButton, ByRef CancelDefault As Boolean)
		On Error Resume Next
		Call DeleteFuncMenuItem_Click(Ctrl, CancelDefault)
	End Sub
	'*****************************************************************************
	Public Sub SetupButton_Click(ByVal Ctrl As Microsoft.Office.Core.CommandBarButton, ByRef CancelDefault As Boolean)
		On Error Resume Next
		Call SetupMenuItem_Click(Ctrl, CancelDefault)
	End Sub
	'*****************************************************************************
	Public Sub FuncMenuItem_Click(ByVal Ctrl As Microsoft.Office.Core.CommandBarButton, ByRef CancelDefault As Boolean)
		On Error Resume Next
		Call m_Frm_InsertFunc.Show()
	End Sub
	'******************************************************************************
	Public Sub FinishMenuItem_Click(ByVal Ctrl As Microsoft.Office.Core.CommandBarButton, ByRef CancelDefault As Boolean)
		On Error Resume Next
        If Not oXL.XlsApp.ActiveWorkbook.Saved Or InStr(1, oXL.XlsApp.ActiveWorkbook.Path, ".tmp", CompareMethod.Text) Then
            If oXL.XlsApp.Assistant.Visible Then
                With oXL.XlsApp.Assistant.NewBalloon
                    .BalloonType = Microsoft.Office.Core.MsoBalloonType.msoBalloonTypeButtons
                    .Icon = Microsoft.Office.Core.MsoIconType.msoIconAlertWarning
                    .Button = Microsoft.Office.Core.MsoButtonSetType.msoButtonSetYesNoCancel
                    .Heading = "Microsoft Excel"
                    .Text = "Do you want to save the changes you made to '" & oXL.XlsApp.ActiveWorkbook.Name & "'? " & vbCrLf & "If you don't save this workbook, the update table function may be incorrect."
                    Select Case .Show
                        Case Microsoft.Office.Core.MsoBalloonButtonType.msoBalloonButtonYes
                            MsgBoxRes = MsgBoxResult.Yes
                        Case Microsoft.Office.Core.MsoBalloonButtonType.msoBalloonButtonNo
                            MsgBoxRes = MsgBoxResult.No
                        Case Else
                            MsgBoxRes = MsgBoxResult.Cancel
                    End Select
                End With
            Else
                MsgBoxRes = MsgBox("Do you want to save the changes you made to '" & oXL.XlsApp.ActiveWorkbook.Name & "'? " & vbCrLf & "If you don't save this workbook, the update table function may be incorrect.", MsgBoxStyle.YesNoCancel, "Microsoft Excel")
            End If
            If MsgBoxRes = MsgBoxResult.Cancel Then
                Exit Sub
            ElseIf MsgBoxRes = MsgBoxResult.Yes Then
                If oXL.XlsApp.ActiveWorkbook.Path <> "" Then
                    oXL.XlsApp.ActiveWorkbook.Save()
                Else
                    Dim nResult As Boolean
                    nResult = oXL.XlsApp.Dialogs(Microsoft.Office.Interop.Excel.XlBuiltInDialog.xlDialogSaveWorkbook).Show
                    If nResult = False Then
                        Exit Sub
                    End If
                End If
            End If
        End If
		oXL.XlsApp.DisplayAlerts = False
		' Runs only after the workbook is saved or the user chose not to save.
		Call TransAllDataToAcad(False)
		Call QueryResult(WM_FINISH, FinishAndDraw)
		bFinish = True
	End Sub
	'*****************************************************************************
	Public Sub DeleteFuncMenuItem_Click(ByVal Ctrl As Microsoft.Office.Core.CommandBarButton, ByRef CancelDefault As Boolean)
		On Error Resume Next
		' Under On Error Resume Next a cell with no comment still has its value cleared and its
		' format set back to General.
		With oXL.XlsApp.ActiveCell
			.Comment.Delete()
			.Value = ""
			.NumberFormat = "General"
		End With
	End Sub
	'********************************************************************************
	Public Sub SetupMenuItem_Click(ByVal Ctrl As Microsoft.Office.Core.CommandBarButton, ByRef CancelDefault As Boolean)
		On Error Resume Next
        ' Shows the setup form, whose option data was loaded by InitOptionData in OnConnection.
        Call m_Frm_Setup_All.Show()
	End Sub
End Class
