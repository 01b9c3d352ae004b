' Stand-in for the CAD program: a small window captioned as the add-in expects, holding a drawing
' read from a plain text file, one tab-separated line per object:
'   entity<TAB>type<TAB>layer<TAB>area<TAB>length
'   block<TAB>name<TAB>layer<TAB>tag=value<TAB>tag=value...
' At start it writes the info file that the add-in reads; it answers the add-in's window messages
' from the drawing and lists in its window what the add-in sends through the shared memory block.
Imports System.Globalization
Imports System.IO
Imports System.Runtime.InteropServices

Public Class CadWindow
    Inherits Form

    Public Const Caption As String = "{8f16750d-97df-4e1e-b002-1c4fce0bcebe}"
    Private Const TRANSMESSAGE As String = "{40818618-BF95-483b-9919-1B2B5467EA4E}"
    Private ReadOnly SettingsKey As String
    Private ReadOnly Entities As New List(Of String())
    Private ReadOnly Inserts As New List(Of String())
    ''' <summary>What the window lists: transfers received, fonts noted, finishes reported.</summary>
    Public ReadOnly Lines As New ListBox With {.Dock = DockStyle.Fill, .IntegralHeight = False}
    Private MapHandle As Long
    Private MsgBoxHandle As Long
    Public Fonts As String = ""

    Public Sub New(ByVal drawingFile As String, Optional ByVal settingsKey As String = "Software\AutoXlsTable\Setup")
        Me.SettingsKey = settingsKey
        Text = Caption
        StartPosition = FormStartPosition.Manual
        Location = New Point(840, 0)
        ClientSize = New Size(420, 360)
        Dim buttons As New FlowLayoutPanel With {.Dock = DockStyle.Top, .Height = 32}
        Dim sheetButton As New Button With {.Text = "Update sheet", .AutoSize = True}
        Dim selectionButton As New Button With {.Text = "Update selection", .AutoSize = True}
        AddHandler sheetButton.Click, Sub() RequestUpdate(TRANSMESSAGE)
        AddHandler selectionButton.Click, Sub() RequestUpdate("Update " & TRANSMESSAGE & " selection")
        buttons.Controls.AddRange({sheetButton, selectionButton})
        Controls.Add(Lines)
        Controls.Add(buttons)
        For Each line As String In File.ReadAllLines(drawingFile)
            Dim f() As String = line.Split(ControlChars.Tab)
            If f(0) = "entity" Then Entities.Add(f)
            If f(0) = "block" Then Inserts.Add(f)
        Next
        WriteInfoFile()
    End Sub

    ''' <summary>Block names with their tags, the entity types that have an area or a length, and the
    ''' layers, each list after its marker line, as the add-in's GetAcadInfo reads them.</summary>
    Private Sub WriteInfoFile()
        Dim info As New List(Of String) From {"{1C506BA6-F541-4f55-A3F0-574444869B9D}"}
        For Each name As String In Inserts.Select(Function(b) b(1)).Distinct()
            info.Add(name)
            info.AddRange(Inserts.Where(Function(b) b(1) = name).SelectMany(Function(b) b.Skip(3).Select(Function(a) a.Split("="c)(0))).Distinct())
            info.Add("")
        Next
        info.Add("{B74F1CD2-113E-4a64-BE6C-DEE62E7976C7}")
        info.AddRange(Entities.Where(Function(e) Number(e(3)) <> 0).Select(Function(e) e(1)).Distinct())
        info.Add("{C80B803C-72A5-4dde-810E-288A1CF263E5}")
        info.AddRange(Entities.Where(Function(e) Number(e(4)) <> 0).Select(Function(e) e(1)).Distinct())
        info.Add("{A80FB26E-49DB-488d-BD93-01B4E8B0656A}")
        info.AddRange(Entities.Concat(Inserts).Select(Function(e) e(2)).Distinct())
        File.WriteAllLines(Path.Combine(Path.GetTempPath(), "{64A39BD7-3978-4194-AAC8-BFFD6C4FD2B7}.dat"), info)
    End Sub

    Private Shared Function Number(ByVal text As String) As Double
        Return Double.Parse(text, CultureInfo.InvariantCulture)
    End Function

    Private Shared Function TextAt(ByVal handle As IntPtr) As String
        Return Control.FromHandle(handle).Text
    End Function

    Private Shared Sub WriteAt(ByVal handle As IntPtr, ByVal text As String)
        Control.FromHandle(handle).Text = text
    End Sub

    Private Shared Function OnLayer(ByVal layer As String, ByVal wanted As String) As Boolean
        Return wanted = "*All*" OrElse String.Equals(layer, wanted, StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>The value of Area, Length, BlockCount or AttCount over the drawing; Nothing for any
    ''' other text.</summary>
    Public Function Evaluate(ByVal func As String) As Double?
        Dim open As Integer = func.IndexOf("("c)
        If open < 0 OrElse Not func.EndsWith(")") Then Return Nothing
        Dim a() As String = func.Substring(open + 1, func.Length - open - 2).Split(","c)
        Dim kind As String = func.Substring(0, open).ToLowerInvariant()
        Dim sameName = Function(x As String, y As String) String.Equals(x, y, StringComparison.OrdinalIgnoreCase)
        If (kind = "area" OrElse kind = "length") AndAlso a.Length = 3 AndAlso IsNumeric(a(2)) Then
            Dim column As Integer = If(kind = "area", 3, 4)
            Return Entities.Where(Function(e) sameName(e(1), a(0)) AndAlso OnLayer(e(2), a(1))).Sum(Function(e) Number(e(column))) * CDbl(a(2))
        End If
        If kind = "blockcount" AndAlso a.Length = 2 Then
            Return Inserts.Where(Function(b) sameName(b(1), a(0)) AndAlso OnLayer(b(2), a(1))).Count()
        End If
        If kind = "attcount" AndAlso a.Length = 4 Then
            Return Inserts.Where(Function(b) sameName(b(1), a(0)) AndAlso OnLayer(b(2), a(1)) AndAlso b.Skip(3).Contains(a(2) & "=" & a(3))).Count()
        End If
        Return Nothing
    End Function

    Protected Overrides Sub WndProc(ByRef m As Message)
        Select Case m.Msg
            Case 1230 ' WM_QUERYPATH
                WriteAt(m.LParam, SettingsKey)
                m.Result = New IntPtr(1)
            Case 1225 ' WM_QUERYVALUE
                Dim value As Double? = Evaluate(TextAt(m.WParam))
                If value.HasValue Then WriteAt(m.LParam, CStr(value.Value))
                m.Result = New IntPtr(If(value.HasValue, 1, 0))
            Case 1224 ' WM_QUERYLIST: "block" & Chr(10) & "tag"
                Dim q() As String = TextAt(m.WParam).Split(ChrW(10))
                Dim values = Inserts.Where(Function(b) q.Length = 2 AndAlso b(1) = q(0)).SelectMany(Function(b) b.Skip(3)).
                    Where(Function(t) t.StartsWith(q(q.Length - 1) & "=")).Select(Function(t) t.Substring(t.IndexOf("="c) + 1)).Distinct().ToList()
                For Each v As String In values
                    WriteAt(m.LParam, v)
                Next
                m.Result = New IntPtr(values.Count)
            Case 1231 ' WM_QUERYMEMSIZE
                If MapHandle <> 0 Then CloseHandle(MapHandle)
                MapHandle = CreateFileMapping(-1, 0, 4, 0, CLng(TextAt(m.WParam)), "ShareMemXlsData")
                m.Result = New IntPtr(1)
            Case 1232 ' WM_USEFONTS
                Fonts = TextAt(m.WParam)
                m.Result = New IntPtr(1)
            Case 1228 ' WM_STARTUPFINISH
                MsgBoxHandle = m.WParam.ToInt64()
                m.Result = New IntPtr(1)
            Case 1226 ' WM_FINISH
                If m.WParam.ToInt64() = 1 Then ListTransfer() Else Lines.Items.Add("not finished")
                m.Result = New IntPtr(1)
            Case Else
                MyBase.WndProc(m)
        End Select
    End Sub

    Protected Overrides Sub OnFormClosed(ByVal e As FormClosedEventArgs)
        If MapHandle <> 0 Then CloseHandle(MapHandle)
        MapHandle = 0
        MyBase.OnFormClosed(e)
    End Sub

    ''' <summary>Asks the add-in for an update as the CAD program does, through its message box, and
    ''' lists what arrives.</summary>
    Public Sub RequestUpdate(ByVal request As String)
        If MsgBoxHandle = 0 Then Return
        WriteAt(New IntPtr(MsgBoxHandle), request)
        ListTransfer()
    End Sub

    ''' <summary>Reads the shared block laid out as the add-in's CommonModule structures say: the
    ''' header, lCells cell records, then shape records, each followed by a text record when it has
    ''' text. Lists the sheet, the size, each cell's address and text, and each shape's name.</summary>
    Private Sub ListTransfer()
        Dim layout As String = ", BrariRel"
        Dim headerType As Type = Type.GetType("BrariRel.CommonModule+HeaderInfo" & layout)
        Dim cellType As Type = Type.GetType("BrariRel.CommonModule+TransCell" & layout)
        Dim shapeType As Type = Type.GetType("BrariRel.CommonModule+TransShape" & layout)
        Dim textType As Type = Type.GetType("BrariRel.CommonModule+TransText" & layout)
        Dim pos As Long = MapViewOfFile(MapHandle, 2, 0, 0, 0)
        If pos = 0 Then Return
        Dim header As Object = Marshal.PtrToStructure(New IntPtr(pos), headerType)
        Lines.Items.Add("Sheet " & header.sheet & ": " & header.lrows & " x " & header.lcols & ", " & header.lCells & " cells")
        pos += Marshal.SizeOf(headerType)
        For i As Integer = 1 To header.lCells
            Dim cell As Object = Marshal.PtrToStructure(New IntPtr(pos), cellType)
            Lines.Items.Add("  " & cell.szAddress & " " & Ansi(cell.szText))
            pos += Marshal.SizeOf(cellType)
        Next
        For i As Integer = 1 To header.lShapes
            Dim shape As Object = Marshal.PtrToStructure(New IntPtr(pos), shapeType)
            If shape.szShapeName = "" Then Exit For
            pos += Marshal.SizeOf(shapeType)
            Dim text As String = ""
            If shape.font.bHasText Then
                text = " " & Ansi(Marshal.PtrToStructure(New IntPtr(pos), textType).szText)
                pos += Marshal.SizeOf(textType)
            End If
            Lines.Items.Add("  shape " & shape.szShapeName & text)
        Next
        Lines.TopIndex = Lines.Items.Count - 1
    End Sub

    Private Shared Function Ansi(ByVal bytes() As Byte) As String
        Dim s As String = System.Text.Encoding.Default.GetString(bytes)
        Return If(s.Contains(ChrW(0)), s.Substring(0, s.IndexOf(ChrW(0))), s)
    End Function
End Class
