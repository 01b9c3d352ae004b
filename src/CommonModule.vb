' Exports the cells and shapes of the active Excel worksheet into a named shared-memory mapping as
' fixed-layout records, and exchanges window messages with another window found by its caption.
' TransAllDataToAcad drives the export: it counts rows, columns and shapes, then requests and
' opens the mapping through CreateMap and writes a HeaderInfo block. It then appends one TransCell
' per visible non-blank cell, rewrites the header with the final cell count, and lets WriteShapes
' append TransShape and TransText records before the view and handle are released. QueryResult
' carries each message in this module; callers place input in text boxes of m_Frm_Msg, and the
' receiving window is given those boxes' handles. Module fields such as oXL, the bHas option
' flags, MapHandle, MapAddress and nChartNum are shared state read and written across these
' routines, while the formula helpers check strings such as Area(a,b,c) and split them into their
' comma-separated arguments.
Imports System
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Reflection
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports Microsoft.Office.Interop

''' <summary>
''' Module members are reachable from anywhere in the project without qualification, so the forms,
''' mapping fields and option flags below act as global state whose values persist from one export
''' to the next.
''' </summary>
Module CommonModule

    '显示消息窗口
    Public m_Frm_Msg As New Frm_Msg
    ''' <summary>
    ''' Progress window shown by TransAllDataToAcad; its ProgressBar is advanced once per cell of
    ''' the exported range, and the window is hidden again at the end of a completed export.
    ''' </summary>
    Public m_Frm_Prog As New Frm_Prog
    Public m_Frm_Setup_All As New Frm_Setup_All
    Public m_Frm_Font As New Frm_Font
    Public m_Frm_WidthAndHeight As New Frm_WidthAndHeight
    Public m_Frm_InsertFunc As New Frm_InsertFunc


    ''' <summary>
    ''' Filled by SetInstallRegPath from the text left in Txt_Result after a successful WM_QUERYPATH
    ''' request, or set to an empty string when that request does not report success.
    ''' </summary>
    Public InstallRegPathSetupKey As String
    Public Const WM_USER              As Integer = &H400
    ''' <summary>
    ''' Private message numbers built on WM_USER (&amp;H400 = 1024); for example WM_QUERYPATH is
    ''' 1024 + 206 = 1230. They reach QueryResult's Integer parameter by implicit conversion from
    ''' Decimal, and the receiving window has to use the same numbers, so an offset cannot be
    ''' changed on one side alone.
    ''' </summary>
    Public Const WM_QUERYLIST         As Decimal = WM_USER + 200
    Public Const WM_QUERYVALUE        As Decimal = WM_USER + 201
    Public Const WM_FINISH            As Decimal = WM_USER + 202
    Public Const WM_STARTUPFINISH     As Decimal = WM_USER + 204
    Public Const WM_UPDATEEND         As Decimal = WM_USER + 205
    Public Const WM_USEFONTS          As Decimal = WM_USER + 208
    Public Const WM_QUERYMEMSIZE      As Decimal = WM_USER + 207
    Public Const WM_QUERYPATH         As Decimal = WM_USER + 206
    Public Const WAIT_OBJECT_0        As Integer = 0
    Public Const WAIT_TIMEOUT         As Integer = 258
    ''' <summary>
    ''' These structures are copied byte for byte into shared memory by CopyStructToMem through
    ''' Marshal.StructureToPtr. Field order, field types and each SizeConst therefore fix the
    ''' offsets the reading side sees, and adding, removing or reordering a field shifts everything
    ''' after it. Boolean fields marshal as four-byte values by default.
    ''' </summary>
    Structure TransBorder
        Dim lColor As Integer
        ''' <summary>
        ''' A line style read from Excel. The export code treats -4142 as no line; only a different
        ''' value counts as a drawn border, and only then are lColor and lWeight filled in.
        ''' </summary>
        Dim lType As Integer
        Dim lWeight As Integer
    End Structure
    ''' <summary>
    ''' Font description shared by cells and shapes. InitCellStruct and InitShapeData default
    ''' szTypeface to Arial, and bHasText is set only by WriteShapes.
    ''' </summary>
    Structure TransFont
        Dim bBold As Boolean
        Dim bItalic As Boolean
        Dim lUnderline As Integer
        Dim Strikethrough As Boolean
        Dim Subscript As Boolean
        Dim Superscript As Boolean
        Dim bHasText As Boolean
        Dim dbHeight As Double
        Dim lColor As Integer
        <VBFixedString(4), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=4)> Dim reserved1 As String
        ''' <summary>
        ''' Typeface name in a fixed 160-character slot; ByValTStr marshaling cuts a longer name to
        ''' fit, so the receiver sees at most the slot width.
        ''' </summary>
        <VBFixedString(160), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=160)> Dim szTypeface As String
    End Structure
    Structure TransBorders
        Dim diagonalDown As TransBorder
        Dim diagonalUp As TransBorder
        Dim edgeTop As TransBorder
        Dim edgeBottom As TransBorder
        Dim edgeLeft As TransBorder
        Dim edgeRight As TransBorder
    End Structure
    Structure TransInterior
        Dim color As Integer
        Dim ColorIndex As Integer
        Dim Pattern As Integer
        Dim PatternColor As Integer
        Dim PatternColorIndex As Integer
    End Structure
    Structure SECURITY_ATTRIBUTES
        Dim nLength As Integer
        Dim lpSecurityDescriptor As Integer
        Dim bInheritHandle As Integer
    End Structure
    ''' <summary>
    ''' First record in the mapping, placed at MapAddress. It is written before the cell loop and
    ''' again afterwards, so that lCells carries the real number of TransCell records that follow
    ''' it.
    ''' </summary>
    Structure HeaderInfo 
        <VBFixedString(512), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=512)> Dim path As String
        <VBFixedString(256), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=256)> Dim sheet As String
        ''' <summary>
        ''' Address of the selection when the export runs on a selection, and an empty string when
        ''' the used range is exported.
        ''' </summary>
        <VBFixedString(80), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=80)> Dim selectAddr As String
        Dim lrows As Integer
        Dim lcols As Integer
        ''' <summary>
        ''' True when the export covers the selection. Cell positions in the records are then
        ''' measured from the selection's first cell instead of from the sheet origin.
        ''' </summary>
        Dim bselected As Boolean
        <VBFixedString(2), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=2)> Dim reserved As String
        ''' <summary>
        ''' Number of shapes with non-empty frame text, counted before the mapping is sized; each
        ''' such shape reserves room for one TransText record.
        ''' </summary>
        Dim lShapesHasText As Integer
        Dim lShapes As Integer
        ''' <summary>
        ''' Starts at zero and is raised once per TransCell written, so it can be lower than lrows *
        ''' lcols when cells are hidden or blank.
        ''' </summary>
        Dim lCells As Integer
    End Structure
    Structure TransFill
        Dim BackColor As Integer
        Dim ForeColor As Integer
        Dim Transparency As Single
        Dim Pattern As Integer
    End Structure
    ''' <summary>
    ''' One record per written shape, filled by WriteShapes. For shapes whose msoType is 9, the four
    ''' Adjustment fields hold node coordinates instead of adjustment values.
    ''' </summary>
    Structure TransShape
        <VBFixedString(32), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=32)> Dim szShapeName As String
        Dim ShapeHeight As Single
        Dim ShapeWidth As Single
        Dim ShapeTopPos As Single
        Dim ShapeLeftPos As Single
        ''' <summary>
        ''' Absolute address of the cell under the shape's top-left corner, such as $B$3, held in a
        ''' 16-character slot.
        ''' </summary>
        <VBFixedString(16), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=16)> Dim szShapeTopLeftCellAddress As String
        Dim ShapeRotation As Single
        Dim AutoShapeType As Integer
        Dim BeginArrowheadLength As Integer
        Dim BeginArrowheadStyle As Integer
        Dim BeginArrowheadWidth As Integer
        Dim EndArrowheadLength As Integer
        Dim EndArrowheadStyle As Integer
        Dim EndArrowheadWidth As Integer
        Dim DashStyle As Integer
        Dim Style As Integer
        Dim lColor As Integer
        Dim Weight As Single
        Dim Adjustment1 As Single
        Dim Adjustment2 As Single
        Dim Adjustment3 As Single
        Dim Adjustment4 As Single
        Dim HorizontalFlip As Integer
        Dim VerticalFlip As Integer
        Dim fillType As TransFill
        Dim font As TransFont
        Dim MarginTop As Single
        Dim MarginLeft As Single
        Dim MarginBottom As Single
        Dim MarginRight As Single
        Dim HorizontalAlignment As Integer
        Dim VerticalAlignment As Integer
        Dim Orientation As Integer
        Dim ReadingOrder As Integer
        Dim AutoSize As Boolean
        Dim AutoMargins As Boolean
        ''' <summary>
        ''' The shape's Type value. WriteShapes compares it with 1, 3, 4, 9, 13 and 17 to choose
        ''' which extra fields to fill and whether to write the record at all.
        ''' </summary>
        Dim msoType As Integer
    End Structure
    ''' <summary>
    ''' Text of one shape, written directly after that shape's TransShape record when the shape has
    ''' text and bHasAutoShape is set.
    ''' </summary>
    Structure TransText
        <VBFixedArray(160), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=160)> Public szText() As Byte
        Public Sub Initialize()
            ' ReDim with 160 gives indexes 0 to 160, which is 161 elements and one more than the
            ' 160 bytes declared for marshaling; InitShapeText zeroes all 161.
            ReDim szText(160)
        End Sub
    End Structure
    ''' <summary>
    ''' Record for one exported cell. Only cells with bBlank False are written, so each record in
    ''' the mapping has bBlank False. Because hidden cells are skipped before InitCellStruct clears
    ''' bHide, each written record also has bHide False.
    ''' </summary>
    Structure TransCell
        ''' <summary>
        ''' Address of the cell as Range.Address returns it, in absolute form such as $C$4.
        ''' </summary>
        <VBFixedString(512), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=512)> Dim szAddress As String
        Dim lOrientation As Integer
        Dim interior As TransInterior
        Dim lBKColorIndex As Integer
        Dim borders As TransBorders
        Dim bWrapText As Boolean
        <VBFixedString(2), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=2)> Dim reserved As String
        <VBFixedString(256), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=256)> Dim szComment As String
        Dim font As TransFont
        ''' <summary>
        ''' Up to 32 font runs for cells whose characters use typefaces other than the cell font;
        ''' charsfontpos holds the 1-based character at which each run starts.
        ''' </summary>
        <VBFixedArray(32), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=32)> Dim fonts() As TransFont
        <VBFixedString(256), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=256)> Dim szFormula As String
        Dim dbHeight As Double
        Dim lHorizontalAlignment As Integer
        Dim lIndentLevel As Integer
        Dim dbLeft As Double
        ''' <summary>
        ''' Merge-area address or, for a center-across-selection run, the address built from the
        ''' run's first and last cells, such as $B$2:$D$2.
        ''' </summary>
        <VBFixedString(80), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=80)> Dim szMergeAddress As String
        Dim dbMergeHeight As Double
        Dim dbMergeWidth As Double
        ''' <summary>
        ''' Cell text as bytes in the default ANSI code page, after the m2/m3 substitutions in
        ''' TransAllDataToAcad; unused bytes stay zero.
        ''' </summary>
        <VBFixedArray(2048), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=2048)> Dim szText() As Byte
        Dim dbTop As Double
        Dim lVerticalAlignment As Integer
        <VBFixedString(4), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=4)> Dim reserved1 As String
        Dim dbWidth As Double
        ''' <summary>
        ''' 1-based row and column inside the exported range, not sheet numbers: with a selection
        ''' starting at C5, the first cell has row 1 and col 1.
        ''' </summary>
        Dim row As Integer
        Dim col As Integer
        Dim bHide As Boolean
        Dim bBlank As Boolean
        ''' <summary>
        ''' Copied from bBorderless at the end of the border step, so it is False once any border,
        ''' or a hidden-column run to the right, was found.
        ''' </summary>
        Dim bNoBorder As Boolean
        ''' <summary>
        ''' True when shading is on and the interior color differs from &amp;HFFFFFF. Cells of a
        ''' merge area other than its top-left cell get False.
        ''' </summary>
        Dim bHaveBkColor As Boolean
        <VBFixedArray(32), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=32)> Dim charsfontpos() As Integer
        ''' <summary>
        ''' Result of GetCellUnit for the cell's local number format: -1, 0, or the count of
        ''' characters left after removing underscores and "0.".
        ''' </summary>
        Dim cellUnit as Integer
        ''' <summary>
        ''' ReDim allocates new zeroed arrays with upper bounds 32, 2048 and 32, each one element
        ''' longer than its SizeConst. Calling it drops whatever the arrays held for a previous
        ''' cell.
        ''' </summary>
        Public Sub Initialize()
            ReDim fonts(32)
            ReDim szText(2048)
            ReDim charsfontpos(32)
        End Sub
    End Structure
    Structure BlockTagInfo
        Dim BlockName As String
        Dim TagArray() As String
    End Structure
    Public BlkTagArray() As BlockTagInfo
    Public LayerArray() As String
    Public AreaEntsArray() As String
    Public LengthEntsArray() As String
    Public hExec As Integer
    Public hDone As Integer
    ''' <summary>
    ''' Window caption that QueryResult passes to FindWindow. If no top-level window has exactly
    ''' this caption, every query returns False without sending anything.
    ''' </summary>
    Public Const Xls2CADMsgDlg = "{8f16750d-97df-4e1e-b002-1c4fce0bcebe}"
    Public Const BLOCKLIST As Short = 0
    Public Const LAYERLIST As Short = 1
    Public Const FinishAndDraw As Short = 1
    Public Const FinishNotDraw As Short = 0
    Public Const INFOFILE = "{64A39BD7-3978-4194-AAC8-BFFD6C4FD2B7}.dat"
    Public Const BLOCKFLAG = "{1C506BA6-F541-4f55-A3F0-574444869B9D}"
    Public Const AREAFLAG = "{B74F1CD2-113E-4a64-BE6C-DEE62E7976C7}"
    Public Const LENGTHFLAG = "{C80B803C-72A5-4dde-810E-288A1CF263E5}"
    Public Const LAYERFLAG = "{A80FB26E-49DB-488d-BD93-01B4E8B0656A}"
    Public Const TRANSMESSAGE = "{40818618-BF95-483b-9919-1B2B5467EA4E}"
    ''' <summary>
    ''' Prefixes tested by IsRightFunction and the parse functions. Each includes its opening
    ''' parenthesis, so Len gives the number of characters to strip, for example 5 for Area( and 11
    ''' for BlockCount(.
    ''' </summary>
    Public Const AREAFUNCFIX = "Area("
    Public Const LENGTHFUNCFIX = "Length("
    Public Const ATTFUNCFIX = "AttCount("
    Public Const BLOCKFUNCFIX = "BlockCount("
    ''' <summary>
    ''' Matched literally as spelled here. IsRightFunction accepts text that begins with this
    ''' prefix, but none of the parse functions in this module handles it.
    ''' </summary>
    Public Const PREFUNCFIX = "Funtion("

    Public Const Xls_MsgDlgCaption = "{831728eb-3e89-4eca-9ad7-ba9455f7d13d}"
    ''' <summary>
    ''' Wrapper whose XlsApp property is the Excel application used by the alignment and export
    ''' routines. It is declared WithEvents so that its events can be handled by module procedures.
    ''' </summary>
    Public WithEvents oXL As New CXlsApp
    ''' <summary>
    ''' Index into ChartObjects used by SaveChartAsPic; WriteShapes resets it to 1, and each
    ''' exported chart advances it by one.
    ''' </summary>
    Public nChartNum As Short
    ''' <summary>
    ''' Command bar whose controls EnableMenuAndToolBar switches together with those of
    ''' XlsTableMenu.
    ''' </summary>
    Public WithEvents XlsTableCommandBar As Microsoft.Office.Core.CommandBar
    Public WithEvents XlsTableMenu As Microsoft.Office.Core.CommandBarPopup

    Public MsgBoxRes As MsgBoxResult
    Public Const XlsTable_MsgBox_Title As String = "AutoXlsTable"
    Public Const XlsTable_Addin_Prompt1 As String = "Please select function."
    Public Const XlsTable_Addin_Prompt2 As String = "Deregister fails."
    Public Const XlsTable_Addin_Prompt3 As String = "Do you want to save the changes you made to '"
    Public Const XlsTable_Addin_Prompt4 As String = "There has been a function.Do you want to replace it?"
    Public Const XlsTable_Addin_Prompt5 As String = "If you don't save this workbook, the update table function may be incorrect."
    Public Const XlsTable_Addin_Error1 As String = "Querying data fails."
    Public Const XlsTable_Addin_Error2 As String = "InsertFunction Failed! Perhaps there has been a function or the function is error."
    Public Const XlsTable_Addin_Error3 As String = "Wrong scale."
    Public Const XlsTable_Addin_Error4 As String = "Saving setting fails."
    Public Const XlsTable_Addin_Error5 As String = "Reading setting fails."
    Public Const XlsTable_Addin_Error6 As String = "The scale is too large or too small."
    Public Const XlsTable_Addin_Error7 As String = "The height is too small."
    Public Const XlsTable_Addin_Error8 As String = "The width is too small."
    Public Const XlsTable_Addin_Error9 As String = "The tag can't be empty."
    Public Const XlsTable_Addin_Error10 As String = "The tag and value can't be empty."
    Public Const XlsTable_Addin_Error11 As String = "Invalid characters in tag. The following characters are not valid in tags:<>/\:?*|,=;.'"
    Public Const XlsTable_Addin_Error12 As String = "Invalid characters in value. The following characters are not valid in values:<>/\:?*|,=;.'"
    Public Const XlsTable_Addin_Error13 As String = "The entity and layer can't be empty."
    Public Const XlsTable_Addin_Error14 As String = "The factor must be a number."
    Public Const XlsTable_Addin_Error15 As String = "The font size is too small."
    Public Const XlsTable_Addin_Error16 As String = "The color index of text is invalid."
    Public Const XlsTable_Addin_Error17 As String = "The color index of line is invalid."
    Public Const XlsTable_Addin_Error18 As String = "Your entry cannot be used. An integer or decimal number may be required."

    Private Declare Sub CopyMemoryToStr Lib "kernel32" Alias "RtlMoveMemory" (ByVal strDst As String, ByVal pScr As Long, ByVal length As Long)
    Private Declare Sub CopyMemoryStr Lib "kernel32" Alias "RtlMoveMemory" (ByVal strDst As Long, ByVal pScr As String, ByVal length As Long)
    Private Declare Function OpenFileMapping Lib "kernel32" Alias "OpenFileMappingA" (ByVal dwDesiredAccess As Long, ByVal bInheritHandle As Long, ByVal lpName As String) As Long
    Private Declare Function CreateEvent Lib "kernel32" Alias "CreateEventA" (ByVal lpEventAttributes As SECURITY_ATTRIBUTES, ByVal bManualReset As Long, ByVal bInitialState As Long, ByVal lpName As String) As Long
    Private Declare Function SetEvent Lib "kernel32" (ByVal hEvent As Long) As Long
    Public MapFileName As String
    ''' <summary>
    ''' Handle from CreateFileMapping, kept at module level so that TransAllDataToAcad can close it
    ''' with CloseHandle once the export is done.
    ''' </summary>
    Public MapHandle As Long
    ''' <summary>
    ''' Start of the mapped view. HeaderInfo is written here, and the cell, shape and text records
    ''' follow it back to back.
    ''' </summary>
    Public MapAddress As Long
    ''' <summary>
    ''' Export options for text, borders, shading, patterns, autoshapes, pictures and charts.
    ''' TransAllDataToAcad and WriteShapes read them to decide which properties to copy and which
    ''' shapes to write.
    ''' </summary>
    Public bHasText As Boolean
    Public bHasBorder As Boolean
    Public bHasShading As Boolean
    Public bHasPattern As Boolean
    Public bHasAutoShape As Boolean
    Public bHasPicture As Boolean
    Public bHasChart As Boolean
    Private Const PAGE_READWRITE As Short = 1
    Private Const ERROR_ALREADY_EXISTS As Short = 183
    Public Const REG_SZ As Short = 1
    Public Const REG_OPTION_NON_VOLATILE As Integer = 0
    Public Const KEY_SET_VALUE  As Integer = &H2
    Public Const KEY_QUERY_VALUE As Integer = &H1
    Public Const HKEY_CURRENT_USER  As Integer = &H80000001
    Public Const HKEY_LOCAL_MACHINE As Integer = &H80000002
    Public Const ERROR_SUCCESS      As Short = 0
    Public Const MAX_PATH           As Short = 260
    Public Const APPKEY             As String = "AutoXlsTable"
    Public Const SetupKey           As String = "Setup"
    Public Const LayerLineValue     As String = "LayerLine"
    Public Const LayerTextValue     As String = "LayerText"
    Public Const TextClrOptValue    As String = "TextClrOpt"
    Public Const LineClrOptValue    As String = "LineClrOpt"
    Public Const TextClrIndexValue  As String = "TextClrIndex"
    Public Const LineClrIndexValue  As String = "LineClrIndex"
    Public Const TextRegularClrValue As String = "TextRegularClrIndex"
    Public Const LineThickClrValue  As String = "LineThickClrIndex"
    Public Const TextBoldClrValue   As String = "TextBoldClrIndex"
    Public Const LineThinClrValue   As String = "LineThinClrIndex"
    Public Const ScaleValue         As String = "ConvertScale"
    Public Const DecimalValue       As String = "Decimal"
    Public Const BaseScaleCAD       As String = "BScaleCAD"
    Public Const BaseScaleXls       As String = "BScaleXls"
    Public Const CellScaleWidthCAD  As String = "CScaleWCAD"
    Public Const CellScaleWidthXls  As String = "CScaleWXls"
    Public Const CellScaleHeightCAD As String = "CScaleHCAD"
    Public Const CellScaleHeightXls As String = "CScaleHXls"
    Public Const FontScaleCAD       As String = "FScaleCAD"
    Public Const FontScaleXls       As String = "FScaleXls"
    Public Const UsePline           As String = "UsePline"
    Public Const UseMText           As String = "UseMText"
    Public Const UseExcelFontValue  As String = "UseExcelFont"
    Public Const HasBorder          As String = "HasCellBorders"
    Public Const HasText            As String = "HasCellText"
    Public Const HasShading         As String = "HasShading"
    Public Const HasPattern         As String = "HasPattern"
    Public Const HasAutoShape       As String = "HasAutoShape"
    Public Const HasPicture         As String = "HasPicture"
    Public Const HasChart           As String = "HasChart"
    Public Const AutoFitCell        As String = "AutoFitCell"
    Public Const DisplayFontMap     As String = "DisplayFontMap"
    Public Const SizeType           As String = "SizeType"
    Public Const FontSizeOptValue   As String = "FontSizeOpt"
    Public Const FontOptValue       As String = "FontOpt"
    Public Const TableStyleValue    As String = "AutoCADTable"
    Public Const ReverseExcelValue  As String = "ReverseExcel"
    Public Const ReverseTextValue   As String = "ReverseText"

    ''' <summary>
    ''' Returns the number of UTF-16 characters, not bytes: "ab" gives 2, and so does a
    ''' two-character CJK string. A Nothing argument raises NullReferenceException.
    ''' </summary>
    Public Function LenB(ByVal strTmp As String) As Integer
        LenB = strTmp.Length
    End Function

    Public Sub MyCallback(ByVal parm As String)
        MsgBox(parm)
    End Sub

    ''' <summary>
    ''' Copies a structure into raw memory. It marshals the structure into a temporary CoTaskMem
    ''' buffer sized by Marshal.SizeOf, copies that many bytes to MemAddress and frees the buffer.
    ''' MemAddress must have at least SizeOf(structTmp) writable bytes; the export callers size the
    ''' mapping from the maximum record counts and advance their position by the same SizeOf.
    ''' </summary>
    Public Sub CopyStructToMem  (ByVal MemAddress As Long, ByVal structTmp As Object)
        Dim ptr As IntPtr
        ptr = Runtime.InteropServices.Marshal.AllocCoTaskMem(Runtime.InteropServices.Marshal.SizeOf(structTmp))
        ' fDeleteOld is False because the buffer was just allocated and holds no earlier structure
        ' whose references would need releasing.
        Runtime.InteropServices.Marshal.StructureToPtr(structTmp, ptr, False)
        CopyMemory(MemAddress, ptr, Runtime.InteropServices.Marshal.SizeOf(structTmp))
        ' The temporary buffer is released right after the copy, so the data now exists only at
        ' MemAddress.
        Runtime.InteropServices.Marshal.FreeCoTaskMem(ptr)
    End Sub

    Public Sub SetInstallRegPath()
        ' Id -1 makes QueryResult pass Txt_Result's handle, and the path is read from that text
        ' box once the query reports success.
        If QueryResult(WM_QUERYPATH, -1) Then
            InstallRegPathSetupKey = m_Frm_Msg.Txt_Result.Text
        Else
            InstallRegPathSetupKey = ""
        End If
    End Sub
    
    ''' <summary>
    ''' Returns the temp folder ending in a backslash. A 260-character NUL buffer is filled by
    ''' GetTempPathA, cut to the returned length, stripped of any trailing NULs and given a
    ''' backslash if it lacks one; for example, C:\Temp becomes C:\Temp\. When the call returns 0,
    ''' the result is a lone backslash.
    ''' </summary>
    Public Function GetTempPath() As String
        Dim lTemp As Short
        Dim lRet As Short = 0
        Dim sTempPath As String
        sTempPath = New String((Chr(0)), MAX_PATH)
        lTemp = GetTempPathA(MAX_PATH, sTempPath)
        sTempPath = Left(sTempPath, lTemp)
        Do While Right(sTempPath, 1) = Chr(0)
            sTempPath = Left(sTempPath, Len(sTempPath) - 1)
        Loop
        If Len(sTempPath) > 0 Then
            If Right(sTempPath, 1) <> "\" Then
                GetTempPath = sTempPath & "\"
            Else
                GetTempPath = sTempPath
            End If
        Else
            GetTempPath = "\"
        End If
    End Function

    ''' <summary>
    ''' Sends Msg to the window captioned Xls2CADMsgDlg and returns True only when SendMessage
    ''' returns a positive value. WM_FINISH carries Id itself as wParam; other messages carry window
    ''' handles of m_Frm_Msg text boxes. Id 0 or above sends Txt_Function and Txt_List after
    ''' clearing List_Result, Id -1 sends Txt_Function and Txt_Result, and any other negative Id
    ''' sends nothing. A missing window, or nothing sent, gives False without a message; an error
    ''' shows Error1 and gives False.
    ''' </summary>
    Public Function QueryResult(Msg As Integer, Id As Integer) As Boolean
        On Error GoTo LocalErrHdl
        Dim hWnd As Long
        Dim Result As Integer = 0
        ' FindWindow with Nothing as the class matches on the caption alone and returns 0 when no
        ' such window exists.
        hWnd = FindWindow( Nothing, Xls2CADMsgDlg)
        If hWnd <> 0 Then
            If Msg = WM_FINISH Then
                Result = SendMessage(hWnd, Msg, Id, 0)
            Else
                If Id >= 0 Then
                    m_Frm_Msg.List_Result.Items.Clear()
                    ' The two handles go out as wParam and lParam. Callers put their request text
                    ' into Txt_Function beforehand, as CreateMap does with the mapping size.
                    Result = SendMessage(hWnd, Msg, m_Frm_Msg.Txt_Function.Handle.ToInt64, m_Frm_Msg.Txt_List.Handle.ToInt64)
                Else
                    If Id = -1 Then
                        ' SetInstallRegPath and the font report at the end of TransAllDataToAcad
                        ' use this pairing; SetInstallRegPath then reads its answer from
                        ' Txt_Result.
                        Result = SendMessage(hWnd, Msg, m_Frm_Msg.Txt_Function.Handle.ToInt64, m_Frm_Msg.Txt_Result.Handle.ToInt64)
                    End If
                End If
            End If
        End If
        If Result > 0 Then
            Return True
        Else
            Return False
        End If
        ' Both branches above return, so this label is reached only through On Error.
        LocalErrHdl:
        MsgBox(XlsTable_Addin_Error1,MsgBoxStyle.Critical,APPKEY)
        Return False
    End Function

    ''' <summary>
    ''' Enables or disables each control on the command bar and on the popup menu. Both collections
    ''' are 1-based, and any error along the way is skipped by On Error Resume Next.
    ''' </summary>
    Public Sub EnableMenuAndToolBar(ByVal bEnabled As Boolean)
        On Error Resume Next
        Dim I As Short
        For I = 1 To XlsTableCommandBar.Controls.Count
            XlsTableCommandBar.Controls(I).Enabled = bEnabled
        Next I
        For I = 1 To XlsTableMenu.Controls.Count
           XlsTableMenu.Controls(I).Enabled = bEnabled
        Next I
    End Sub

    ''' <summary>
    ''' Returns True when szFunc begins, ignoring case, with one of the five function prefixes; for
    ''' example, area(Wall,0,1) gives True and Sum(A1) gives False. Only the prefix is checked, so
    ''' the arguments and closing parenthesis are left to the parse functions. An empty string gives
    ''' False.
    ''' </summary>
    Function IsRightFunction(ByVal szFunc As String) As Boolean
        On Error GoTo LocalErrHdl
        If szFunc = "" Then
            IsRightFunction = False
            Exit Function
        End If
        If StrComp(Left(szFunc, Len(ATTFUNCFIX)), ATTFUNCFIX, vbTextCompare) <> 0 _
           And StrComp(Left(szFunc, Len(BLOCKFUNCFIX)), BLOCKFUNCFIX, vbTextCompare) <> 0 _
           And StrComp(Left(szFunc, Len(AREAFUNCFIX)), AREAFUNCFIX, vbTextCompare) <> 0 _
           And StrComp(Left(szFunc, Len(LENGTHFUNCFIX)), LENGTHFUNCFIX, vbTextCompare) <> 0 _
           And StrComp(Left(szFunc, Len(PREFUNCFIX)), PREFUNCFIX, vbTextCompare) <> 0 Then
            IsRightFunction = False
            Exit Function
        End If
        IsRightFunction = True
        Exit Function
        LocalErrHdl:
        IsRightFunction = False
    End Function

    ''' <summary>
    ''' Takes Area(obj,layer,factor), drops the prefix and the last character, and splits the rest
    ''' on commas; for Area(LINE,0,1.5) the outputs are LINE, 0 and 1.5. The prefix itself is not
    ''' checked, a fourth argument is ignored, and any empty argument gives False. The ByRef outputs
    ''' may already hold values when False is returned.
    ''' </summary>
    Function AreaFormulaParse(ByVal szFunc As String, ByRef szObj As String, ByRef szLayer As String, ByRef szFactor As String) As Boolean
        On Error GoTo LocalErrHdl
        AreaFormulaParse = False
        ' Right with Len - 5 removes the five characters of Area(. A string shorter than that
        ' makes the length negative, which raises an error and leaves the False set above.
        szFunc = Microsoft.VisualBasic.Right(szFunc, Len(szFunc) - Len(AREAFUNCFIX))
        ' Removes the last character, taken to be the closing parenthesis; Area() leaves an empty
        ' string and so returns False.
        szFunc = Microsoft.VisualBasic.Left(szFunc, Len(szFunc) - 1)
        If szFunc = "" Then
            AreaFormulaParse = False
            Exit Function
        End If
        szObj = ExploreStringByFlag(szFunc, ",", 1)
        szLayer = ExploreStringByFlag(szFunc, ",", 2)
        szFactor = ExploreStringByFlag(szFunc, ",", 3)
        If szObj = "" Or szLayer = "" Or szFactor = "" Then
            AreaFormulaParse = False
            Exit Function
        End If
        AreaFormulaParse = True
        Exit Function
        LocalErrHdl:
    End Function

    ''' <summary>
    ''' Follows the same steps as AreaFormulaParse for Length(obj,layer,factor) but strips seven
    ''' prefix characters; for example, Length(PLINE,Walls,2) yields PLINE, Walls and 2.
    ''' </summary>
    Function LengthFormulaParse(ByVal szFunc As String, ByRef szObj As String, ByRef szLayer As String, ByRef szFactor As String) As Boolean
        On Error GoTo LocalErrHdl
        LengthFormulaParse = False
        szFunc = Microsoft.VisualBasic.Right(szFunc, Len(szFunc) - Len(LENGTHFUNCFIX))
        szFunc = Microsoft.VisualBasic.Left(szFunc, Len(szFunc) - 1)
        If szFunc = "" Then
            LengthFormulaParse = False
            Exit Function
        End If
        szObj = ExploreStringByFlag(szFunc, ",", 1)
        szLayer = ExploreStringByFlag(szFunc, ",", 2)
        szFactor = ExploreStringByFlag(szFunc, ",", 3)
        If szObj = "" Or szLayer = "" Or szFactor = "" Then
            LengthFormulaParse = False
            Exit Function
        End If
        LengthFormulaParse = True
        Exit Function
        LocalErrHdl:
    End Function

    ''' <summary>
    ''' Splits BlockCount(name,layer) after stripping the 11-character prefix and the final
    ''' character. BlockCount(Door,0) yields Door and 0, and a missing name or layer gives False.
    ''' </summary>
    Function BlockFormulaParse(ByVal szFunc As String, ByRef szBlockName As String, ByRef szLayer As String) As Boolean
        On Error GoTo LocalErrHdl
        BlockFormulaParse = False
        szFunc = Microsoft.VisualBasic.Right(szFunc, Len(szFunc) - Len(BLOCKFUNCFIX))
        szFunc = Microsoft.VisualBasic.Left(szFunc, Len(szFunc) - 1)
        If szFunc = "" Then
            BlockFormulaParse = False
            Exit Function
        End If
        szBlockName = ExploreStringByFlag(szFunc, ",", 1)
        szLayer = ExploreStringByFlag(szFunc, ",", 2)
        If szBlockName = "" Or szLayer = "" Then
            BlockFormulaParse = False
            Exit Function
        End If
        BlockFormulaParse = True
        Exit Function
        LocalErrHdl:
    End Function

    ''' <summary>
    ''' Splits AttCount(block,layer,tag,value) into four outputs after stripping the nine-character
    ''' prefix and the final character, and all four must be non-empty. For example,
    ''' AttCount(Door,0,WIDTH,900) gives Door, 0, WIDTH and 900.
    ''' </summary>
    Function AttFormulaParse(ByVal szFunc As String, ByRef szBlockName As String, ByRef szLayer As String, ByRef szTag As String, ByRef szValue As String) As Boolean
        On Error GoTo LocalErrHdl
        AttFormulaParse = False
        szFunc = Microsoft.VisualBasic.Right(szFunc, Len(szFunc) - Len(ATTFUNCFIX))
        szFunc = Microsoft.VisualBasic.Left(szFunc, Len(szFunc) - 1)
        If szFunc = "" Then
            AttFormulaParse = False
            Exit Function
        End If
        szBlockName = ExploreStringByFlag(szFunc, ",", 1)
        szLayer = ExploreStringByFlag(szFunc, ",", 2)
        szTag = ExploreStringByFlag(szFunc, ",", 3)
        szValue = ExploreStringByFlag(szFunc, ",", 4)
        If szBlockName = "" Or szLayer = "" Or szTag = "" Or szValue = "" Then
            AttFormulaParse = False
            Exit Function
        End If
        AttFormulaParse = True
        Exit Function
        LocalErrHdl:
    End Function

    ''' <summary>
    ''' Returns the index-th field (1-based) of szString split on szFlag. The result is an empty
    ''' string when index is 0 or below, when either input is empty, or when there are fewer fields.
    ''' Empty fields come back empty, and there is no quoting, so a flag inside a value splits it.
    ''' </summary>
    Function ExploreStringByFlag(ByVal szString As String, ByVal szFlag As String, ByVal index As Integer) As String
        On Error GoTo LocalErrHdl
        Dim NewIndex = 0
        Dim CurIndex = 0
        ExploreStringByFlag = ""
        If index <= 0 Or szFlag = "" Or szString = "" Then
            Exit Function
        End If
        ' Wrapping the string in the flag on both sides lets the first and last fields be found in
        ' the same way as the inner ones.
        szString = szFlag & szString
        szString = szString & szFlag
        Dim I = 0
        CurIndex = 1
        ' CurIndex starts on the leading flag, and each pass moves NewIndex past the current flag
        ' and CurIndex to the next one. For A,B,C with index 2 the string becomes ,A,B,C, so pass
        ' 1 gives NewIndex 2 and CurIndex 3, pass 2 gives 4 and 5, and Mid returns B. With index
        ' 4, InStr returns 0 on the last pass and the result is empty.
        Do While CurIndex > 0 And I < index
            NewIndex = CurIndex + Len(szFlag)
            CurIndex = InStr(NewIndex, szString, szFlag)
            I = I + 1
        Loop
        If CurIndex <= 0 Then Exit Function
        ExploreStringByFlag = Mid(szString, NewIndex, CurIndex - NewIndex)
        Exit Function
        LocalErrHdl:
        Err.Clear()
        ExploreStringByFlag = ""
    End Function

    ''' <summary>
    ''' For each cell of the selection, or of the used range, this changes only a General horizontal
    ''' alignment. Text rotated upward becomes right-aligned, text rotated downward becomes
    ''' left-aligned, and unrotated numbers or dates become right-aligned. Cells with any other
    ''' alignment, or with empty values, are left as they are.
    ''' </summary>
    Public Sub SetDateAndNumHAlign(ByVal bselected As Boolean)
        On Error Resume Next
        Dim objRange, curRange As Excel.Range
        If bselected Then
            curRange = oXL.XlsApp.Selection
        Else
            curRange = oXL.XlsApp.ActiveSheet.UsedRange
        End If
        For Each objRange In curRange
            If objRange.Orientation = Excel.XlOrientation.xlUpward Then
                If objRange.Value <> "" Then
                    If objRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignGeneral Then
                        objRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                    End If
                End If
            ElseIf  objRange.Orientation = Excel.XlOrientation.xlDownward Then
                If objRange.Value <> "" Then
                    If objRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignGeneral Then
                        objRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                    End If
                End If
            Else
                ' IsNumeric or IsDate decides whether an unrotated cell counts as a number, so a
                ' numeric string such as 12 stored as text also qualifies.
                If IsNumeric(objRange.Value) Or IsDate(objRange.Value) Then
                    If objRange.Value <> "" Then
                        If objRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignGeneral Then
                            objRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                        End If
                    End If
                End If
            End If
        Next
        objRange = Nothing
    End Sub

    ''' <summary>
    ''' Resets only the text flag, the typeface (to Arial) and the two name fields. WriteShapes
    ''' reuses one structure for every shape, so fields not assigned for the current shape keep the
    ''' previous shape's values. Examples are the arrowhead fields for shapes whose msoType is not
    ''' 9, and the text-frame margins for shapes without text.
    ''' </summary>
    Public Sub InitShapeData(ByRef pShapeData As TransShape)
        pShapeData.font.bHasText = False
        pShapeData.font.szTypeface = "Arial"
        pShapeData.szShapeName = ""
        pShapeData.szShapeTopLeftCellAddress = ""
    End Sub

    ''' <summary>
    ''' Allocates a fresh 161-byte array through Initialize and zeroes indexes 0 through 160, so
    ''' unused text bytes reach shared memory as zeros.
    ''' </summary>
    Public Sub InitShapeText(ByRef pShapeText As TransText)
        pShapeText.Initialize()
        Dim lIndex As Short
        For lIndex = 0 To 160
            pShapeText.szText(lIndex) = 0
        Next
    End Sub

    ''' <summary>
    ''' Puts a cell record into its default state before each visible cell is read. That means white
    ''' (&amp;HFFFFFF) interior and border colors, border style -4142 with weight 1, no font
    ''' effects, the Arial typeface, and cleared text and font-run arrays. bBlank, bNoBorder,
    ''' bHaveBkColor and cellUnit are not reset here; TransAllDataToAcad assigns each of them for
    ''' every visible cell.
    ''' </summary>
    Public Sub InitCellStruct(ByRef pCell As TransCell)
        pCell.Initialize()
        pCell.szAddress = ""
        pCell.lOrientation = 0
        pCell.interior.color = &HFFFFFF
        pCell.borders.diagonalDown.lColor = &HFFFFFF
        pCell.borders.diagonalDown.lType = -4142
        pCell.borders.diagonalDown.lWeight = 1
        pCell.borders.diagonalUp.lColor = &HFFFFFF
        pCell.borders.diagonalUp.lType = -4142
        pCell.borders.diagonalUp.lWeight = 1
        pCell.borders.edgeTop.lColor = &HFFFFFF
        pCell.borders.edgeTop.lType = -4142
        pCell.borders.edgeTop.lWeight = 1
        pCell.borders.edgeBottom.lColor = &HFFFFFF
        pCell.borders.edgeBottom.lType = -4142
        pCell.borders.edgeBottom.lWeight = 1
        pCell.borders.edgeLeft.lColor = &HFFFFFF
        pCell.borders.edgeLeft.lType = -4142
        pCell.borders.edgeLeft.lWeight = 1
        pCell.borders.edgeRight.lColor = &HFFFFFF
        pCell.borders.edgeRight.lType = -4142
        pCell.borders.edgeRight.lWeight = 1
        pCell.bWrapText = False
        pCell.szComment = ""
        pCell.font.bBold = False
        pCell.font.bItalic = False
        pCell.font.lUnderline = 0
        pCell.font.Strikethrough = False
        pCell.font.Subscript = False
        pCell.font.Superscript = False
        pCell.font.dbHeight = 0
        pCell.font.lColor = 0
        pCell.font.szTypeface = "Arial"
        Dim lIndex As Short
        ' Resets indexes 0 to 31. The Arial set into fonts(0).szTypeface here is what
        ' TransAllDataToAcad compares the first differing character against when it looks for the
        ' first font run.
        For lIndex = 0 To 31
            pCell.fonts(lIndex).bBold = False
            pCell.fonts(lIndex).bItalic = False
            pCell.fonts(lIndex).lUnderline = 0
            pCell.fonts(lIndex).dbHeight = 0
            pCell.fonts(lIndex).lColor = 0
            pCell.fonts(lIndex).szTypeface = "Arial"
        Next
        pCell.szFormula = ""
        pCell.dbHeight = 0
        pCell.lHorizontalAlignment = 0
        pCell.lIndentLevel = 0
        pCell.dbLeft = 0
        pCell.szMergeAddress = ""
        pCell.dbMergeHeight = 0
        pCell.dbMergeWidth = 0
        For lIndex = 0 To 2047
            pCell.szText(lIndex) = 0
        Next
        pCell.dbTop = 0
        pCell.lVerticalAlignment = 0
        pCell.dbWidth = 0
        pCell.row = 0
        pCell.col = 0
        pCell.bHide = False
        For lIndex = 0 To 31
            pCell.charsfontpos(lIndex) = 0
        Next
    End Sub

    ''' <summary>
    ''' Prepares the shared memory. It reports MapSize through Txt_Function with WM_QUERYMEMSIZE,
    ''' then opens the mapping named ShareMemXlsData and maps a view at MapAddress. It returns 1
    ''' only when CreateFileMapping reports ERROR_ALREADY_EXISTS, meaning a mapping of that name
    ''' existed before this call, and the view is obtained; the view is then zeroed over MapSize
    ''' bytes. In every other case it returns 0.
    ''' </summary>
    Public Function CreateMap(ByVal MapSize As Long) As Long
        On Error Resume Next
        MapHandle = 0
        ' The size goes out as text in Txt_Function. QueryResult with Id 0 sends that box's handle
        ' along with WM_QUERYMEMSIZE, and its result is ignored here.
        m_Frm_Msg.Txt_Function.Text = MapSize
        Call QueryResult(WM_QUERYMEMSIZE, 0)
        ' A file handle of -1 backs the mapping with the system paging file. The size goes in the
        ' low 32-bit size argument, with 0 as the high part.
        MapHandle = CreateFileMapping(-1, 0, 4, 0, MapSize, "ShareMemXlsData")
        ' ERROR_ALREADY_EXISTS (183) is how this code tells that the named mapping already
        ' existed; the returned handle still refers to that mapping.
        If Err.LastDllError = ERROR_ALREADY_EXISTS Then
            CreateMap = 0
            If MapHandle <> 0 Then
                MapAddress = MapViewOfFile(MapHandle, &H2, 0&, 0&, 0&)
                If MapAddress = 0 Then
                    ' A last error of 8 adds an out-of-memory message; either way, the handle is
                    ' closed and 0 is returned.
                    If Err.LastDllError = 8 Then
                        MsgBox("Out of memory")
                    End If
                    CloseHandle(MapHandle)
                    CreateMap = 0
                Else
                    CreateMap = 1
                    ZeroMemory(MapAddress, MapSize)
                End If
            End If
        Else
            ' Without ERROR_ALREADY_EXISTS, the handle is closed and the user is told the shared
            ' memory was not initialized, and CreateMap keeps its default of 0.
            CloseHandle(MapHandle)
            MsgBox("Share memory has not been Initialized!")
        End If
    End Function

    ''' <summary>
    ''' Exports ChartObjects(nChartNum), not the shape at nIndex, as a .jpg in the temp folder named
    ''' after shape nIndex, then advances nChartNum. The name and the picture belong to the same
    ''' chart only while charts appear in Shapes in the same order as in ChartObjects, starting from
    ''' nChartNum = 1.
    ''' </summary>
    Public Sub SaveChartAsPic(ByVal CurrentSheet As Excel.Worksheet, ByVal nIndex As Integer)
        On Error Resume Next
        Dim szChartTempFile As String
        Dim szShapeName As String
        szShapeName = CurrentSheet.Shapes.Item(nIndex).Name
        Dim szTempPath As String = GetTempPath()
        ' GetTempPath already ends in a backslash, so for shape Chart 1 and temp folder C:\Temp\
        ' the file is C:\Temp\\Chart 1.jpg.
        szChartTempFile = szTempPath & "\" & szShapeName & ".jpg"
        CurrentSheet.ChartObjects(nChartNum).Chart.Export(szChartTempFile)
        nChartNum = nChartNum + 1
    End Sub

    ''' <summary>
    ''' Renders any shape as a picture. It copies the shape to the clipboard, pastes it into a
    ''' temporary chart object at the sheet's top-left corner that is five points larger than the
    ''' shape, exports that chart as a .jpg named after the shape in the temp folder, and deletes
    ''' the chart object. The clipboard's previous content is replaced.
    ''' </summary>
    Public Sub SaveShapeAsPic(ByVal CurrentSheet As Excel.Worksheet, ByVal nIndex As Integer)
        On Error Resume Next
        CurrentSheet.Shapes.Item(nIndex).Copy()
        Dim ChartObject As Excel.ChartObject
        Dim szPicFile As String
        Dim szShapeName As String = CurrentSheet.Shapes.Item(nIndex).Name
        Dim szTempPath As String = GetTempPath()
        szPicFile = szTempPath & "\" & szShapeName & ".jpg"
        With CurrentSheet
            ChartObject = .ChartObjects().Add(0, 0, CurrentSheet.Shapes.Item(nIndex).Width + 5, CurrentSheet.Shapes.Item(nIndex).Height + 5)
            With ChartObject
                .Border.LineStyle = 0
                .Chart.Paste()
                .Chart.Export(szPicFile)
                .Delete()
            End With
        End With
    End Sub

    ''' <summary>
    ''' Appends shape records at MapFilePos for the shapes on the sheet: a TransShape unless its
    ''' type is excluded by bHasPicture, bHasAutoShape or bHasChart, followed by a TransText when
    ''' the shape has text and bHasAutoShape is set. MapFilePos is passed ByVal, so the caller's
    ''' position is unchanged. The header counts all shapes and all shapes with text, so fewer
    ''' records than those counts can be written.
    ''' </summary>
    Public Sub WriteShapes(ByVal CurrentSheet As Excel.Worksheet, ByVal MapFilePos As Long, ByVal ShapeData As TransShape)
        On Error Resume Next
        Dim szShapeName As String
        Dim lLen As Integer
        Dim lIndex As Integer
        Dim ShapeText As TransText
        ' Charts are exported from ChartObjects(1) onward each time shapes are written.
        nChartNum = 1
        Dim szText() As Byte
        For lIndex = 1 To CurrentSheet.Shapes.Count
            Dim defaultWrite As Boolean = True
            With CurrentSheet.Shapes.Item(lIndex)
                InitShapeData(ShapeData)
                ShapeData.szShapeName = .Name
                ShapeData.ShapeHeight = .Height
                ShapeData.ShapeWidth = .Width
                ShapeData.ShapeRotation = .Rotation
                ShapeData.lColor = .Line.ForeColor.RGB
                ShapeData.Style = .Line.Style
                ShapeData.Weight = .Line.Weight
                ShapeData.fillType.Transparency = .Fill.Transparency
                ShapeData.fillType.BackColor = .Fill.BackColor.RGB
                ShapeData.fillType.ForeColor = .Fill.ForeColor.RGB
                ShapeData.fillType.Pattern = .Fill.Pattern
                szShapeName = .Name
                ShapeData.msoType = .Type
                ' Shapes with fewer than four adjustments raise errors here that On Error Resume
                ' Next skips, so those fields keep their earlier values.
                ShapeData.Adjustment1 = .Adjustments.Item(1)
                ShapeData.Adjustment2 = .Adjustments.Item(2)
                ShapeData.Adjustment3 = .Adjustments.Item(3)
                ShapeData.Adjustment4 = .Adjustments.Item(4)
                ShapeData.HorizontalFlip = .HorizontalFlip
                ShapeData.VerticalFlip = .VerticalFlip
                ' For msoType 9, the adjustment slots are replaced by the first and second
                ' coordinates of nodes 1 and 2, and the arrowhead and dash settings are copied.
                If ShapeData.msoType = 9 Then
                    ShapeData.Adjustment1 = .Nodes.Item(1).Points(1, 1)
                    ShapeData.Adjustment2 = .Nodes.Item(1).Points(1, 2)
                    ShapeData.Adjustment3 = .Nodes.Item(2).Points(1, 1)
                    ShapeData.Adjustment4 = .Nodes.Item(2).Points(1, 2)
                    ShapeData.BeginArrowheadLength = .Line.BeginArrowheadLength
                    ShapeData.BeginArrowheadStyle = .Line.BeginArrowheadStyle
                    ShapeData.BeginArrowheadWidth = .Line.BeginArrowheadWidth
                    ShapeData.EndArrowheadLength = .Line.EndArrowheadLength
                    ShapeData.EndArrowheadStyle = .Line.EndArrowheadStyle
                    ShapeData.EndArrowheadWidth = .Line.EndArrowheadWidth
                    ShapeData.DashStyle = .Line.DashStyle
                ElseIf ShapeData.msoType = 17 Then
                ElseIf ShapeData.msoType = 4 Then
                ElseIf ShapeData.msoType = 13 And bHasPicture Then
                    ' With its flag set, an msoType 13 shape goes to an image file through
                    ' SaveShapeAsPic, an msoType 3 shape through SaveChartAsPic, and an msoType 1
                    ' shape adds its AutoShapeType. Types 17 and 4 take no extra fields.
                    SaveShapeAsPic(CurrentSheet, lIndex)
                ElseIf ShapeData.msoType = 1 And bHasAutoShape Then
                    ShapeData.AutoShapeType = .AutoShapeType
                ElseIf ShapeData.msoType = 3 And bHasChart Then
                    SaveChartAsPic(CurrentSheet, lIndex)
                End If
                ShapeData.szShapeTopLeftCellAddress = .TopLeftCell.Address()
                ' Top and Left are sheet coordinates in points; unlike cell positions, they are
                ' not offset by the selection origin.
                ShapeData.ShapeTopPos = .Top
                ShapeData.ShapeLeftPos = .Left
            End With
            ' Reset first because a shape without a text frame raises an error on the next line;
            ' that error is skipped, and the previous shape's length would otherwise remain.
            lLen = 0
            lLen = Microsoft.VisualBasic.Len(CurrentSheet.Shapes.Item(lIndex).TextFrame.Characters.Text)
            If lLen > 0 Then
                With CurrentSheet.Shapes.Item(lIndex).TextFrame.Characters.Font
                    ShapeData.font.bHasText = True
                    ShapeData.font.bBold = .Bold
                    ShapeData.font.bItalic = .Italic
                    ShapeData.font.lUnderline = .Underline
                    ShapeData.font.Strikethrough = .Strikethrough
                    ShapeData.font.Subscript = .Subscript
                    ShapeData.font.Superscript = .Superscript
                    ShapeData.font.dbHeight = .Size
                    ShapeData.font.lColor = .Color
                    ShapeData.font.szTypeface = .Name
                    With CurrentSheet.Shapes.Item(lIndex).TextFrame
                        ShapeData.MarginTop = .MarginTop
                        ShapeData.MarginLeft = .MarginLeft
                        ShapeData.MarginBottom = .MarginBottom
                        ShapeData.MarginRight = .MarginRight
                        ShapeData.HorizontalAlignment = .HorizontalAlignment
                        ShapeData.VerticalAlignment = .VerticalAlignment
                        ShapeData.Orientation = .Orientation
                        ShapeData.ReadingOrder = .ReadingOrder
                        ShapeData.AutoSize = .AutoSize
                        ShapeData.AutoMargins = .AutoMargins
                    End With
                End With
            Else
                ShapeData.font.bHasText = False
            End If
            ' A shape whose type has its option turned off gets no TransShape record; other types
            ' are written regardless of the options.
            If ShapeData.msoType = 13 And Not bHasPicture Then defaultWrite =False

            If ShapeData.msoType = 1 And Not bHasAutoShape Then defaultWrite =False

            If ShapeData.msoType = 3 And Not bHasChart Then defaultWrite =False

            If defaultWrite Then
                ' Zeroing and then copying fills the whole record slot, and the position moves by
                ' the same SizeOf that the mapping size was computed with.
                ZeroMemory(MapFilePos, Runtime.Interopservices.Marshal.SizeOf(ShapeData))
                CopyStructToMem(MapFilePos, ShapeData)
                MapFilePos = MapFilePos + Runtime.Interopservices.Marshal.SizeOf(ShapeData)
            End If
            ' A text record depends only on the shape having text and on bHasAutoShape, not on the
            ' shape's type or on whether its TransShape was written.
            If lLen > 0 And bHasAutoShape Then
                InitShapeText(ShapeText)
                Dim I As Short
                Dim k As Short = 0
                ' Bytes in the default ANSI code page. Writing past index 160 raises errors that
                ' are skipped, so longer text is cut at the buffer's end.
                szText = System.Text.Encoding.Default.GetBytes(CurrentSheet.Shapes.Item(lIndex).TextFrame.Characters.Text)
                For I = 0 To UBound(szText)
                    ShapeText.szText(k) = szText(I)
                    k = k + 1
                Next
                ZeroMemory(MapFilePos, Runtime.Interopservices.Marshal.SizeOf(ShapeText))
                CopyStructToMem(MapFilePos, ShapeText)
                MapFilePos = MapFilePos + Runtime.Interopservices.Marshal.SizeOf(ShapeText)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Derives a number from a cell's local number format. It returns -1 when the format is empty,
    ''' has no 0, or is nothing but "0."; 0 when it has a 0 but no "0."; and otherwise the length of
    ''' what remains after removing underscores and every "0." and trimming. So 0.00 gives 2, 0
    ''' gives 0, General gives -1, and #,##0.00 gives 6 because #,##00 is left.
    ''' </summary>
    Function GetCellUnit(ByVal szCellFormatUnit As String) As Integer
        On Error GoTo LocalErrHdl
        ' A Nothing argument compares equal to an empty string in VB, so it also returns -1 here.
        If szCellFormatUnit = "" Or Not szCellFormatUnit.Length > 0 Then
            GetCellUnit = -1
            Exit Function
        End If
        If szCellFormatUnit.Contains("0")  Then
        Else
            GetCellUnit = -1
            Exit Function
        End If
        ' Underscores are removed before the test, so 0.00_ is handled like 0.00.
        szCellFormatUnit = Microsoft.VisualBasic.Replace(szCellFormatUnit, "_", "")
        If szCellFormatUnit.Contains("0.") Then
            szCellFormatUnit = Microsoft.VisualBasic.Replace(szCellFormatUnit, "0.", "")
            If szCellFormatUnit = "" Or Not szCellFormatUnit.Length > 0 Then
                GetCellUnit = -1
                Exit Function
            End If
            GetCellUnit = szCellFormatUnit.Trim.Length
        Else
            GetCellUnit = 0
        End If
        Exit Function
        LocalErrHdl:
        GetCellUnit = -1
    End Function

    ''' <summary>
    ''' Writes the selected range, or the whole used range, into a newly opened shared-memory
    ''' mapping. It sizes the mapping for every cell slot, every shape and every shape with text,
    ''' then writes the header. It walks the range row by row, creating a TransCell for each visible
    ''' cell with a fill, pattern, border or text, then rewrites the header with the cell count and
    ''' appends the shapes through WriteShapes. Afterwards it sends the collected font names with
    ''' WM_USEFONTS, releases the view and handle, and hides the progress window. Errors are skipped
    ''' throughout by On Error Resume Next.
    ''' </summary>
    Public Sub TransAllDataToAcad(ByVal bselected As Boolean)
        On Error Resume Next
        Dim objRange, cellRange, expandRange, curRange As Excel.Range
        Dim y, x, k, LastExpandCol, IndexCol, IndexChars, lIndexChars, CharPos As Integer
        Dim bBorderless, bBlankCell, bRunHasText As Boolean
        Dim bNeedMerge, bhide, bHideExpand As Boolean
        Dim beginTop, beginLeft As Double
        Dim MapSharedMemFilePos As Long
        Dim CurSheet As Excel.Worksheet
        Dim S_Cell As TransCell
        Dim S_Shape As TransShape
        Dim S_Text As TransText
        Dim firaddr As String = ""
        Dim ExpandBegin As Boolean
        Dim expandAddr As String = ""
        Dim expandWidth As Double
        Dim textBytes() As Byte
        Dim fontsName As String = ""
        ' firaddr records the selection's address for the header; in the used-range case it stays
        ' empty.
        If bselected Then
            curRange = oXL.XlsApp.Selection
            CurSheet = oXL.XlsApp.ActiveSheet
            firaddr = curRange.Address()
        Else
            curRange = oXL.XlsApp.ActiveSheet.UsedRange
            CurSheet = oXL.XlsApp.ActiveSheet
            firaddr = ""
        End If
        If curRange.Rows.Count = 0 Or curRange.Columns.Count = 0 Then Exit Sub
        ' With a selection, coordinates are later made relative to its first cell. For the used
        ' range they stay sheet-relative, even when the used range does not start at A1.
        If bselected Then
            beginLeft = curRange.Cells(1, 1).Left
            beginTop = curRange.Cells(1, 1).Top
        Else
            beginLeft = 0
            beginTop = 0
        End If
        m_Frm_Prog.Show()
        ' One step per cell, hidden or not, plus the starting value: a 10 by 5 range gives a
        ' Maximum of 51, starting at 1 and reaching 51 after the last cell.
        m_Frm_Prog.ProgressBar.Minimum = 1
        m_Frm_Prog.ProgressBar.Maximum = curRange.Columns.Count * curRange.Rows.Count + 1
        m_Frm_Prog.ProgressBar.Value = 1
        m_Frm_Prog.Lbl_RC.Text = curRange.Rows.Count & "  X " & curRange.Columns.Count
        m_Frm_Prog.Lbl_RC.Refresh()
        Application.DoEvents()
        ' The status bar state is saved here and restored once the export completes.
        Dim ViewState As Boolean = oXL.XlsApp.DisplayStatusBar
        oXL.XlsApp.DisplayStatusBar = True
        Dim S_Header As HeaderInfo
        S_Header.path = oXL.XlsApp.ActiveWorkbook.FullName
        S_Header.sheet = CurSheet.Name
        S_Header.selectAddr = firaddr
        S_Header.bselected = bselected
        S_Header.lrows = curRange.Rows.Count
        S_Header.lcols = curRange.Columns.Count
        S_Header.lShapes = CurSheet.Shapes.Count
        S_Header.lCells = 0
        S_Header.lShapesHasText = 0
        ' Shapes whose frame text has at least one character are counted, so that the mapping can
        ' hold one TransText per such shape.
        For y = 1 To S_Header.lShapes
            k = Microsoft.VisualBasic.Len(CurSheet.Shapes.Item(y).TextFrame.Characters.Text)
            If k > 0 Then
                S_Header.lShapesHasText = S_Header.lShapesHasText + 1
            End If
        Next
        ' This sum is used only as a zero check before the mapping is requested; the size actually
        ' passed to CreateMap is computed with Marshal.SizeOf.
        Dim maxMapSize As Integer = S_Header.lrows * S_Header.lcols * Microsoft.VisualBasic.Len(S_Cell) _
                                    + Microsoft.VisualBasic.Len(S_Header) _
                                    + S_Header.lShapes * Microsoft.VisualBasic.Len(S_Shape) _
                                    + S_Header.lShapesHasText * Microsoft.VisualBasic.Len(S_Text)
        If maxMapSize = 0 Then
            MsgBox("Out of memory!")
            Exit Sub
        End If
        ' Mapping size = cells * SizeOf(TransCell) + SizeOf(HeaderInfo) + shapes *
        ' SizeOf(TransShape) + shapes with text * SizeOf(TransText). A 10 by 5 range with 3
        ' shapes, 1 of them with text, reserves 50 cell slots, one header, 3 shape slots and 1
        ' text slot, however many cells later turn out blank or shapes are excluded. y holds
        ' CreateMap's result here before the row loop reuses it as a row counter.
        y = CreateMap(S_Header.lrows * S_Header.lcols * Runtime.Interopservices.Marshal.SizeOf(S_Cell) _
                            + Runtime.Interopservices.Marshal.SizeOf(S_Header) _
                            + S_Header.lShapes * Runtime.Interopservices.Marshal.SizeOf(S_Shape) _
                            + S_Header.lShapesHasText * Runtime.Interopservices.Marshal.SizeOf(S_Text))
        ' When CreateMap returns 0, the workspace is saved and Excel is closed before returning.
        If y = 0 Then
            oXL.XlsApp.SaveWorkspace()
            oXL.XlsApp.Quit()
            Exit Sub
        End If
        ' The header goes in first so that the records start right after it; lCells is still 0 at
        ' this point and is corrected at the end.
        ZeroMemory(MapAddress, Runtime.Interopservices.Marshal.SizeOf(S_Header))
        CopyStructToMem(MapAddress, S_Header)
        MapSharedMemFilePos = MapAddress + Runtime.Interopservices.Marshal.SizeOf(S_Header)

        ' Screen updating stays off for the whole cell walk and is switched back on after the
        ' shapes are written.
        oXL.XlsApp.ScreenUpdating = False
        For y = 1 To S_Header.lrows

            ' A hidden row hides every cell in it, whatever the state of its columns.
            bHideExpand = False
            If curRange.Rows(y).Hidden Then
                bHideExpand = True
            End If
            ' Center-across-selection runs are restarted for each row, so a run begun at the end
            ' of one row is not continued in the next.
            ExpandBegin = False
            For x = 1 To S_Header.lcols
                m_Frm_Prog.ProgressBar.Value = m_Frm_Prog.ProgressBar.Value + 1
                bhide = False
                If curRange.Columns(x).Hidden Then 
                    bhide = True
                End If
                ' Hidden cells are neither read nor written, but they still advance the progress
                ' bar.
                If bhide Or bHideExpand Then
                    S_Cell.bHide = True
                Else
                    S_Cell.bHide = False
                End If
                If Not S_Cell.bHide Then
                    ' bBlankCell stays True only while nothing drawable has been found: no fill,
                    ' pattern, border or text. A cell that ends with bBlankCell True is marked
                    ' bBlank and gets no record. bBorderless is cleared only by borders and finally
                    ' becomes bNoBorder.
                    bBlankCell = True
                    bBorderless = True
                    ' Item(y, x) is relative to curRange, so y and x index the exported range
                    ' rather than the sheet.
                    cellRange = curRange.Item(y, x)
                    InitCellStruct(S_Cell)
                    objRange = cellRange
                    S_Cell.szAddress = objRange.Address()
                    S_Cell.lOrientation = objRange.Orientation()
                    ' With shading off, the interior color is forced to white, so it cannot mark
                    ' the cell as non-blank.
                    If bHasShading Then
                        S_Cell.interior.color = objRange.Interior.Color
                    Else
                        S_Cell.interior.color = &HFFFFFF
                    End If
                    If S_Cell.interior.color <> &HFFFFFF Then
                        bBlankCell = False 
                        S_Cell.bHaveBkColor = True
                    Else
                        S_Cell.bHaveBkColor = False
                    End If
                    ' ColorIndex is copied whether or not shading is enabled.
                    S_Cell.interior.ColorIndex = objRange.Interior.ColorIndex()
                    ' A solid interior is governed by bHasShading and any other pattern by
                    ' bHasPattern; when the relevant option is off, -4142 is stored.
                    If objRange.Interior.Pattern = Excel.XlPattern.xlPatternSolid Then
                        If bHasShading Then
                            S_Cell.interior.Pattern = objRange.Interior.Pattern()
                            S_Cell.interior.PatternColor = objRange.Interior.Color()
                            S_Cell.interior.PatternColorIndex = objRange.Interior.ColorIndex()
                        Else
                            S_Cell.interior.Pattern = -4142
                        End If
                    Else
                        If bHasPattern Then
                            S_Cell.interior.Pattern = objRange.Interior.Pattern()
                            S_Cell.interior.PatternColor = objRange.Interior.PatternColor()
                            S_Cell.interior.PatternColorIndex = objRange.Interior.PatternColorIndex()
                        Else
                            S_Cell.interior.Pattern = -4142
                        End If
                    End If
                    ' Any stored pattern other than -4142 makes the cell drawable, so a solid fill
                    ' counts through both the color test and the pattern test.
                    If S_Cell.interior.Pattern <> -4142 Then
                        bBlankCell = False
                    End If
                    ' For a cell outside any merge, MergeArea is the cell itself, so its address
                    ' equals szAddress and its width equals the cell width.
                    S_Cell.szMergeAddress = objRange.MergeArea.Address()
                    S_Cell.dbMergeWidth = objRange.MergeArea.Width()
                    S_Cell.dbWidth = objRange.Width()
                    S_Cell.dbHeight = objRange.Height()
                    S_Cell.cellUnit = GetCellUnit(objRange.NumberFormatLocal.ToString)
                    If bHasBorder Then
                        ' Of the cells in a merge, only the top-left one takes the borders and
                        ' size of the whole merge area. $B$2 in $B$2:$D$3 matches because the
                        ' merge address begins with the cell address, while $C$2 does not.
                        If Trim(S_Cell.szMergeAddress) <> Trim(S_Cell.szAddress) Then
                            If Microsoft.VisualBasic.Left(Microsoft.VisualBasic.Trim(S_Cell.szMergeAddress), Microsoft.VisualBasic.Len(Microsoft.VisualBasic.Trim(S_Cell.szAddress))) = Microsoft.VisualBasic.Trim(S_Cell.szAddress) Then
                                S_Cell.borders.edgeTop.lType = objRange.MergeArea.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle
                                If S_Cell.borders.edgeTop.lType <> -4142 Then
                                    S_Cell.borders.edgeTop.lColor = objRange.MergeArea.Borders(Excel.XlBordersIndex.xlEdgeTop).Color()
                                    S_Cell.borders.edgeTop.lWeight = objRange.MergeArea.Borders(Excel.XlBordersIndex.xlEdgeTop).Weight()
                                    bBlankCell = False
                                    bBorderless = False
                                End If
                                S_Cell.borders.edgeLeft.lType = objRange.MergeArea.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle()
                                If S_Cell.borders.edgeLeft.lType <> -4142 Then
                                    S_Cell.borders.edgeLeft.lColor = objRange.MergeArea.Borders(Excel.XlBordersIndex.xlEdgeLeft).Color()
                                    S_Cell.borders.edgeLeft.lWeight = objRange.MergeArea.Borders(Excel.XlBordersIndex.xlEdgeLeft).Weight()
                                    bBlankCell = False
                                    bBorderless = False
                                End If
                                S_Cell.borders.edgeBottom.lType = objRange.MergeArea.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle
                                If S_Cell.borders.edgeBottom.lType <> -4142 Then
                                    S_Cell.borders.edgeBottom.lColor = objRange.MergeArea.Borders(Excel.XlBordersIndex.xlEdgeBottom).Color()
                                    S_Cell.borders.edgeBottom.lWeight = objRange.MergeArea.Borders(Excel.XlBordersIndex.xlEdgeBottom).Weight()
                                    bBlankCell = False
                                    bBorderless = False
                                End If
                                S_Cell.borders.edgeRight.lType = objRange.MergeArea.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle()
                                If S_Cell.borders.edgeRight.lType <> -4142 Then
                                    S_Cell.borders.edgeRight.lColor = objRange.MergeArea.Borders(Excel.XlBordersIndex.xlEdgeRight).Color()
                                    S_Cell.borders.edgeRight.lWeight = objRange.MergeArea.Borders(Excel.XlBordersIndex.xlEdgeRight).Weight()
                                    bBlankCell = False
                                    bBorderless = False
                                End If
                                S_Cell.borders.diagonalDown.lType = objRange.MergeArea.Borders(Excel.XlBordersIndex.xlDiagonalDown).LineStyle()
                                If S_Cell.borders.diagonalDown.lType <> -4142 Then
                                    S_Cell.borders.diagonalDown.lColor = objRange.MergeArea.Borders(Excel.XlBordersIndex.xlDiagonalDown).Color()
                                    S_Cell.borders.diagonalDown.lWeight = objRange.MergeArea.Borders(Excel.XlBordersIndex.xlDiagonalDown).Weight()
                                    bBlankCell = False
                                    bBorderless = False
                                End If
                                S_Cell.borders.diagonalUp.lType = objRange.MergeArea.Borders(Excel.XlBordersIndex.xlDiagonalUp).LineStyle()
                                If S_Cell.borders.diagonalUp.lType <> -4142 Then
                                    S_Cell.borders.diagonalUp.lColor = objRange.MergeArea.Borders(Excel.XlBordersIndex.xlDiagonalUp).Color()
                                    S_Cell.borders.diagonalUp.lWeight = objRange.MergeArea.Borders(Excel.XlBordersIndex.xlDiagonalUp).Weight()
                                    bBlankCell = False
                                    bBorderless = False
                                End If
                                S_Cell.dbWidth = objRange.MergeArea.Width()
                                S_Cell.dbHeight = objRange.MergeArea.Height()
                            Else
                                S_Cell.borders.diagonalUp.lType = -4142
                                S_Cell.borders.diagonalDown.lType = -4142
                                S_Cell.borders.edgeTop.lType = -4142
                                S_Cell.borders.edgeLeft.lType = -4142
                                S_Cell.borders.edgeBottom.lType = -4142
                                S_Cell.borders.edgeRight.lType = -4142
                                S_Cell.interior.Pattern = -4142
                                S_Cell.interior.color = &HFFFFFF
                                S_Cell.bHaveBkColor = False
                                S_Cell.bNoBorder = True
                            End If
                        Else
                            ' An unmerged cell takes each of its six borders directly; a style
                            ' other than -4142 also copies the color and weight and marks the cell
                            ' as bordered.
                            S_Cell.borders.diagonalDown.lType = objRange.Borders.Item(Excel.XlBordersIndex.xlDiagonalDown).LineStyle()
                            If S_Cell.borders.diagonalDown.lType <> -4142 Then
                                S_Cell.borders.diagonalDown.lColor = objRange.Borders.Item(Excel.XlBordersIndex.xlDiagonalDown).Color()
                                S_Cell.borders.diagonalDown.lWeight = objRange.Borders.Item(Excel.XlBordersIndex.xlDiagonalDown).Weight()
                                bBlankCell = False
                                bBorderless = False
                            End If
                            S_Cell.borders.diagonalUp.lType = objRange.Borders.Item(Excel.XlBordersIndex.xlDiagonalUp).LineStyle()
                            If S_Cell.borders.diagonalUp.lType <> -4142 Then
                                S_Cell.borders.diagonalUp.lColor = objRange.Borders.Item(Excel.XlBordersIndex.xlDiagonalUp).Color()
                                S_Cell.borders.diagonalUp.lWeight = objRange.Borders.Item(Excel.XlBordersIndex.xlDiagonalUp).Weight()
                                bBlankCell = False
                                bBorderless = False
                            End If
                            S_Cell.borders.edgeTop.lType = objRange.Borders.Item(Excel.XlBordersIndex.xlEdgeTop).LineStyle()
                            If S_Cell.borders.edgeTop.lType <> -4142 Then
                                S_Cell.borders.edgeTop.lColor = objRange.Borders.Item(Excel.XlBordersIndex.xlEdgeTop).Color()
                                S_Cell.borders.edgeTop.lWeight = objRange.Borders.Item(Excel.XlBordersIndex.xlEdgeTop).Weight()
                                bBlankCell = False
                                bBorderless = False
                            End If
                            S_Cell.borders.edgeLeft.lType = objRange.Borders.Item(Excel.XlBordersIndex.xlEdgeLeft).LineStyle()
                            If S_Cell.borders.edgeLeft.lType <> -4142 Then
                                S_Cell.borders.edgeLeft.lColor = objRange.Borders.Item(Excel.XlBordersIndex.xlEdgeLeft).Color()
                                S_Cell.borders.edgeLeft.lWeight = objRange.Borders.Item(Excel.XlBordersIndex.xlEdgeLeft).Weight()
                                bBlankCell = False
                                bBorderless = False
                            End If
                            S_Cell.borders.edgeBottom.lType = objRange.Borders.Item(Excel.XlBordersIndex.xlEdgeBottom).LineStyle()
                            If S_Cell.borders.edgeBottom.lType <> -4142 Then
                                S_Cell.borders.edgeBottom.lColor = objRange.Borders.Item(Excel.XlBordersIndex.xlEdgeBottom).Color()
                                S_Cell.borders.edgeBottom.lWeight = objRange.Borders.Item(Excel.XlBordersIndex.xlEdgeBottom).Weight()
                                bBlankCell = False
                                bBorderless = False
                            End If
                            S_Cell.borders.edgeRight.lType = objRange.Borders.Item(Excel.XlBordersIndex.xlEdgeRight).LineStyle()
                            If S_Cell.borders.edgeRight.lType <> -4142 Then
                                S_Cell.borders.edgeRight.lColor = objRange.Borders.Item(Excel.XlBordersIndex.xlEdgeRight).Color()
                                S_Cell.borders.edgeRight.lWeight = objRange.Borders.Item(Excel.XlBordersIndex.xlEdgeRight).Weight()
                                bBlankCell = False
                                bBorderless = False
                            End If
                            ' When the next column is hidden, the right border is taken across the
                            ' hidden run: first from this cell's Borders.Item(2), and if that is
                            ' -4142, from Borders.Item(1) of the first visible cell after the run.
                            ' With C and D hidden after B, the record for B gets B's Item(2)
                            ' border or else E's Item(1) border. Setting IndexCol to lcols ends
                            ' the scan at that visible cell.
                            bNeedMerge = False
                            If curRange.Columns(x + 1).Hidden = True Then
                                expandRange = curRange.Item(y, x + 1)
                                For IndexCol = x + 1 To S_Header.lcols
                                    expandRange = curRange.Item(y, IndexCol)
                                    If curRange.Columns(IndexCol).Hidden = True Then
                                        If Not bNeedMerge Then
                                            bNeedMerge = True
                                            S_Cell.borders.edgeRight.lType = objRange.Borders.Item(2).LineStyle()
                                            S_Cell.borders.edgeRight.lColor = objRange.Borders.Item(2).Color()
                                            S_Cell.borders.edgeRight.lWeight = objRange.Borders.Item(2).Weight()
                                            bBlankCell = False
                                            bBorderless = False
                                        End If
                                    Else
                                        If bNeedMerge Then
                                            If S_Cell.borders.edgeRight.lType = -4142 Then
                                                S_Cell.borders.edgeRight.lType = expandRange.Borders.Item(1).LineStyle()
                                                S_Cell.borders.edgeRight.lColor = expandRange.Borders.Item(1).Color()
                                                S_Cell.borders.edgeRight.lWeight = expandRange.Borders.Item(1).Weight()
                                                bBlankCell = False
                                                bBorderless = False
                                            End If
                                            IndexCol = S_Header.lcols
                                        End If
                                    End If
                                Next IndexCol
                            End If
                        End If
                    Else
                        ' With borders turned off, every border style is -4142 and bBorderless
                        ' stays True.
                        S_Cell.borders.diagonalUp.lType = -4142
                        S_Cell.borders.diagonalDown.lType = -4142
                        S_Cell.borders.edgeTop.lType = -4142
                        S_Cell.borders.edgeLeft.lType = -4142
                        S_Cell.borders.edgeBottom.lType = -4142
                        S_Cell.borders.edgeRight.lType = -4142
                        S_Cell.bNoBorder = True
                    End If
                    S_Cell.row = y
                    S_Cell.col = x
                    ' bNoBorder ends up as bBorderless whatever was assigned above: True exactly
                    ' when no border other than -4142 was read.
                    S_Cell.bNoBorder = bBorderless
                    ' Range.Text is the displayed, formatted text, so a cell that displays nothing
                    ' carries no text. With bHasText off, all text and font data are skipped.
                    If Microsoft.VisualBasic.Len(objRange.Text) > 0 And bHasText Then
                        S_Cell.bWrapText = objRange.WrapText()
                        ' A cell without a comment raises an error here that is skipped, leaving
                        ' szComment as the empty string set by InitCellStruct.
                        S_Cell.szComment = Microsoft.VisualBasic.Trim(objRange.Comment.Text())
                        ' VB strings have no escapes, so this turns each pair of backslashes into
                        ' four: a\\b becomes a\\\\b, while a single backslash is unchanged.
                        S_Cell.szComment = Replace(S_Cell.szComment, "\\", "\\\\")
                        S_Cell.font.bBold = objRange.Font.Bold
                        S_Cell.font.bItalic = objRange.Font.Italic
                        S_Cell.font.lUnderline = objRange.Font.Underline
                        S_Cell.font.Strikethrough = objRange.Font.Strikethrough
                        S_Cell.font.Subscript = objRange.Font.Subscript
                        S_Cell.font.Superscript = objRange.Font.Superscript
                        S_Cell.font.dbHeight = objRange.Font.Size
                        S_Cell.font.lColor = objRange.Font.Color
                        S_Cell.font.szTypeface = Trim(objRange.Font.Name)
                        ' fontsName collects distinct typefaces, each preceded by ??, as in
                        ' ??Arial??Courier New. InStr checks for a substring, so Arial is not
                        ' added after Arial Black.
                        If Microsoft.VisualBasic.Len(Trim(objRange.Font.Name)) > 0 Then
                            If InStr(fontsName,Trim(objRange.Font.Name)) = 0 Then
                                fontsName = fontsName & "??" & Trim(objRange.Font.Name)
                            End If
                        End If
                        ' Bytes in the system default ANSI code page. cell_orig_text has the same
                        ' length, and writes past its end are skipped as errors.
                        textBytes = System.Text.Encoding.Default.GetBytes(objRange.Text)
                        lIndexChars = 0
                        Dim cell_orig_text(UBound(textBytes)) As Byte
                        Dim chars As Excel.Characters
                        Dim fontsub, fontsupe As Boolean
                        Dim nCompare As Integer
                        Dim IndexFonts As Integer = 0
                            ' The first loop finds the first character whose typeface differs from
                            ' the cell font; StrComp's nonzero result counts as True. If no
                            ' character differs, the For ends with CharPos at Count + 1 and the
                            ' run loop below does nothing.
                            CharPos = 1
                            For CharPos = 1 To objRange.Characters.Count
                                chars = objRange.Characters(CharPos, 1)
                                If  StrComp(Microsoft.VisualBasic.Trim(S_Cell.font.szTypeface), Microsoft.VisualBasic.Trim(chars.Font.Name)) Then
                                    Exit For
                                End If
                            Next
                            ' A new run starts wherever a character's typeface differs from the
                            ' previous run's, so bold or size changes alone start no run. With
                            ' cell font Arial and text aXYb where X and Y use Symbol, run 0 starts
                            ' at 2 with Symbol and run 1 at 4 with Arial. At most 32 runs are
                            ' kept.
                            For CharPos = CharPos To objRange.Characters.Count
                                chars = objRange.Characters(CharPos, 1)
                                If IndexFonts = 0  Then
                                    ' The first comparison uses fonts(0), which InitCellStruct set
                                    ' to Arial. So if the cell font is something else and the
                                    ' first differing character is in Arial, no run starts at that
                                    ' character.
                                    nCompare = StrComp(Microsoft.VisualBasic.Trim(S_Cell.fonts(0).szTypeface), Microsoft.VisualBasic.Trim(chars.Font.Name))
                                Else
                                    nCompare = StrComp(Microsoft.VisualBasic.Trim(S_Cell.fonts(IndexFonts-1).szTypeface), Microsoft.VisualBasic.Trim(chars.Font.Name))
                                End If
                                If nCompare <> 0 Then
                                    If IndexFonts > 31 Then 
                                        Exit For
                                    End If
                                    S_Cell.charsfontpos(IndexFonts) = CharPos
                                    With chars
                                        S_Cell.fonts(IndexFonts).bBold = .Font.Bold
                                        S_Cell.fonts(IndexFonts).bItalic = .Font.Italic
                                        S_Cell.fonts(IndexFonts).lUnderline = .Font.Underline
                                        S_Cell.fonts(IndexFonts).Strikethrough = .Font.Strikethrough
                                        S_Cell.fonts(IndexFonts).Subscript = .Font.Subscript
                                        S_Cell.fonts(IndexFonts).Superscript = .Font.Superscript
                                        S_Cell.fonts(IndexFonts).dbHeight = .Font.Size
                                        S_Cell.fonts(IndexFonts).lColor = .Font.Color
                                        S_Cell.fonts(IndexFonts).szTypeface = Trim(.Font.Name)
                                        If Microsoft.VisualBasic.Len(Trim(.Font.Name)) > 0 Then
                                            If InStr(fontsName,Trim(.Font.Name)) = 0 Then
                                                fontsName = fontsName & "??" & Trim(.Font.Name)
                                            End If
                                        End If
                                    End With
                                    IndexFonts = IndexFonts + 1
                                End If
                            Next
                            CharPos = 1                         
                            ' Each character is taken as two bytes of textBytes: the plain branch copies
                            ' two bytes and the For step moves past them. CharPos and IndexChars
                            ' therefore stay in step only when every character is two bytes in the
                            ' default code page.
                            For IndexChars = 0 To UBound(textBytes)
                                chars = objRange.Characters(CharPos, 2)
                                ' For "m2" (Latin or Cyrillic m) whose "2" is subscript or
                                ' superscript while the cell font is not: the first two bytes are
                                ' kept, a fixed byte pair is written, and four bytes of textBytes are
                                ' consumed. Otherwise all four bytes are copied unchanged. Either
                                ' way, CharPos moves two characters.
                                If chars.Text = "m2" Or chars.Text = "м2" Then
                                    CharPos = CharPos + 1
                                    Dim nextChar As Excel.Characters
                                    nextChar = objRange.Characters(CharPos, 1)
                                    fontsub = nextChar.Font.Subscript
                                    fontsupe = nextChar.Font.Superscript
                                    ' The substitution applies only when the 2 is subscript while
                                    ' the cell font is not; cells that are subscript as a whole
                                    ' keep the characters as typed.
                                    If fontsub And (fontsub<>S_Cell.font.Subscript) Then
                                        cell_orig_text(lIndexChars) = textBytes(IndexChars)
                                        lIndexChars = lIndexChars + 1
                                        cell_orig_text(lIndexChars) = textBytes(IndexChars + 1)
                                        lIndexChars = lIndexChars + 1
                                        cell_orig_text(lIndexChars) = &H82
                                        lIndexChars = lIndexChars + 1
                                        cell_orig_text(lIndexChars) = &H20
                                        lIndexChars = lIndexChars + 1
                                        ' Three here plus the For step consume the four bytes of m
                                        ' and 2.
                                        IndexChars = IndexChars + 3
                                    ElseIf fontsupe And (fontsupe<>S_Cell.font.Superscript) Then
                                        cell_orig_text(lIndexChars) = textBytes(IndexChars)
                                        lIndexChars = lIndexChars + 1
                                        cell_orig_text(lIndexChars) = textBytes(IndexChars + 1)
                                        lIndexChars = lIndexChars + 1
                                        cell_orig_text(lIndexChars) = &HB2
                                        lIndexChars = lIndexChars + 1
                                        cell_orig_text(lIndexChars) = &H0
                                        lIndexChars = lIndexChars + 1
                                        IndexChars = IndexChars + 3
                                    Else
                                        cell_orig_text(lIndexChars) = textBytes(IndexChars)
                                        lIndexChars = lIndexChars + 1
                                        IndexChars = IndexChars + 1
                                        cell_orig_text(lIndexChars) = textBytes(IndexChars)
                                        lIndexChars = lIndexChars + 1
                                        IndexChars = IndexChars + 1
                                        cell_orig_text(lIndexChars) = textBytes(IndexChars)
                                        lIndexChars = lIndexChars + 1
                                        IndexChars = IndexChars + 1
                                        cell_orig_text(lIndexChars) = textBytes(IndexChars)
                                        lIndexChars = lIndexChars + 1
                                    End If
                                ElseIf chars.Text = "m3" Or chars.Text = "м3" Then
                                    CharPos = CharPos + 1
                                    Dim nextChar As Excel.Characters
                                    nextChar = objRange.Characters(CharPos, 1)
                                    fontsupe = nextChar.Font.Superscript
                                    ' For m3, only superscript is checked.
                                    If fontsupe And (fontsupe<>S_Cell.font.Superscript) Then
                                        cell_orig_text(lIndexChars) = textBytes(IndexChars)
                                        lIndexChars = lIndexChars + 1
                                        cell_orig_text(lIndexChars) = textBytes(IndexChars + 1)
                                        lIndexChars = lIndexChars + 1
                                        cell_orig_text(lIndexChars) = &HB3
                                        lIndexChars = lIndexChars + 1
                                        cell_orig_text(lIndexChars) = &H0
                                        lIndexChars = lIndexChars + 1
                                        IndexChars = IndexChars + 3
                                    Else
                                        cell_orig_text(lIndexChars) = textBytes(IndexChars)
                                        lIndexChars = lIndexChars + 1
                                        IndexChars = IndexChars + 1
                                        cell_orig_text(lIndexChars) = textBytes(IndexChars)
                                        lIndexChars = lIndexChars + 1
                                        IndexChars = IndexChars + 1
                                        cell_orig_text(lIndexChars) = textBytes(IndexChars)
                                        lIndexChars = lIndexChars + 1
                                        IndexChars = IndexChars + 1
                                        cell_orig_text(lIndexChars) = textBytes(IndexChars)
                                        lIndexChars = lIndexChars + 1
                                    End If
                                Else
                                    cell_orig_text(lIndexChars) = textBytes(IndexChars)
                                    lIndexChars = lIndexChars + 1
                                    IndexChars = IndexChars + 1
                                    cell_orig_text(lIndexChars) = textBytes(IndexChars)
                                    lIndexChars = lIndexChars + 1
                                End If
                                ' One character per pass, plus one more in the m2 and m3 branches,
                                ' which handle two characters.
                                CharPos = CharPos + 1
                            Next
                        lIndexChars = 0
                        ' Copies the rebuilt text into the record. Bytes past the end of szText
                        ' raise errors that are skipped, so long text is cut.
                        For IndexChars = 0 To UBound(cell_orig_text)
                            S_Cell.szText(lIndexChars) = cell_orig_text(IndexChars)
                            lIndexChars = lIndexChars + 1
                        Next
                        ' Any displayed text makes the cell drawable.
                        bBlankCell = False
                    End If
                    ' Alignment, indent and position are read only for cells that will be written.
                    If Not bBlankCell Then
                        S_Cell.lHorizontalAlignment = objRange.HorizontalAlignment()
                        expandRange = curRange.Item(y, x + 1)
                        ' A center-across-selection cell followed by an empty cell starts a run.
                        ' Take B2 with text, C2 and D2 empty and center-across, and E2 not: the
                        ' widths of C and D are added to dbMergeWidth, szMergeAddress becomes
                        ' $B$2:$D$2, and expandWidth keeps that width for later cells of the run.
                        ' If the run reaches the end of the range, szMergeAddress stays the cell's
                        ' own merge address while dbMergeWidth includes the added widths.
                        If S_Cell.lHorizontalAlignment = Excel.XlHAlign.xlHAlignCenterAcrossSelection And Microsoft.VisualBasic.Len(expandRange.Text) = 0 Then
                            If Not ExpandBegin Then
                                ExpandBegin = True
                                If Microsoft.VisualBasic.Len(objRange.Text) <> 0 And Not bhide Then
                                    bRunHasText = True
                                Else
                                    bRunHasText = False
                                End If
                                For IndexCol = x + 1 To S_Header.lcols
                                    expandRange = curRange.Item(y, IndexCol)
                                    ' Holds the last column examined; x + 1 < LastExpandCol means the
                                    ' run covered more than one following column.
                                    LastExpandCol = IndexCol
                                    If expandRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenterAcrossSelection And Microsoft.VisualBasic.Len(expandRange.Text) = 0 Then
                                       S_Cell.dbMergeWidth = S_Cell.dbMergeWidth + expandRange.Width()
                                       expandAddr = objRange.Address() & ":" & expandRange.Address()
                                    Else
                                        S_Cell.szMergeAddress = expandAddr
                                        expandWidth = S_Cell.dbMergeWidth
                                        ' Moving IndexCol past lcols ends the scan; the cell that
                                        ' stopped the run is not part of it.
                                        IndexCol = S_Header.lcols + 1
                                    End If
                                Next IndexCol
                                If x + 1 < LastExpandCol Then
                                    ' The right border is dropped only for a run that began in a
                                    ' visible cell with text.
                                    If bRunHasText Then
                                        S_Cell.borders.edgeRight.lType = -4142
                                    End If
                                End If
                            Else
                                ' A later non-blank cell of the same run takes the run's address
                                ' and width. It loses its right border when the run had text and
                                ' the next cell is also center-across.
                                If x < S_Header.lcols Then
                                    S_Cell.szMergeAddress = expandAddr
                                    S_Cell.dbMergeWidth = expandWidth
                                    expandRange = curRange.Cells(y, x + 1)
                                    If expandRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenterAcrossSelection Then
                                        If bRunHasText Then
                                            S_Cell.borders.edgeRight.lType = -4142
                                        End If
                                    End If
                                End If
                            End If
                        Else
                            ' Any non-blank cell that does not start a run closes the current run.
                            If ExpandBegin Then
                                ExpandBegin = False
                            End If
                        End If
                        S_Cell.lIndentLevel = objRange.IndentLevel
                        ' Positions are made relative to beginLeft and beginTop: if the
                        ' selection's first cell has Left 48, a cell with Left 96 gets dbLeft 48.
                        S_Cell.dbLeft = objRange.Left - beginLeft
                        S_Cell.dbMergeHeight = objRange.MergeArea.Height
                        S_Cell.dbTop = objRange.Top - beginTop
                        S_Cell.lVerticalAlignment = objRange.VerticalAlignment
                        ' A whole-cell subscript or superscript is sent left-aligned, with
                        ' vertical value -4107 or -4160, at half the font size, so 11 becomes 5.5.
                        ' If both are set, the superscript values win and the size is halved
                        ' twice.
                        If S_Cell.font.Subscript Then
                            S_Cell.lHorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                            S_Cell.lVerticalAlignment = -4107
                            S_Cell.font.dbHeight = S_Cell.font.dbHeight / 2
                        End If
                        If S_Cell.font.Superscript Then
                            S_Cell.lHorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                            S_Cell.lVerticalAlignment = -4160
                            S_Cell.font.dbHeight = S_Cell.font.dbHeight / 2
                        End If
                        S_Cell.bBlank = False
                    Else
                        ' Nothing drawable was found, so the cell gets no record.
                        S_Cell.bBlank = True
                    End If
                    objRange = Nothing
                    If S_Cell.bBlank Then
                    Else
                        ' Each written record advances the position by one SizeOf(TransCell) and
                        ' raises lCells, so the records sit back to back in row-major order.
                        ZeroMemory(MapSharedMemFilePos, Runtime.Interopservices.Marshal.SizeOf(S_Cell))
                        CopyStructToMem(MapSharedMemFilePos, S_Cell)
                        MapSharedMemFilePos = MapSharedMemFilePos + Runtime.Interopservices.Marshal.SizeOf(S_Cell)
                        S_Header.lCells = S_Header.lCells + 1
                    End If
                End If
            Next x

        Next y
        ' The header is written again so that lCells matches the number of TransCell records that
        ' follow it.
        ZeroMemory(MapAddress, Runtime.Interopservices.Marshal.SizeOf(S_Header))
        CopyStructToMem(MapAddress, S_Header)
        ' Shapes start right after the last cell record; WriteShapes receives that position by
        ' value.
        WriteShapes(CurSheet, MapSharedMemFilePos, S_Shape)
        oXL.XlsApp.ScreenUpdating = True
        oXL.XlsApp.DisplayStatusBar = ViewState
        ' The collected typeface list goes out through Txt_Function with WM_USEFONTS, and Id -1
        ' selects the pairing with Txt_Result's handle.
        m_Frm_Msg.Txt_Function.Text = fontsName
        Call QueryResult(WM_USEFONTS, -1)
        ' This process's view and handle are released here; the named mapping and its data persist
        ' only while some other handle to it stays open.
        UnmapViewOfFile(MapAddress)
        CloseHandle(MapHandle)

        m_Frm_Prog.Hide()
        y = 0
        cellRange = Nothing
        curRange = Nothing
    End Sub

End Module
