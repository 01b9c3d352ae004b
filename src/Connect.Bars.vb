Option Strict Off
Option Explicit On

Imports Microsoft.Office.Core

Partial Public Class Connect
	'*******************************************************************************
	' Adds a button with this caption to the controls, joined to its Click handler, and returns it.
	Private Function AddCommand(ByVal Controls As CommandBarControls, ByVal Caption As String, ByVal Handler As CommandBarButton.ClickEventHandler) As CommandBarButton
		' Passing True as the last argument to Controls.Add makes the button temporary, so Office
		' removes it when the host closes instead of saving it with the user's command bars. The
		' skipped arguments keep their defaults.
		AddCommand = Controls.Add(MsoControlType.msoControlButton, , , , True)
		AddCommand.Caption = Caption
		' The Click handler is attached to this button object, and each caller keeps the returned
		' button in a field of the class.
		AddHandler AddCommand.Click, Handler
	End Function
	'*******************************************************************************
	' The "AutoXlsTable" toolbar: one button per command.
	Private Sub AddToolBar(ByVal addInInst As Object)
		' The third argument, False, means the bar does not replace the active menu bar. The
		' fourth, True, makes it temporary, like the buttons placed on it.
		XlsTableCommandBar = colCBars.Add("AutoXlsTable", MsoBarPosition.msoBarTop, False, True)
		FuncButton = AddCommand(XlsTableCommandBar.Controls, "Insert Function", AddressOf FuncButton_Click)
		FinishButton = AddCommand(XlsTableCommandBar.Controls, "Finish", AddressOf FinishButton_Click)
		SelFinishButton = AddCommand(XlsTableCommandBar.Controls, "Finish Selection", AddressOf SelFinishButton_Click)
		DeleteFuncButton = AddCommand(XlsTableCommandBar.Controls, "Delete Function", AddressOf DeleteFuncButton_Click)
		SetupButton = AddCommand(XlsTableCommandBar.Controls, "Setup", AddressOf SetupButton_Click)
		ToolsButton = AddCommand(XlsTableCommandBar.Controls, "Width and Height", AddressOf ToolsButton_Click)
		FontButton = AddCommand(XlsTableCommandBar.Controls, "Font", AddressOf FontButton_Click)
		' Office creates new command bars hidden, so the toolbar is shown only after all seven
		' buttons are on it.
		XlsTableCommandBar.Visible = True
	End Sub
	'*******************************************************************************
	' The "AutoXlsTable" popup on the worksheet menu bar with the same commands.
	Private Sub AddMenu(ByVal addInInst As Object)
		' The popup is added as a temporary control, so it goes away with the host session, as the
		' toolbar does.
		XlsTableMenu = colCBars("Worksheet Menu Bar").Controls.Add(MsoControlType.msoControlPopup, , , , True)
		XlsTableMenu.Caption = "AutoXlsTable"
		' The menu items take the same seven captions in the same order as the toolbar, but each
		' one is wired to its own MenuItem_Click handler rather than to the toolbar button's
		' handler.
		FuncMenuItem = AddCommand(XlsTableMenu.Controls, "Insert Function", AddressOf FuncMenuItem_Click)
		FinishMenuItem = AddCommand(XlsTableMenu.Controls, "Finish", AddressOf FinishMenuItem_Click)
		SelFinishMenuItem = AddCommand(XlsTableMenu.Controls, "Finish Selection", AddressOf SelFinishMenuItem_Click)
		DeleteFuncMenuItem = AddCommand(XlsTableMenu.Controls, "Delete Function", AddressOf DeleteFuncMenuItem_Click)
		SetupMenuItem = AddCommand(XlsTableMenu.Controls, "Setup", AddressOf SetupMenuItem_Click)
		ToolsMenuItem = AddCommand(XlsTableMenu.Controls, "Width and Height", AddressOf ToolsMenuItem_Click)
		FontMenuItem = AddCommand(XlsTableMenu.Controls, "Font", AddressOf FontMenuItem_Click)
	End Sub
End Class
