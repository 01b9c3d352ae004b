' Test helpers: one thread runs every form, as Excel's own thread does; message boxes are answered
' by the button a test names; Connect starts the CAD stand-in, the Excel stand-in and the add-in as
' the host example does.
Imports System.Runtime.ExceptionServices
Imports System.Threading
Imports Extensibility
Imports Microsoft.Win32

Friend Module Host
    Public Const SettingsKey As String = "Software\AutoXlsTable\Tests"
    Public Cad As CadWindow
    Public Excel As Microsoft.Office.Interop.Excel.Application
    Public AddIn As Connect
    Private Marshaller As Control

    ''' <summary>Runs the action on the forms' thread and throws what it threw.</summary>
    Public Sub OnUi(ByVal action As Action)
        If Marshaller Is Nothing Then
            Dim ready As New ManualResetEvent(False)
            Dim ui As New Thread(Sub()
                                     Marshaller = New Control()
                                     Marshaller.CreateControl()
                                     ready.Set()
                                     Application.Run()
                                 End Sub)
            ui.IsBackground = True
            ui.SetApartmentState(ApartmentState.STA)
            ui.Start()
            ready.WaitOne()
        End If
        Dim failure As Exception = Nothing
        Marshaller.Invoke(Sub()
                              Try
                                  action()
                              Catch ex As Exception
                                  failure = ex
                              End Try
                          End Sub)
        If failure IsNot Nothing Then ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    ''' <summary>Runs the action on the forms' thread with a timer calling tick meanwhile, as a person
    ''' would act on the dialogs that the action shows; throws what either threw.</summary>
    Private Sub WhileRunning(ByVal tick As Action, ByVal action As Action)
        OnUi(Sub()
                 Dim failure As Exception = Nothing
                 Dim timer As New System.Windows.Forms.Timer With {.Interval = 50}
                 AddHandler timer.Tick, Sub()
                                            Try
                                                tick()
                                            Catch ex As Exception
                                                failure = ex
                                                Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal).ToList().ForEach(Sub(f) f.Hide())
                                            End Try
                                        End Sub
                 timer.Start()
                 Try
                     action()
                 Finally
                     timer.Dispose()
                 End Try
                 If failure IsNot Nothing Then ExceptionDispatchInfo.Capture(failure).Throw()
             End Sub)
    End Sub

    ''' <summary>Runs the action, answering each message box it shows with the button captioned
    ''' answer; returns the texts of those boxes.</summary>
    Public Function Answering(ByVal answer As String, ByVal action As Action) As List(Of String)
        Dim texts As New List(Of String)
        WhileRunning(Sub()
                         For Each box As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList()
                             texts.Add(box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box))
                             box.Controls.OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = answer).PerformClick()
                         Next
                     End Sub, action)
        Return texts
    End Function

    ''' <summary>Runs the action, handing the dialog of type T that it shows to handle a tick after the
    ''' dialog is activated, as a window manager does when it comes up (Xvfb has none).</summary>
    Public Sub InDialog(Of T As Form)(ByVal handle As Action(Of T), ByVal action As Action)
        Dim seen As T = Nothing
        WhileRunning(Sub()
                         Dim dialog As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f.Visible)
                         If dialog IsNot Nothing AndAlso dialog Is seen Then handle(dialog)
                         If dialog IsNot Nothing AndAlso dialog IsNot seen Then Raise(dialog, "Activated")
                         seen = dialog
                     End Sub, action)
    End Sub

    ''' <summary>Raises a control's event as a person's action does, e.g. Click or Leave.</summary>
    Public Sub Raise(ByVal control As Control, ByVal eventName As String)
        control.GetType().GetMethod("On" & eventName, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(control, {EventArgs.Empty})
    End Sub

    ''' <summary>A value stored under the settings key.</summary>
    Public Function Stored(ByVal name As String) As String
        Using key As RegistryKey = Registry.CurrentUser.OpenSubKey(SettingsKey)
            Return key.GetValue(name)
        End Using
    End Function

    ''' <summary>Clicks the add-in's toolbar button with this caption, as a person does in Excel's window.</summary>
    Public Sub Command(ByVal caption As String)
        CType(Excel.CommandBars("AutoXlsTable").Controls(caption), Microsoft.Office.Core.CommandBarButton).Execute()
    End Sub

    ''' <summary>Selects a cell or block of the active sheet by its address.</summary>
    Public Function SelectCells(ByVal address As String) As Microsoft.Office.Interop.Excel.Range
        SelectCells = Excel.ActiveSheet.Range(address)
        SelectCells.Select()
    End Function

    ''' <summary>Starts as the example does, with the settings key holding only the given name and value
    ''' pairs: the CAD stand-in with the sample drawing, the Excel stand-in with a new workbook, and a
    ''' new add-in connected by its ProgId.</summary>
    Public Sub Connect(ParamArray settings() As String)
        OnUi(Sub()
                 Registry.CurrentUser.DeleteSubKeyTree(SettingsKey, False)
                 Using key As RegistryKey = Registry.CurrentUser.CreateSubKey(SettingsKey)
                     For i As Integer = 0 To settings.Length - 1 Step 2
                         key.SetValue(settings(i), settings(i + 1))
                     Next
                 End Using
                 Cad?.Close()
                 Cad = New CadWindow(IO.Path.Combine(IO.Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly().Location), "Sample.drawing.txt"), SettingsKey)
                 Cad.Show()
                 Excel = New Microsoft.Office.Interop.Excel.Application()
                 Excel.Workbooks.Add()
                 ' A host process connects the add-in once; these module objects are made anew here so
                 ' that each test connects as at a first start.
                 oXL = New CXlsApp()
                 m_Frm_Msg = New Frm_Msg()
                 m_Frm_Prog = New Frm_Prog()
                 m_Frm_Setup_All = New Frm_Setup_All()
                 m_Frm_Font = New Frm_Font()
                 m_Frm_WidthAndHeight = New Frm_WidthAndHeight()
                 m_Frm_InsertFunc = New Frm_InsertFunc()
                 AddIn = CreateObject("BrariRel.Connect")
                 AddIn.OnConnection(Excel, ext_ConnectMode.ext_cm_Startup, AddIn, Nothing)
             End Sub)
    End Sub
End Module
