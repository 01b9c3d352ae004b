Imports Extensibility
Imports Microsoft.Office.Core

Public Class LoadTests
    ''' <summary>
    ''' The expected captions, in order; the toolbar and the worksheet menu popup are both compared
    ''' with this same sequence, so renaming or reordering a command breaks both checks.
    ''' </summary>
    Private Shared ReadOnly Commands As String() = {"Insert Function", "Finish", "Finish Selection", "Delete Function", "Setup", "Width and Height", "Font"}

    Private Shared Function Captions(ByVal controls As CommandBarControls) As IEnumerable(Of String)
        Return controls.Cast(Of CommandBarControl)().Select(Function(c) c.Caption)
    End Function

    <Fact>
    Public Sub OnConnectionReadsTheCadInfoFileIntoTheListsAndDeletesIt()
        Connect()
        OnUi(Sub()
                 ' Each list is compared from index 1 on, so whatever sits at index 0 is never
                 ' checked; only the entries after it are matched against the connection's data.
                 Assert.Equal({"DOOR", "WINDOW"}, BlkTagArray.Skip(1).Select(Function(b) b.BlockName))
                 Assert.Equal({"TYPE", "WIDTH"}, BlkTagArray(1).TagArray.Skip(1))
                 Assert.Equal({"LWPOLYLINE", "CIRCLE"}, AreaEntsArray.Skip(1))
                 Assert.Equal({"LWPOLYLINE", "CIRCLE", "LINE"}, LengthEntsArray.Skip(1))
                 Assert.Equal({"*All*", "0", "A-DOOR", "A-GLAZ", "A-WALL"}, LayerArray.Skip(1))
                 ' The info file in the temp folder must be gone once connection has read it.
                 Assert.False(IO.File.Exists(IO.Path.Combine(IO.Path.GetTempPath(), INFOFILE)))
             End Sub)
    End Sub

    <Fact>
    Public Sub OnConnectionAddsTheBarsAndReadsTheKeyAndFlagsFromTheCadSide()
        ' The name and value pairs given to Connect turn cell text and charts off, so both flags
        ' read False below, while the border flag, which is not given, stays True.
        Connect("HasCellText", "0", "HasChart", "0")
        OnUi(Sub()
                 Assert.Equal(Commands, Captions(Excel.CommandBars("AutoXlsTable").Controls))
                 Dim menu As CommandBarPopup = Excel.CommandBars("Worksheet Menu Bar").Controls("AutoXlsTable")
                 Assert.Equal(Commands, Captions(menu.Controls))
                 Assert.Equal(SettingsKey, InstallRegPathSetupKey)
                 Assert.False(bHasText)
                 Assert.False(bHasChart)
                 Assert.True(bHasBorder)
             End Sub)
    End Sub

    <Fact>
    Public Sub OnDisconnectionRemovesTheBarsAndTellsTheCadSideNotFinished()
        Connect()
        OnUi(Sub()
                 AddIn.OnDisconnection(ext_DisconnectMode.ext_dm_HostShutdown, Nothing)
                 Assert.Null(Excel.CommandBars("AutoXlsTable"))
                 Assert.Equal(0, Excel.CommandBars("Worksheet Menu Bar").Controls.Count)
                 ' No Finish was run before shutdown, so the last line the CAD window received
                 ' must be the not-finished notice.
                 Assert.Equal("not finished", Cad.Lines.Items(Cad.Lines.Items.Count - 1))
             End Sub)
    End Sub

    <Fact>
    Public Sub TheCommandsAreDisabledWithTheLastWorkbookAndEnabledByANewOne()
        Connect()
        OnUi(Sub()
                 ' Distinct folds the Enabled state of every toolbar and menu control into one
                 ' set, so {False} or {True} means they all agree.
                 Dim enabled = Function() Excel.CommandBars("AutoXlsTable").Controls.Cast(Of CommandBarControl)().Concat(XlsTableMenu.Controls.Cast(Of CommandBarControl)()).Select(Function(c) c.Enabled).Distinct()
                 Excel.ActiveWorkbook.Close()
                 Assert.Equal({False}, enabled())
                 Excel.Workbooks.Add()
                 Assert.Equal({True}, enabled())
             End Sub)
    End Sub
End Class
