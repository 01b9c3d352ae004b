Option Strict Off
Option Explicit On

Imports Microsoft.Office.Core

Partial Public Class Connect
	'*******************************************************************************
	' Adds a button with this caption to the controls and returns it.
	Private Function AddCommand(ByVal Controls As CommandBarControls, ByVal Caption As String) As CommandBarButton
		AddCommand = Controls.Add(MsoControlType.msoControlButton, , , , True)
		AddCommand.Caption = Caption
	End Function
	'*******************************************************************************
	' The "AutoXlsTable" toolbar: one button per command, each joined to its Click handler.
	Private Sub AddToolBar(ByVal addInInst As Object)
		XlsTableCommandBar = colCBars.Add("AutoXlsTable", MsoBarPosition.msoBarTop, False, True)
		FuncButton = AddCommand(XlsTableCommandBar.Controls, "Insert Function")
		AddHandler FuncButton.Click, AddressOf FuncButton_Click
		FinishButton = AddCommand(XlsTableCommandBar.Controls, "Finish")
		AddHandler FinishButton.Click, AddressOf FinishButton_Click
		SelFinishButton = AddCommand(XlsTableCommandBar.Controls, "Finish Selection")
		AddHandler SelFinishButton.Click, AddressOf SelFinishButton_Click
		DeleteFuncButton = AddCommand(XlsTableCommandBar.Controls, "Delete Function")
		AddHandler DeleteFuncButton.Click, AddressOf DeleteFuncButton_Click
		SetupButton = AddCommand(XlsTableCommandBar.Controls, "Setup")
		AddHandler SetupButton.Click, AddressOf SetupButton_Click
		ToolsButton = AddCommand(XlsTableCommandBar.Controls, "Width and Height")
		AddHandler ToolsButton.Click, AddressOf ToolsButton_Click
		FontButton = AddCommand(XlsTableCommandBar.Controls, "Font")
		AddHandler FontButton.Click, AddressOf FontButton_Click
		XlsTableCommandBar.Visible = True
	End Sub
	'*******************************************************************************
	' The "AutoXlsTable" popup on the worksheet menu bar with the same commands.
	Private Sub AddMenu(ByVal addInInst As Object)
		XlsTableMenu = colCBars("Worksheet Menu Bar").Controls.Add(MsoControlType.msoControlPopup, , , , True)
		XlsTableMenu.Caption = "AutoXlsTable"
		FuncMenuItem = AddCommand(XlsTableMenu.Controls, "Insert Function")
		AddHandler FuncMenuItem.Click, AddressOf FuncMenuItem_Click
		FinishMenuItem = AddCommand(XlsTableMenu.Controls, "Finish")
		AddHandler FinishMenuItem.Click, AddressOf FinishMenuItem_Click
		SelFinishMenuItem = AddCommand(XlsTableMenu.Controls, "Finish Selection")
		AddHandler SelFinishMenuItem.Click, AddressOf SelFinishMenuItem_Click
		DeleteFuncMenuItem = AddCommand(XlsTableMenu.Controls, "Delete Function")
		AddHandler DeleteFuncMenuItem.Click, AddressOf DeleteFuncMenuItem_Click
		SetupMenuItem = AddCommand(XlsTableMenu.Controls, "Setup")
		AddHandler SetupMenuItem.Click, AddressOf SetupMenuItem_Click
		ToolsMenuItem = AddCommand(XlsTableMenu.Controls, "Width and Height")
		AddHandler ToolsMenuItem.Click, AddressOf ToolsMenuItem_Click
		FontMenuItem = AddCommand(XlsTableMenu.Controls, "Font")
		AddHandler FontMenuItem.Click, AddressOf FontMenuItem_Click
	End Sub
End Class
