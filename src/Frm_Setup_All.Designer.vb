<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class Frm_Setup_All
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
    End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
    End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents Cmd_Cancel As System.Windows.Forms.Button
	Public WithEvents Cmd_Default As System.Windows.Forms.Button
	Public WithEvents Cmd_Ok As System.Windows.Forms.Button
	Public WithEvents Option_Text_Text As System.Windows.Forms.RadioButton
	Public WithEvents Option_Text_MText As System.Windows.Forms.RadioButton
	Public WithEvents _Frame2_0 As System.Windows.Forms.GroupBox
	Public WithEvents Option_Border_Pline As System.Windows.Forms.RadioButton
	Public WithEvents Option_Border_Line As System.Windows.Forms.RadioButton
	Public WithEvents _Frame1_0 As System.Windows.Forms.GroupBox
	Public WithEvents Chk_AutoShape As System.Windows.Forms.CheckBox
	Public WithEvents Chk_Chart As System.Windows.Forms.CheckBox
	Public WithEvents Chk_Picture As System.Windows.Forms.CheckBox
	Public WithEvents Chk_Pattern As System.Windows.Forms.CheckBox
	Public WithEvents Chk_Shading As System.Windows.Forms.CheckBox
	Public WithEvents Chk_Border As System.Windows.Forms.CheckBox
	Public WithEvents Chk_Text As System.Windows.Forms.CheckBox
	Public WithEvents Frame_ExcelObject As System.Windows.Forms.GroupBox
	Public WithEvents Opt_ACAD As System.Windows.Forms.RadioButton
	Public WithEvents Opt_Anon As System.Windows.Forms.RadioButton
	Public WithEvents TableStyle As System.Windows.Forms.GroupBox
    Public WithEvents _Tab_Func_Sel_TabPage0 As System.Windows.Forms.TabPage
    Public WithEvents Chk_AutoFitCell As System.Windows.Forms.CheckBox
    Public WithEvents Txt_Font_Excel As System.Windows.Forms.TextBox
    Public WithEvents Txt_Font_CAD As System.Windows.Forms.TextBox
    Public WithEvents _Label2_6 As System.Windows.Forms.Label
    Public WithEvents _Label1_6 As System.Windows.Forms.Label
    Public WithEvents _Label2_10 As System.Windows.Forms.Label
    Public WithEvents Frame5 As System.Windows.Forms.GroupBox
    Public WithEvents Txt_Scale_Excel As System.Windows.Forms.TextBox
    Public WithEvents Txt_Scale_CAD As System.Windows.Forms.TextBox
    Public WithEvents _Label1_0 As System.Windows.Forms.Label
    Public WithEvents _Label2_0 As System.Windows.Forms.Label
    Public WithEvents _Label2_7 As System.Windows.Forms.Label
    Public WithEvents _Frame3_0 As System.Windows.Forms.GroupBox
    Public WithEvents _Tab_Func_Sel_TabPage1 As System.Windows.Forms.TabPage
    Public WithEvents Opt_AcadFont As System.Windows.Forms.RadioButton
    Public WithEvents Opt_ExcelFont As System.Windows.Forms.RadioButton
    Public WithEvents _Frame2_1 As System.Windows.Forms.GroupBox
    Public WithEvents Chk_DisplayFontMap As System.Windows.Forms.CheckBox
    Public WithEvents Opt_ExcelReverse_Rev As System.Windows.Forms.RadioButton
    Public WithEvents Opt_ExcelReverse_Nor As System.Windows.Forms.RadioButton
    Public WithEvents Frame4 As System.Windows.Forms.GroupBox
    Public WithEvents Opt_TextReverse_Char As System.Windows.Forms.RadioButton
    Public WithEvents Opt_TextReverse_Word As System.Windows.Forms.RadioButton
    Public WithEvents Opt_TextReverse_Nor As System.Windows.Forms.RadioButton
    Public WithEvents Frame6 As System.Windows.Forms.GroupBox
    Public WithEvents _Tab_Func_Sel_TabPage2 As System.Windows.Forms.TabPage
    Public WithEvents Txt_LayerLine As System.Windows.Forms.TextBox
    Public WithEvents Txt_LayerText As System.Windows.Forms.TextBox
    Public WithEvents Label_Line As System.Windows.Forms.Label
    Public WithEvents Label_Text As System.Windows.Forms.Label
    Public WithEvents Layer As System.Windows.Forms.GroupBox
    Public WithEvents Cmd_TxtClr As System.Windows.Forms.Button
    Public WithEvents Txt_TxtClrIndex As System.Windows.Forms.TextBox
    Public WithEvents Opt_TxtClrByAcad As System.Windows.Forms.RadioButton
    Public WithEvents Opt_TxtClrByExcel As System.Windows.Forms.RadioButton
    Public WithEvents Opt_TxtClrByLayer As System.Windows.Forms.RadioButton
    Public WithEvents _Label1_2 As System.Windows.Forms.Label
    Public WithEvents TextColor As System.Windows.Forms.GroupBox
    Public WithEvents Cmd_LineClr As System.Windows.Forms.Button
    Public WithEvents Txt_LineClrIndex As System.Windows.Forms.TextBox
    Public WithEvents Opt_LineClrByAcad As System.Windows.Forms.RadioButton
    Public WithEvents Opt_LineClrByExcel As System.Windows.Forms.RadioButton
    Public WithEvents Opt_LineClrByLayer As System.Windows.Forms.RadioButton
    Public WithEvents _Label2_2 As System.Windows.Forms.Label
    Public WithEvents LineColor As System.Windows.Forms.GroupBox
    Public WithEvents _Tab_Func_Sel_TabPage3 As System.Windows.Forms.TabPage
    Public WithEvents Tab_Func_Sel As System.Windows.Forms.TabControl
    Public WithEvents Frame1 As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
    Public WithEvents Frame2 As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
    Public WithEvents Frame3 As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
    Public WithEvents Label1 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents Label2 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Cmd_Cancel = New System.Windows.Forms.Button
        Me.Cmd_Default = New System.Windows.Forms.Button
        Me.Cmd_Ok = New System.Windows.Forms.Button
        Me.Tab_Func_Sel = New System.Windows.Forms.TabControl
        Me._Tab_Func_Sel_TabPage0 = New System.Windows.Forms.TabPage
        Me._Frame2_0 = New System.Windows.Forms.GroupBox
        Me.Option_Text_Text = New System.Windows.Forms.RadioButton
        Me.Option_Text_MText = New System.Windows.Forms.RadioButton
        Me._Frame1_0 = New System.Windows.Forms.GroupBox
        Me.Option_Border_Pline = New System.Windows.Forms.RadioButton
        Me.Option_Border_Line = New System.Windows.Forms.RadioButton
        Me.Frame_ExcelObject = New System.Windows.Forms.GroupBox
        Me.Chk_AutoShape = New System.Windows.Forms.CheckBox
        Me.Chk_Chart = New System.Windows.Forms.CheckBox
        Me.Chk_Picture = New System.Windows.Forms.CheckBox
        Me.Chk_Pattern = New System.Windows.Forms.CheckBox
        Me.Chk_Shading = New System.Windows.Forms.CheckBox
        Me.Chk_Border = New System.Windows.Forms.CheckBox
        Me.Chk_Text = New System.Windows.Forms.CheckBox
        Me.TableStyle = New System.Windows.Forms.GroupBox
        Me.Opt_ACAD = New System.Windows.Forms.RadioButton
        Me.Opt_Anon = New System.Windows.Forms.RadioButton
        Me._Tab_Func_Sel_TabPage1 = New System.Windows.Forms.TabPage
        Me.Frame5 = New System.Windows.Forms.GroupBox
        Me.Chk_AutoFitCell = New System.Windows.Forms.CheckBox
        Me.Txt_Font_Excel = New System.Windows.Forms.TextBox
        Me.Txt_Font_CAD = New System.Windows.Forms.TextBox
        Me._Label2_6 = New System.Windows.Forms.Label
        Me._Label1_6 = New System.Windows.Forms.Label
        Me._Label2_10 = New System.Windows.Forms.Label
        Me._Frame3_0 = New System.Windows.Forms.GroupBox
        Me.Txt_Scale_Excel = New System.Windows.Forms.TextBox
        Me.Txt_Scale_CAD = New System.Windows.Forms.TextBox
        Me._Label1_0 = New System.Windows.Forms.Label
        Me._Label2_0 = New System.Windows.Forms.Label
        Me._Label2_7 = New System.Windows.Forms.Label
        Me._Tab_Func_Sel_TabPage2 = New System.Windows.Forms.TabPage
        Me._Frame2_1 = New System.Windows.Forms.GroupBox
        Me.Opt_AcadFont = New System.Windows.Forms.RadioButton
        Me.Opt_ExcelFont = New System.Windows.Forms.RadioButton
        Me.Chk_DisplayFontMap = New System.Windows.Forms.CheckBox
        Me.Frame4 = New System.Windows.Forms.GroupBox
        Me.Opt_ExcelReverse_Rev = New System.Windows.Forms.RadioButton
        Me.Opt_ExcelReverse_Nor = New System.Windows.Forms.RadioButton
        Me.Frame6 = New System.Windows.Forms.GroupBox
        Me.Opt_TextReverse_Char = New System.Windows.Forms.RadioButton
        Me.Opt_TextReverse_Word = New System.Windows.Forms.RadioButton
        Me.Opt_TextReverse_Nor = New System.Windows.Forms.RadioButton
        Me._Tab_Func_Sel_TabPage3 = New System.Windows.Forms.TabPage
        Me.Layer = New System.Windows.Forms.GroupBox
        Me.Txt_LayerLine = New System.Windows.Forms.TextBox
        Me.Txt_LayerText = New System.Windows.Forms.TextBox
        Me.Label_Line = New System.Windows.Forms.Label
        Me.Label_Text = New System.Windows.Forms.Label
        Me.TextColor = New System.Windows.Forms.GroupBox
        Me.Cmd_TxtClr = New System.Windows.Forms.Button
        Me.Txt_TxtClrIndex = New System.Windows.Forms.TextBox
        Me.Opt_TxtClrByAcad = New System.Windows.Forms.RadioButton
        Me.Opt_TxtClrByExcel = New System.Windows.Forms.RadioButton
        Me.Opt_TxtClrByLayer = New System.Windows.Forms.RadioButton
        Me._Label1_2 = New System.Windows.Forms.Label
        Me.LineColor = New System.Windows.Forms.GroupBox
        Me.Cmd_LineClr = New System.Windows.Forms.Button
        Me.Txt_LineClrIndex = New System.Windows.Forms.TextBox
        Me.Opt_LineClrByAcad = New System.Windows.Forms.RadioButton
        Me.Opt_LineClrByExcel = New System.Windows.Forms.RadioButton
        Me.Opt_LineClrByLayer = New System.Windows.Forms.RadioButton
        Me._Label2_2 = New System.Windows.Forms.Label
        Me.Frame1 = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
        Me.Frame2 = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
        Me.Frame3 = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
        Me.Label1 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.Label2 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.Tab_Func_Sel.SuspendLayout()
        Me._Tab_Func_Sel_TabPage0.SuspendLayout()
        Me._Frame2_0.SuspendLayout()
        Me._Frame1_0.SuspendLayout()
        Me.Frame_ExcelObject.SuspendLayout()
        Me.TableStyle.SuspendLayout()
        Me._Tab_Func_Sel_TabPage1.SuspendLayout()
        Me.Frame5.SuspendLayout()
        Me._Frame3_0.SuspendLayout()
        Me._Tab_Func_Sel_TabPage2.SuspendLayout()
        Me._Frame2_1.SuspendLayout()
        Me.Frame4.SuspendLayout()
        Me.Frame6.SuspendLayout()
        Me._Tab_Func_Sel_TabPage3.SuspendLayout()
        Me.Layer.SuspendLayout()
        Me.TextColor.SuspendLayout()
        Me.LineColor.SuspendLayout()
        CType(Me.Frame1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Frame2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Frame3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Cmd_Cancel
        '
        Me.Cmd_Cancel.BackColor = System.Drawing.SystemColors.Control
        Me.Cmd_Cancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.Cmd_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cmd_Cancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Cmd_Cancel.Location = New System.Drawing.Point(148, 328)
        Me.Cmd_Cancel.Name = "Cmd_Cancel"
        Me.Cmd_Cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Cmd_Cancel.Size = New System.Drawing.Size(68, 25)
        Me.Cmd_Cancel.TabIndex = 0
        Me.Cmd_Cancel.Text = "&Cancel"
        Me.Cmd_Cancel.UseVisualStyleBackColor = False
        '
        'Cmd_Default
        '
        Me.Cmd_Default.BackColor = System.Drawing.SystemColors.Control
        Me.Cmd_Default.Cursor = System.Windows.Forms.Cursors.Default
        Me.Cmd_Default.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Cmd_Default.Location = New System.Drawing.Point(244, 328)
        Me.Cmd_Default.Name = "Cmd_Default"
        Me.Cmd_Default.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Cmd_Default.Size = New System.Drawing.Size(68, 25)
        Me.Cmd_Default.TabIndex = 1
        Me.Cmd_Default.Text = "&Default "
        Me.Cmd_Default.UseVisualStyleBackColor = False
        '
        'Cmd_Ok
        '
        Me.Cmd_Ok.BackColor = System.Drawing.SystemColors.Control
        Me.Cmd_Ok.Cursor = System.Windows.Forms.Cursors.Default
        Me.Cmd_Ok.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Cmd_Ok.Location = New System.Drawing.Point(52, 328)
        Me.Cmd_Ok.Name = "Cmd_Ok"
        Me.Cmd_Ok.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Cmd_Ok.Size = New System.Drawing.Size(68, 25)
        Me.Cmd_Ok.TabIndex = 2
        Me.Cmd_Ok.Text = "&OK"
        Me.Cmd_Ok.UseVisualStyleBackColor = False
        '
        'Tab_Func_Sel
        '
        Me.Tab_Func_Sel.Controls.Add(Me._Tab_Func_Sel_TabPage0)
        Me.Tab_Func_Sel.Controls.Add(Me._Tab_Func_Sel_TabPage1)
        Me.Tab_Func_Sel.Controls.Add(Me._Tab_Func_Sel_TabPage2)
        Me.Tab_Func_Sel.Controls.Add(Me._Tab_Func_Sel_TabPage3)
        Me.Tab_Func_Sel.ItemSize = New System.Drawing.Size(42, 18)
        Me.Tab_Func_Sel.Location = New System.Drawing.Point(0, 0)
        Me.Tab_Func_Sel.Name = "Tab_Func_Sel"
        Me.Tab_Func_Sel.SelectedIndex = 0
        Me.Tab_Func_Sel.Size = New System.Drawing.Size(364, 367)
        Me.Tab_Func_Sel.TabIndex = 4
        '
        '_Tab_Func_Sel_TabPage0
        '
        Me._Tab_Func_Sel_TabPage0.Controls.Add(Me._Frame2_0)
        Me._Tab_Func_Sel_TabPage0.Controls.Add(Me._Frame1_0)
        Me._Tab_Func_Sel_TabPage0.Controls.Add(Me.Frame_ExcelObject)
        Me._Tab_Func_Sel_TabPage0.Controls.Add(Me.TableStyle)
        Me._Tab_Func_Sel_TabPage0.Location = New System.Drawing.Point(4, 22)
        Me._Tab_Func_Sel_TabPage0.Name = "_Tab_Func_Sel_TabPage0"
        Me._Tab_Func_Sel_TabPage0.Size = New System.Drawing.Size(356, 341)
        Me._Tab_Func_Sel_TabPage0.TabIndex = 0
        Me._Tab_Func_Sel_TabPage0.Text = "Object"
        '
        '_Frame2_0
        '
        Me._Frame2_0.BackColor = System.Drawing.SystemColors.Control
        Me._Frame2_0.Controls.Add(Me.Option_Text_Text)
        Me._Frame2_0.Controls.Add(Me.Option_Text_MText)
        Me._Frame2_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.SetIndex(Me._Frame2_0, CType(0, Short))
        Me._Frame2_0.Location = New System.Drawing.Point(16, 88)
        Me._Frame2_0.Name = "_Frame2_0"
        Me._Frame2_0.Padding = New System.Windows.Forms.Padding(0)
        Me._Frame2_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Frame2_0.Size = New System.Drawing.Size(331, 49)
        Me._Frame2_0.TabIndex = 40
        Me._Frame2_0.TabStop = False
        Me._Frame2_0.Text = "Text Object Style"
        '
        'Option_Text_Text
        '
        Me.Option_Text_Text.BackColor = System.Drawing.SystemColors.Control
        Me.Option_Text_Text.Checked = True
        Me.Option_Text_Text.Cursor = System.Windows.Forms.Cursors.Default
        Me.Option_Text_Text.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Option_Text_Text.Location = New System.Drawing.Point(68, 17)
        Me.Option_Text_Text.Name = "Option_Text_Text"
        Me.Option_Text_Text.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Option_Text_Text.Size = New System.Drawing.Size(73, 25)
        Me.Option_Text_Text.TabIndex = 42
        Me.Option_Text_Text.TabStop = True
        Me.Option_Text_Text.Text = "Text"
        Me.Option_Text_Text.UseVisualStyleBackColor = False
        '
        'Option_Text_MText
        '
        Me.Option_Text_MText.BackColor = System.Drawing.SystemColors.Control
        Me.Option_Text_MText.Cursor = System.Windows.Forms.Cursors.Default
        Me.Option_Text_MText.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Option_Text_MText.Location = New System.Drawing.Point(215, 17)
        Me.Option_Text_MText.Name = "Option_Text_MText"
        Me.Option_Text_MText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Option_Text_MText.Size = New System.Drawing.Size(81, 25)
        Me.Option_Text_MText.TabIndex = 41
        Me.Option_Text_MText.TabStop = True
        Me.Option_Text_MText.Text = "MText"
        Me.Option_Text_MText.UseVisualStyleBackColor = False
        '
        '_Frame1_0
        '
        Me._Frame1_0.BackColor = System.Drawing.SystemColors.Control
        Me._Frame1_0.Controls.Add(Me.Option_Border_Pline)
        Me._Frame1_0.Controls.Add(Me.Option_Border_Line)
        Me._Frame1_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.SetIndex(Me._Frame1_0, CType(0, Short))
        Me._Frame1_0.Location = New System.Drawing.Point(16, 32)
        Me._Frame1_0.Name = "_Frame1_0"
        Me._Frame1_0.Padding = New System.Windows.Forms.Padding(0)
        Me._Frame1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Frame1_0.Size = New System.Drawing.Size(331, 49)
        Me._Frame1_0.TabIndex = 43
        Me._Frame1_0.TabStop = False
        Me._Frame1_0.Text = "Border Object Style"
        '
        'Option_Border_Pline
        '
        Me.Option_Border_Pline.BackColor = System.Drawing.SystemColors.Control
        Me.Option_Border_Pline.Cursor = System.Windows.Forms.Cursors.Default
        Me.Option_Border_Pline.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Option_Border_Pline.Location = New System.Drawing.Point(215, 16)
        Me.Option_Border_Pline.Name = "Option_Border_Pline"
        Me.Option_Border_Pline.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Option_Border_Pline.Size = New System.Drawing.Size(57, 25)
        Me.Option_Border_Pline.TabIndex = 45
        Me.Option_Border_Pline.TabStop = True
        Me.Option_Border_Pline.Text = "Pline"
        Me.Option_Border_Pline.UseVisualStyleBackColor = False
        '
        'Option_Border_Line
        '
        Me.Option_Border_Line.BackColor = System.Drawing.SystemColors.Control
        Me.Option_Border_Line.Checked = True
        Me.Option_Border_Line.Cursor = System.Windows.Forms.Cursors.Default
        Me.Option_Border_Line.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Option_Border_Line.Location = New System.Drawing.Point(68, 16)
        Me.Option_Border_Line.Name = "Option_Border_Line"
        Me.Option_Border_Line.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Option_Border_Line.Size = New System.Drawing.Size(57, 25)
        Me.Option_Border_Line.TabIndex = 44
        Me.Option_Border_Line.TabStop = True
        Me.Option_Border_Line.Text = "Line"
        Me.Option_Border_Line.UseVisualStyleBackColor = False
        '
        'Frame_ExcelObject
        '
        Me.Frame_ExcelObject.BackColor = System.Drawing.SystemColors.Control
        Me.Frame_ExcelObject.Controls.Add(Me.Chk_AutoShape)
        Me.Frame_ExcelObject.Controls.Add(Me.Chk_Chart)
        Me.Frame_ExcelObject.Controls.Add(Me.Chk_Picture)
        Me.Frame_ExcelObject.Controls.Add(Me.Chk_Pattern)
        Me.Frame_ExcelObject.Controls.Add(Me.Chk_Shading)
        Me.Frame_ExcelObject.Controls.Add(Me.Chk_Border)
        Me.Frame_ExcelObject.Controls.Add(Me.Chk_Text)
        Me.Frame_ExcelObject.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame_ExcelObject.Location = New System.Drawing.Point(16, 144)
        Me.Frame_ExcelObject.Name = "Frame_ExcelObject"
        Me.Frame_ExcelObject.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame_ExcelObject.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame_ExcelObject.Size = New System.Drawing.Size(331, 89)
        Me.Frame_ExcelObject.TabIndex = 46
        Me.Frame_ExcelObject.TabStop = False
        Me.Frame_ExcelObject.Text = "Import Excel Object"
        '
        'Chk_AutoShape
        '
        Me.Chk_AutoShape.BackColor = System.Drawing.SystemColors.Control
        Me.Chk_AutoShape.Checked = True
        Me.Chk_AutoShape.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chk_AutoShape.Cursor = System.Windows.Forms.Cursors.Default
        Me.Chk_AutoShape.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Chk_AutoShape.Location = New System.Drawing.Point(173, 48)
        Me.Chk_AutoShape.Name = "Chk_AutoShape"
        Me.Chk_AutoShape.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Chk_AutoShape.Size = New System.Drawing.Size(80, 25)
        Me.Chk_AutoShape.TabIndex = 53
        Me.Chk_AutoShape.Text = "AutoShape"
        Me.Chk_AutoShape.UseVisualStyleBackColor = False
        '
        'Chk_Chart
        '
        Me.Chk_Chart.BackColor = System.Drawing.SystemColors.Control
        Me.Chk_Chart.Checked = True
        Me.Chk_Chart.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chk_Chart.Cursor = System.Windows.Forms.Cursors.Default
        Me.Chk_Chart.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Chk_Chart.Location = New System.Drawing.Point(92, 48)
        Me.Chk_Chart.Name = "Chk_Chart"
        Me.Chk_Chart.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Chk_Chart.Size = New System.Drawing.Size(70, 25)
        Me.Chk_Chart.TabIndex = 52
        Me.Chk_Chart.Text = "Chart"
        Me.Chk_Chart.UseVisualStyleBackColor = False
        '
        'Chk_Picture
        '
        Me.Chk_Picture.BackColor = System.Drawing.SystemColors.Control
        Me.Chk_Picture.Checked = True
        Me.Chk_Picture.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chk_Picture.Cursor = System.Windows.Forms.Cursors.Default
        Me.Chk_Picture.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Chk_Picture.Location = New System.Drawing.Point(11, 48)
        Me.Chk_Picture.Name = "Chk_Picture"
        Me.Chk_Picture.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Chk_Picture.Size = New System.Drawing.Size(70, 25)
        Me.Chk_Picture.TabIndex = 51
        Me.Chk_Picture.Text = "Picture"
        Me.Chk_Picture.UseVisualStyleBackColor = False
        '
        'Chk_Pattern
        '
        Me.Chk_Pattern.BackColor = System.Drawing.SystemColors.Control
        Me.Chk_Pattern.Checked = True
        Me.Chk_Pattern.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chk_Pattern.Cursor = System.Windows.Forms.Cursors.Default
        Me.Chk_Pattern.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Chk_Pattern.Location = New System.Drawing.Point(254, 24)
        Me.Chk_Pattern.Name = "Chk_Pattern"
        Me.Chk_Pattern.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Chk_Pattern.Size = New System.Drawing.Size(70, 25)
        Me.Chk_Pattern.TabIndex = 50
        Me.Chk_Pattern.Text = "Pattern"
        Me.Chk_Pattern.UseVisualStyleBackColor = False
        '
        'Chk_Shading
        '
        Me.Chk_Shading.BackColor = System.Drawing.SystemColors.Control
        Me.Chk_Shading.Checked = True
        Me.Chk_Shading.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chk_Shading.Cursor = System.Windows.Forms.Cursors.Default
        Me.Chk_Shading.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Chk_Shading.Location = New System.Drawing.Point(173, 24)
        Me.Chk_Shading.Name = "Chk_Shading"
        Me.Chk_Shading.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Chk_Shading.Size = New System.Drawing.Size(70, 25)
        Me.Chk_Shading.TabIndex = 49
        Me.Chk_Shading.Text = "Shading"
        Me.Chk_Shading.UseVisualStyleBackColor = False
        '
        'Chk_Border
        '
        Me.Chk_Border.BackColor = System.Drawing.SystemColors.Control
        Me.Chk_Border.Checked = True
        Me.Chk_Border.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chk_Border.Cursor = System.Windows.Forms.Cursors.Default
        Me.Chk_Border.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Chk_Border.Location = New System.Drawing.Point(92, 24)
        Me.Chk_Border.Name = "Chk_Border"
        Me.Chk_Border.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Chk_Border.Size = New System.Drawing.Size(70, 25)
        Me.Chk_Border.TabIndex = 48
        Me.Chk_Border.Text = "Border"
        Me.Chk_Border.UseVisualStyleBackColor = False
        '
        'Chk_Text
        '
        Me.Chk_Text.BackColor = System.Drawing.SystemColors.Control
        Me.Chk_Text.Checked = True
        Me.Chk_Text.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chk_Text.Cursor = System.Windows.Forms.Cursors.Default
        Me.Chk_Text.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Chk_Text.Location = New System.Drawing.Point(11, 24)
        Me.Chk_Text.Name = "Chk_Text"
        Me.Chk_Text.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Chk_Text.Size = New System.Drawing.Size(70, 25)
        Me.Chk_Text.TabIndex = 47
        Me.Chk_Text.Text = "Text"
        Me.Chk_Text.UseVisualStyleBackColor = False
        '
        'TableStyle
        '
        Me.TableStyle.BackColor = System.Drawing.SystemColors.Control
        Me.TableStyle.Controls.Add(Me.Opt_ACAD)
        Me.TableStyle.Controls.Add(Me.Opt_Anon)
        Me.TableStyle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TableStyle.Location = New System.Drawing.Point(16, 240)
        Me.TableStyle.Name = "TableStyle"
        Me.TableStyle.Padding = New System.Windows.Forms.Padding(0)
        Me.TableStyle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TableStyle.Size = New System.Drawing.Size(331, 57)
        Me.TableStyle.TabIndex = 54
        Me.TableStyle.TabStop = False
        Me.TableStyle.Text = "Table Style"
        '
        'Opt_ACAD
        '
        Me.Opt_ACAD.BackColor = System.Drawing.SystemColors.Control
        Me.Opt_ACAD.Cursor = System.Windows.Forms.Cursors.Default
        Me.Opt_ACAD.Enabled = False
        Me.Opt_ACAD.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Opt_ACAD.Location = New System.Drawing.Point(208, 21)
        Me.Opt_ACAD.Name = "Opt_ACAD"
        Me.Opt_ACAD.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Opt_ACAD.Size = New System.Drawing.Size(100, 25)
        Me.Opt_ACAD.TabIndex = 56
        Me.Opt_ACAD.TabStop = True
        Me.Opt_ACAD.Text = "CAD Table"
        Me.Opt_ACAD.UseVisualStyleBackColor = False
        '
        'Opt_Anon
        '
        Me.Opt_Anon.BackColor = System.Drawing.SystemColors.Control
        Me.Opt_Anon.Checked = True
        Me.Opt_Anon.Cursor = System.Windows.Forms.Cursors.Default
        Me.Opt_Anon.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Opt_Anon.Location = New System.Drawing.Point(50, 21)
        Me.Opt_Anon.Name = "Opt_Anon"
        Me.Opt_Anon.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Opt_Anon.Size = New System.Drawing.Size(120, 25)
        Me.Opt_Anon.TabIndex = 55
        Me.Opt_Anon.TabStop = True
        Me.Opt_Anon.Text = "Anonymous Block"
        Me.Opt_Anon.UseVisualStyleBackColor = False
        '
        '_Tab_Func_Sel_TabPage1
        '
        Me._Tab_Func_Sel_TabPage1.Controls.Add(Me.Frame5)
        Me._Tab_Func_Sel_TabPage1.Controls.Add(Me._Frame3_0)
        Me._Tab_Func_Sel_TabPage1.Location = New System.Drawing.Point(4, 22)
        Me._Tab_Func_Sel_TabPage1.Name = "_Tab_Func_Sel_TabPage1"
        Me._Tab_Func_Sel_TabPage1.Size = New System.Drawing.Size(356, 341)
        Me._Tab_Func_Sel_TabPage1.TabIndex = 1
        Me._Tab_Func_Sel_TabPage1.Text = "Scale"
        '
        'Frame5
        '
        Me.Frame5.BackColor = System.Drawing.SystemColors.Control
        Me.Frame5.Controls.Add(Me.Chk_AutoFitCell)
        Me.Frame5.Controls.Add(Me.Txt_Font_Excel)
        Me.Frame5.Controls.Add(Me.Txt_Font_CAD)
        Me.Frame5.Controls.Add(Me._Label2_6)
        Me.Frame5.Controls.Add(Me._Label1_6)
        Me.Frame5.Controls.Add(Me._Label2_10)
        Me.Frame5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame5.Location = New System.Drawing.Point(38, 128)
        Me.Frame5.Name = "Frame5"
        Me.Frame5.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame5.Size = New System.Drawing.Size(289, 121)
        Me.Frame5.TabIndex = 5
        Me.Frame5.TabStop = False
        Me.Frame5.Text = "Font Size Scale"
        '
        'Chk_AutoFitCell
        '
        Me.Chk_AutoFitCell.BackColor = System.Drawing.SystemColors.Control
        Me.Chk_AutoFitCell.Checked = True
        Me.Chk_AutoFitCell.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chk_AutoFitCell.Cursor = System.Windows.Forms.Cursors.Default
        Me.Chk_AutoFitCell.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Chk_AutoFitCell.Location = New System.Drawing.Point(33, 23)
        Me.Chk_AutoFitCell.Name = "Chk_AutoFitCell"
        Me.Chk_AutoFitCell.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Chk_AutoFitCell.Size = New System.Drawing.Size(233, 25)
        Me.Chk_AutoFitCell.TabIndex = 8
        Me.Chk_AutoFitCell.Text = "Autofit font height to cell"
        Me.Chk_AutoFitCell.UseVisualStyleBackColor = False
        '
        'Txt_Font_Excel
        '
        Me.Txt_Font_Excel.AcceptsReturn = True
        Me.Txt_Font_Excel.BackColor = System.Drawing.SystemColors.Control
        Me.Txt_Font_Excel.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Txt_Font_Excel.Enabled = False
        Me.Txt_Font_Excel.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Txt_Font_Excel.Location = New System.Drawing.Point(178, 79)
        Me.Txt_Font_Excel.MaxLength = 0
        Me.Txt_Font_Excel.Name = "Txt_Font_Excel"
        Me.Txt_Font_Excel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Txt_Font_Excel.Size = New System.Drawing.Size(73, 21)
        Me.Txt_Font_Excel.TabIndex = 7
        Me.Txt_Font_Excel.Text = "12"
        '
        'Txt_Font_CAD
        '
        Me.Txt_Font_CAD.AcceptsReturn = True
        Me.Txt_Font_CAD.BackColor = System.Drawing.SystemColors.Control
        Me.Txt_Font_CAD.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Txt_Font_CAD.Enabled = False
        Me.Txt_Font_CAD.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Txt_Font_CAD.Location = New System.Drawing.Point(33, 79)
        Me.Txt_Font_CAD.MaxLength = 0
        Me.Txt_Font_CAD.Name = "Txt_Font_CAD"
        Me.Txt_Font_CAD.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Txt_Font_CAD.Size = New System.Drawing.Size(73, 21)
        Me.Txt_Font_CAD.TabIndex = 6
        Me.Txt_Font_CAD.Text = "8.28"
        '
        '_Label2_6
        '
        Me._Label2_6.BackColor = System.Drawing.SystemColors.Control
        Me._Label2_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label2_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.SetIndex(Me._Label2_6, CType(6, Short))
        Me._Label2_6.Location = New System.Drawing.Point(178, 51)
        Me._Label2_6.Name = "_Label2_6"
        Me._Label2_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label2_6.Size = New System.Drawing.Size(90, 25)
        Me._Label2_6.TabIndex = 11
        Me._Label2_6.Text = "Excel Points"
        Me._Label2_6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        '_Label1_6
        '
        Me._Label1_6.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_6, CType(6, Short))
        Me._Label1_6.Location = New System.Drawing.Point(33, 51)
        Me._Label1_6.Name = "_Label1_6"
        Me._Label1_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_6.Size = New System.Drawing.Size(106, 25)
        Me._Label1_6.TabIndex = 10
        Me._Label1_6.Text = "CAD drawing unit"
        Me._Label1_6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        '_Label2_10
        '
        Me._Label2_10.BackColor = System.Drawing.SystemColors.Control
        Me._Label2_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label2_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.SetIndex(Me._Label2_10, CType(10, Short))
        Me._Label2_10.Location = New System.Drawing.Point(154, 51)
        Me._Label2_10.Name = "_Label2_10"
        Me._Label2_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label2_10.Size = New System.Drawing.Size(9, 25)
        Me._Label2_10.TabIndex = 9
        Me._Label2_10.Text = "="
        Me._Label2_10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        '_Frame3_0
        '
        Me._Frame3_0.BackColor = System.Drawing.SystemColors.Control
        Me._Frame3_0.Controls.Add(Me.Txt_Scale_Excel)
        Me._Frame3_0.Controls.Add(Me.Txt_Scale_CAD)
        Me._Frame3_0.Controls.Add(Me._Label1_0)
        Me._Frame3_0.Controls.Add(Me._Label2_0)
        Me._Frame3_0.Controls.Add(Me._Label2_7)
        Me._Frame3_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame3.SetIndex(Me._Frame3_0, CType(0, Short))
        Me._Frame3_0.Location = New System.Drawing.Point(38, 32)
        Me._Frame3_0.Name = "_Frame3_0"
        Me._Frame3_0.Padding = New System.Windows.Forms.Padding(0)
        Me._Frame3_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Frame3_0.Size = New System.Drawing.Size(289, 81)
        Me._Frame3_0.TabIndex = 34
        Me._Frame3_0.TabStop = False
        Me._Frame3_0.Text = "Basic Scale"
        '
        'Txt_Scale_Excel
        '
        Me.Txt_Scale_Excel.AcceptsReturn = True
        Me.Txt_Scale_Excel.BackColor = System.Drawing.SystemColors.Window
        Me.Txt_Scale_Excel.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Txt_Scale_Excel.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Txt_Scale_Excel.Location = New System.Drawing.Point(176, 48)
        Me.Txt_Scale_Excel.MaxLength = 0
        Me.Txt_Scale_Excel.Name = "Txt_Scale_Excel"
        Me.Txt_Scale_Excel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Txt_Scale_Excel.Size = New System.Drawing.Size(81, 21)
        Me.Txt_Scale_Excel.TabIndex = 36
        Me.Txt_Scale_Excel.Text = "1"
        '
        'Txt_Scale_CAD
        '
        Me.Txt_Scale_CAD.AcceptsReturn = True
        Me.Txt_Scale_CAD.BackColor = System.Drawing.SystemColors.Window
        Me.Txt_Scale_CAD.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Txt_Scale_CAD.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Txt_Scale_CAD.Location = New System.Drawing.Point(36, 48)
        Me.Txt_Scale_CAD.MaxLength = 0
        Me.Txt_Scale_CAD.Name = "Txt_Scale_CAD"
        Me.Txt_Scale_CAD.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Txt_Scale_CAD.Size = New System.Drawing.Size(73, 21)
        Me.Txt_Scale_CAD.TabIndex = 35
        Me.Txt_Scale_CAD.Text = "1"
        '
        '_Label1_0
        '
        Me._Label1_0.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_0, CType(0, Short))
        Me._Label1_0.Location = New System.Drawing.Point(36, 24)
        Me._Label1_0.Name = "_Label1_0"
        Me._Label1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_0.Size = New System.Drawing.Size(115, 25)
        Me._Label1_0.TabIndex = 39
        Me._Label1_0.Text = "CAD drawing unit"
        Me._Label1_0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        '_Label2_0
        '
        Me._Label2_0.BackColor = System.Drawing.SystemColors.Control
        Me._Label2_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label2_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.SetIndex(Me._Label2_0, CType(0, Short))
        Me._Label2_0.Location = New System.Drawing.Point(177, 24)
        Me._Label2_0.Name = "_Label2_0"
        Me._Label2_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label2_0.Size = New System.Drawing.Size(80, 25)
        Me._Label2_0.TabIndex = 38
        Me._Label2_0.Text = "Excel Points"
        Me._Label2_0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        '_Label2_7
        '
        Me._Label2_7.BackColor = System.Drawing.SystemColors.Control
        Me._Label2_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label2_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.SetIndex(Me._Label2_7, CType(7, Short))
        Me._Label2_7.Location = New System.Drawing.Point(138, 46)
        Me._Label2_7.Name = "_Label2_7"
        Me._Label2_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label2_7.Size = New System.Drawing.Size(9, 25)
        Me._Label2_7.TabIndex = 37
        Me._Label2_7.Text = "="
        Me._Label2_7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        '_Tab_Func_Sel_TabPage2
        '
        Me._Tab_Func_Sel_TabPage2.Controls.Add(Me._Frame2_1)
        Me._Tab_Func_Sel_TabPage2.Controls.Add(Me.Chk_DisplayFontMap)
        Me._Tab_Func_Sel_TabPage2.Controls.Add(Me.Frame4)
        Me._Tab_Func_Sel_TabPage2.Controls.Add(Me.Frame6)
        Me._Tab_Func_Sel_TabPage2.Location = New System.Drawing.Point(4, 22)
        Me._Tab_Func_Sel_TabPage2.Name = "_Tab_Func_Sel_TabPage2"
        Me._Tab_Func_Sel_TabPage2.Size = New System.Drawing.Size(356, 341)
        Me._Tab_Func_Sel_TabPage2.TabIndex = 2
        Me._Tab_Func_Sel_TabPage2.Text = "Font"
        '
        '_Frame2_1
        '
        Me._Frame2_1.BackColor = System.Drawing.SystemColors.Control
        Me._Frame2_1.Controls.Add(Me.Opt_AcadFont)
        Me._Frame2_1.Controls.Add(Me.Opt_ExcelFont)
        Me._Frame2_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.SetIndex(Me._Frame2_1, CType(1, Short))
        Me._Frame2_1.Location = New System.Drawing.Point(14, 40)
        Me._Frame2_1.Name = "_Frame2_1"
        Me._Frame2_1.Padding = New System.Windows.Forms.Padding(0)
        Me._Frame2_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Frame2_1.Size = New System.Drawing.Size(332, 54)
        Me._Frame2_1.TabIndex = 31
        Me._Frame2_1.TabStop = False
        Me._Frame2_1.Text = "Text Font Using"
        '
        'Opt_AcadFont
        '
        Me.Opt_AcadFont.BackColor = System.Drawing.SystemColors.Control
        Me.Opt_AcadFont.Cursor = System.Windows.Forms.Cursors.Default
        Me.Opt_AcadFont.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Opt_AcadFont.Location = New System.Drawing.Point(204, 20)
        Me.Opt_AcadFont.Name = "Opt_AcadFont"
        Me.Opt_AcadFont.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Opt_AcadFont.Size = New System.Drawing.Size(106, 25)
        Me.Opt_AcadFont.TabIndex = 33
        Me.Opt_AcadFont.TabStop = True
        Me.Opt_AcadFont.Text = "CAD Fonts"
        Me.Opt_AcadFont.UseVisualStyleBackColor = False
        '
        'Opt_ExcelFont
        '
        Me.Opt_ExcelFont.BackColor = System.Drawing.SystemColors.Control
        Me.Opt_ExcelFont.Checked = True
        Me.Opt_ExcelFont.Cursor = System.Windows.Forms.Cursors.Default
        Me.Opt_ExcelFont.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Opt_ExcelFont.Location = New System.Drawing.Point(48, 20)
        Me.Opt_ExcelFont.Name = "Opt_ExcelFont"
        Me.Opt_ExcelFont.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Opt_ExcelFont.Size = New System.Drawing.Size(93, 25)
        Me.Opt_ExcelFont.TabIndex = 32
        Me.Opt_ExcelFont.TabStop = True
        Me.Opt_ExcelFont.Text = "Excel Fonts"
        Me.Opt_ExcelFont.UseVisualStyleBackColor = False
        '
        'Chk_DisplayFontMap
        '
        Me.Chk_DisplayFontMap.BackColor = System.Drawing.SystemColors.Control
        Me.Chk_DisplayFontMap.Cursor = System.Windows.Forms.Cursors.Default
        Me.Chk_DisplayFontMap.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Chk_DisplayFontMap.Location = New System.Drawing.Point(16, 104)
        Me.Chk_DisplayFontMap.Name = "Chk_DisplayFontMap"
        Me.Chk_DisplayFontMap.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Chk_DisplayFontMap.Size = New System.Drawing.Size(330, 25)
        Me.Chk_DisplayFontMap.TabIndex = 3
        Me.Chk_DisplayFontMap.Text = "Display Font Map Dialog When Importing Excel File"
        Me.Chk_DisplayFontMap.UseVisualStyleBackColor = False
        '
        'Frame4
        '
        Me.Frame4.BackColor = System.Drawing.SystemColors.Control
        Me.Frame4.Controls.Add(Me.Opt_ExcelReverse_Rev)
        Me.Frame4.Controls.Add(Me.Opt_ExcelReverse_Nor)
        Me.Frame4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame4.Location = New System.Drawing.Point(14, 136)
        Me.Frame4.Name = "Frame4"
        Me.Frame4.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame4.Size = New System.Drawing.Size(332, 57)
        Me.Frame4.TabIndex = 57
        Me.Frame4.TabStop = False
        Me.Frame4.Text = "Excel Reverse Option"
        '
        'Opt_ExcelReverse_Rev
        '
        Me.Opt_ExcelReverse_Rev.BackColor = System.Drawing.SystemColors.Control
        Me.Opt_ExcelReverse_Rev.Cursor = System.Windows.Forms.Cursors.Default
        Me.Opt_ExcelReverse_Rev.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Opt_ExcelReverse_Rev.Location = New System.Drawing.Point(204, 21)
        Me.Opt_ExcelReverse_Rev.Name = "Opt_ExcelReverse_Rev"
        Me.Opt_ExcelReverse_Rev.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Opt_ExcelReverse_Rev.Size = New System.Drawing.Size(89, 25)
        Me.Opt_ExcelReverse_Rev.TabIndex = 59
        Me.Opt_ExcelReverse_Rev.TabStop = True
        Me.Opt_ExcelReverse_Rev.Text = "Reversed"
        Me.Opt_ExcelReverse_Rev.UseVisualStyleBackColor = False
        '
        'Opt_ExcelReverse_Nor
        '
        Me.Opt_ExcelReverse_Nor.BackColor = System.Drawing.SystemColors.Control
        Me.Opt_ExcelReverse_Nor.Checked = True
        Me.Opt_ExcelReverse_Nor.Cursor = System.Windows.Forms.Cursors.Default
        Me.Opt_ExcelReverse_Nor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Opt_ExcelReverse_Nor.Location = New System.Drawing.Point(48, 21)
        Me.Opt_ExcelReverse_Nor.Name = "Opt_ExcelReverse_Nor"
        Me.Opt_ExcelReverse_Nor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Opt_ExcelReverse_Nor.Size = New System.Drawing.Size(105, 25)
        Me.Opt_ExcelReverse_Nor.TabIndex = 58
        Me.Opt_ExcelReverse_Nor.TabStop = True
        Me.Opt_ExcelReverse_Nor.Text = "Normal"
        Me.Opt_ExcelReverse_Nor.UseVisualStyleBackColor = False
        '
        'Frame6
        '
        Me.Frame6.BackColor = System.Drawing.SystemColors.Control
        Me.Frame6.Controls.Add(Me.Opt_TextReverse_Char)
        Me.Frame6.Controls.Add(Me.Opt_TextReverse_Word)
        Me.Frame6.Controls.Add(Me.Opt_TextReverse_Nor)
        Me.Frame6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame6.Location = New System.Drawing.Point(14, 200)
        Me.Frame6.Name = "Frame6"
        Me.Frame6.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame6.Size = New System.Drawing.Size(332, 90)
        Me.Frame6.TabIndex = 60
        Me.Frame6.TabStop = False
        Me.Frame6.Text = "Text Reverse Option"
        '
        'Opt_TextReverse_Char
        '
        Me.Opt_TextReverse_Char.BackColor = System.Drawing.SystemColors.Control
        Me.Opt_TextReverse_Char.Cursor = System.Windows.Forms.Cursors.Default
        Me.Opt_TextReverse_Char.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Opt_TextReverse_Char.Location = New System.Drawing.Point(48, 56)
        Me.Opt_TextReverse_Char.Name = "Opt_TextReverse_Char"
        Me.Opt_TextReverse_Char.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Opt_TextReverse_Char.Size = New System.Drawing.Size(185, 25)
        Me.Opt_TextReverse_Char.TabIndex = 63
        Me.Opt_TextReverse_Char.TabStop = True
        Me.Opt_TextReverse_Char.Text = "Characters Reversed"
        Me.Opt_TextReverse_Char.UseVisualStyleBackColor = False
        '
        'Opt_TextReverse_Word
        '
        Me.Opt_TextReverse_Word.BackColor = System.Drawing.SystemColors.Control
        Me.Opt_TextReverse_Word.Cursor = System.Windows.Forms.Cursors.Default
        Me.Opt_TextReverse_Word.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Opt_TextReverse_Word.Location = New System.Drawing.Point(204, 24)
        Me.Opt_TextReverse_Word.Name = "Opt_TextReverse_Word"
        Me.Opt_TextReverse_Word.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Opt_TextReverse_Word.Size = New System.Drawing.Size(113, 25)
        Me.Opt_TextReverse_Word.TabIndex = 62
        Me.Opt_TextReverse_Word.TabStop = True
        Me.Opt_TextReverse_Word.Text = "Words Reversed"
        Me.Opt_TextReverse_Word.UseVisualStyleBackColor = False
        '
        'Opt_TextReverse_Nor
        '
        Me.Opt_TextReverse_Nor.BackColor = System.Drawing.SystemColors.Control
        Me.Opt_TextReverse_Nor.Checked = True
        Me.Opt_TextReverse_Nor.Cursor = System.Windows.Forms.Cursors.Default
        Me.Opt_TextReverse_Nor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Opt_TextReverse_Nor.Location = New System.Drawing.Point(48, 24)
        Me.Opt_TextReverse_Nor.Name = "Opt_TextReverse_Nor"
        Me.Opt_TextReverse_Nor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Opt_TextReverse_Nor.Size = New System.Drawing.Size(81, 25)
        Me.Opt_TextReverse_Nor.TabIndex = 61
        Me.Opt_TextReverse_Nor.TabStop = True
        Me.Opt_TextReverse_Nor.Text = "Normal"
        Me.Opt_TextReverse_Nor.UseVisualStyleBackColor = False
        '
        '_Tab_Func_Sel_TabPage3
        '
        Me._Tab_Func_Sel_TabPage3.Controls.Add(Me.Layer)
        Me._Tab_Func_Sel_TabPage3.Controls.Add(Me.TextColor)
        Me._Tab_Func_Sel_TabPage3.Controls.Add(Me.LineColor)
        Me._Tab_Func_Sel_TabPage3.Location = New System.Drawing.Point(4, 22)
        Me._Tab_Func_Sel_TabPage3.Name = "_Tab_Func_Sel_TabPage3"
        Me._Tab_Func_Sel_TabPage3.Size = New System.Drawing.Size(356, 341)
        Me._Tab_Func_Sel_TabPage3.TabIndex = 3
        Me._Tab_Func_Sel_TabPage3.Text = "Layer  Color"
        '
        'Layer
        '
        Me.Layer.BackColor = System.Drawing.SystemColors.Control
        Me.Layer.Controls.Add(Me.Txt_LayerLine)
        Me.Layer.Controls.Add(Me.Txt_LayerText)
        Me.Layer.Controls.Add(Me.Label_Line)
        Me.Layer.Controls.Add(Me.Label_Text)
        Me.Layer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Layer.Location = New System.Drawing.Point(11, 32)
        Me.Layer.Name = "Layer"
        Me.Layer.Padding = New System.Windows.Forms.Padding(0)
        Me.Layer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Layer.Size = New System.Drawing.Size(325, 57)
        Me.Layer.TabIndex = 12
        Me.Layer.TabStop = False
        Me.Layer.Text = "Layer Overrides"
        '
        'Txt_LayerLine
        '
        Me.Txt_LayerLine.AcceptsReturn = True
        Me.Txt_LayerLine.BackColor = System.Drawing.SystemColors.Window
        Me.Txt_LayerLine.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Txt_LayerLine.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Txt_LayerLine.Location = New System.Drawing.Point(50, 22)
        Me.Txt_LayerLine.MaxLength = 0
        Me.Txt_LayerLine.Name = "Txt_LayerLine"
        Me.Txt_LayerLine.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Txt_LayerLine.Size = New System.Drawing.Size(100, 21)
        Me.Txt_LayerLine.TabIndex = 14
        '
        'Txt_LayerText
        '
        Me.Txt_LayerText.AcceptsReturn = True
        Me.Txt_LayerText.BackColor = System.Drawing.SystemColors.Window
        Me.Txt_LayerText.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Txt_LayerText.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Txt_LayerText.Location = New System.Drawing.Point(210, 22)
        Me.Txt_LayerText.MaxLength = 0
        Me.Txt_LayerText.Name = "Txt_LayerText"
        Me.Txt_LayerText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Txt_LayerText.Size = New System.Drawing.Size(100, 21)
        Me.Txt_LayerText.TabIndex = 13
        '
        'Label_Line
        '
        Me.Label_Line.BackColor = System.Drawing.SystemColors.Control
        Me.Label_Line.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label_Line.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_Line.Location = New System.Drawing.Point(8, 20)
        Me.Label_Line.Name = "Label_Line"
        Me.Label_Line.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label_Line.Size = New System.Drawing.Size(35, 25)
        Me.Label_Line.TabIndex = 16
        Me.Label_Line.Text = "Line:"
        Me.Label_Line.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label_Text
        '
        Me.Label_Text.BackColor = System.Drawing.SystemColors.Control
        Me.Label_Text.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label_Text.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_Text.Location = New System.Drawing.Point(168, 20)
        Me.Label_Text.Name = "Label_Text"
        Me.Label_Text.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label_Text.Size = New System.Drawing.Size(35, 25)
        Me.Label_Text.TabIndex = 15
        Me.Label_Text.Text = "Text:"
        Me.Label_Text.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextColor
        '
        Me.TextColor.BackColor = System.Drawing.SystemColors.Control
        Me.TextColor.Controls.Add(Me.Cmd_TxtClr)
        Me.TextColor.Controls.Add(Me.Txt_TxtClrIndex)
        Me.TextColor.Controls.Add(Me.Opt_TxtClrByAcad)
        Me.TextColor.Controls.Add(Me.Opt_TxtClrByExcel)
        Me.TextColor.Controls.Add(Me.Opt_TxtClrByLayer)
        Me.TextColor.Controls.Add(Me._Label1_2)
        Me.TextColor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TextColor.Location = New System.Drawing.Point(11, 112)
        Me.TextColor.Name = "TextColor"
        Me.TextColor.Padding = New System.Windows.Forms.Padding(0)
        Me.TextColor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextColor.Size = New System.Drawing.Size(157, 159)
        Me.TextColor.TabIndex = 17
        Me.TextColor.TabStop = False
        Me.TextColor.Text = "Text Color Overrides"
        '
        'Cmd_TxtClr
        '
        Me.Cmd_TxtClr.BackColor = System.Drawing.SystemColors.Control
        Me.Cmd_TxtClr.Cursor = System.Windows.Forms.Cursors.Default
        Me.Cmd_TxtClr.Enabled = False
        Me.Cmd_TxtClr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Cmd_TxtClr.Location = New System.Drawing.Point(126, 111)
        Me.Cmd_TxtClr.Name = "Cmd_TxtClr"
        Me.Cmd_TxtClr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Cmd_TxtClr.Size = New System.Drawing.Size(25, 25)
        Me.Cmd_TxtClr.TabIndex = 22
        Me.Cmd_TxtClr.Text = "..."
        Me.Cmd_TxtClr.UseVisualStyleBackColor = False
        '
        'Txt_TxtClrIndex
        '
        Me.Txt_TxtClrIndex.AcceptsReturn = True
        Me.Txt_TxtClrIndex.BackColor = System.Drawing.SystemColors.Control
        Me.Txt_TxtClrIndex.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Txt_TxtClrIndex.Enabled = False
        Me.Txt_TxtClrIndex.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Txt_TxtClrIndex.Location = New System.Drawing.Point(54, 113)
        Me.Txt_TxtClrIndex.MaxLength = 0
        Me.Txt_TxtClrIndex.Name = "Txt_TxtClrIndex"
        Me.Txt_TxtClrIndex.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Txt_TxtClrIndex.Size = New System.Drawing.Size(65, 21)
        Me.Txt_TxtClrIndex.TabIndex = 21
        '
        'Opt_TxtClrByAcad
        '
        Me.Opt_TxtClrByAcad.BackColor = System.Drawing.SystemColors.Control
        Me.Opt_TxtClrByAcad.Cursor = System.Windows.Forms.Cursors.Default
        Me.Opt_TxtClrByAcad.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Opt_TxtClrByAcad.Location = New System.Drawing.Point(11, 80)
        Me.Opt_TxtClrByAcad.Name = "Opt_TxtClrByAcad"
        Me.Opt_TxtClrByAcad.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Opt_TxtClrByAcad.Size = New System.Drawing.Size(131, 25)
        Me.Opt_TxtClrByAcad.TabIndex = 20
        Me.Opt_TxtClrByAcad.TabStop = True
        Me.Opt_TxtClrByAcad.Text = "By CAD Color"
        Me.Opt_TxtClrByAcad.UseVisualStyleBackColor = False
        '
        'Opt_TxtClrByExcel
        '
        Me.Opt_TxtClrByExcel.BackColor = System.Drawing.SystemColors.Control
        Me.Opt_TxtClrByExcel.Cursor = System.Windows.Forms.Cursors.Default
        Me.Opt_TxtClrByExcel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Opt_TxtClrByExcel.Location = New System.Drawing.Point(11, 49)
        Me.Opt_TxtClrByExcel.Name = "Opt_TxtClrByExcel"
        Me.Opt_TxtClrByExcel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Opt_TxtClrByExcel.Size = New System.Drawing.Size(131, 25)
        Me.Opt_TxtClrByExcel.TabIndex = 19
        Me.Opt_TxtClrByExcel.TabStop = True
        Me.Opt_TxtClrByExcel.Text = "By Excel Color"
        Me.Opt_TxtClrByExcel.UseVisualStyleBackColor = False
        '
        'Opt_TxtClrByLayer
        '
        Me.Opt_TxtClrByLayer.BackColor = System.Drawing.SystemColors.Control
        Me.Opt_TxtClrByLayer.Checked = True
        Me.Opt_TxtClrByLayer.Cursor = System.Windows.Forms.Cursors.Default
        Me.Opt_TxtClrByLayer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Opt_TxtClrByLayer.Location = New System.Drawing.Point(11, 18)
        Me.Opt_TxtClrByLayer.Name = "Opt_TxtClrByLayer"
        Me.Opt_TxtClrByLayer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Opt_TxtClrByLayer.Size = New System.Drawing.Size(127, 25)
        Me.Opt_TxtClrByLayer.TabIndex = 18
        Me.Opt_TxtClrByLayer.TabStop = True
        Me.Opt_TxtClrByLayer.Text = "By Layer"
        Me.Opt_TxtClrByLayer.UseVisualStyleBackColor = False
        '
        '_Label1_2
        '
        Me._Label1_2.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_2, CType(2, Short))
        Me._Label1_2.Location = New System.Drawing.Point(11, 111)
        Me._Label1_2.Name = "_Label1_2"
        Me._Label1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_2.Size = New System.Drawing.Size(36, 25)
        Me._Label1_2.TabIndex = 23
        Me._Label1_2.Text = "Color"
        Me._Label1_2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LineColor
        '
        Me.LineColor.BackColor = System.Drawing.SystemColors.Control
        Me.LineColor.Controls.Add(Me.Cmd_LineClr)
        Me.LineColor.Controls.Add(Me.Txt_LineClrIndex)
        Me.LineColor.Controls.Add(Me.Opt_LineClrByAcad)
        Me.LineColor.Controls.Add(Me.Opt_LineClrByExcel)
        Me.LineColor.Controls.Add(Me.Opt_LineClrByLayer)
        Me.LineColor.Controls.Add(Me._Label2_2)
        Me.LineColor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LineColor.Location = New System.Drawing.Point(179, 112)
        Me.LineColor.Name = "LineColor"
        Me.LineColor.Padding = New System.Windows.Forms.Padding(0)
        Me.LineColor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LineColor.Size = New System.Drawing.Size(157, 159)
        Me.LineColor.TabIndex = 24
        Me.LineColor.TabStop = False
        Me.LineColor.Text = "Line Color Overrides"
        '
        'Cmd_LineClr
        '
        Me.Cmd_LineClr.BackColor = System.Drawing.SystemColors.Control
        Me.Cmd_LineClr.Cursor = System.Windows.Forms.Cursors.Default
        Me.Cmd_LineClr.Enabled = False
        Me.Cmd_LineClr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Cmd_LineClr.Location = New System.Drawing.Point(127, 111)
        Me.Cmd_LineClr.Name = "Cmd_LineClr"
        Me.Cmd_LineClr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Cmd_LineClr.Size = New System.Drawing.Size(25, 25)
        Me.Cmd_LineClr.TabIndex = 29
        Me.Cmd_LineClr.Text = "..."
        Me.Cmd_LineClr.UseVisualStyleBackColor = False
        '
        'Txt_LineClrIndex
        '
        Me.Txt_LineClrIndex.AcceptsReturn = True
        Me.Txt_LineClrIndex.BackColor = System.Drawing.SystemColors.Control
        Me.Txt_LineClrIndex.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Txt_LineClrIndex.Enabled = False
        Me.Txt_LineClrIndex.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Txt_LineClrIndex.Location = New System.Drawing.Point(55, 113)
        Me.Txt_LineClrIndex.MaxLength = 0
        Me.Txt_LineClrIndex.Name = "Txt_LineClrIndex"
        Me.Txt_LineClrIndex.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Txt_LineClrIndex.Size = New System.Drawing.Size(65, 21)
        Me.Txt_LineClrIndex.TabIndex = 28
        '
        'Opt_LineClrByAcad
        '
        Me.Opt_LineClrByAcad.BackColor = System.Drawing.SystemColors.Control
        Me.Opt_LineClrByAcad.Cursor = System.Windows.Forms.Cursors.Default
        Me.Opt_LineClrByAcad.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Opt_LineClrByAcad.Location = New System.Drawing.Point(12, 80)
        Me.Opt_LineClrByAcad.Name = "Opt_LineClrByAcad"
        Me.Opt_LineClrByAcad.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Opt_LineClrByAcad.Size = New System.Drawing.Size(133, 25)
        Me.Opt_LineClrByAcad.TabIndex = 27
        Me.Opt_LineClrByAcad.TabStop = True
        Me.Opt_LineClrByAcad.Text = "By CAD Color"
        Me.Opt_LineClrByAcad.UseVisualStyleBackColor = False
        '
        'Opt_LineClrByExcel
        '
        Me.Opt_LineClrByExcel.BackColor = System.Drawing.SystemColors.Control
        Me.Opt_LineClrByExcel.Cursor = System.Windows.Forms.Cursors.Default
        Me.Opt_LineClrByExcel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Opt_LineClrByExcel.Location = New System.Drawing.Point(12, 49)
        Me.Opt_LineClrByExcel.Name = "Opt_LineClrByExcel"
        Me.Opt_LineClrByExcel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Opt_LineClrByExcel.Size = New System.Drawing.Size(113, 25)
        Me.Opt_LineClrByExcel.TabIndex = 26
        Me.Opt_LineClrByExcel.TabStop = True
        Me.Opt_LineClrByExcel.Text = "By Excel Color"
        Me.Opt_LineClrByExcel.UseVisualStyleBackColor = False
        '
        'Opt_LineClrByLayer
        '
        Me.Opt_LineClrByLayer.BackColor = System.Drawing.SystemColors.Control
        Me.Opt_LineClrByLayer.Checked = True
        Me.Opt_LineClrByLayer.Cursor = System.Windows.Forms.Cursors.Default
        Me.Opt_LineClrByLayer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Opt_LineClrByLayer.Location = New System.Drawing.Point(12, 18)
        Me.Opt_LineClrByLayer.Name = "Opt_LineClrByLayer"
        Me.Opt_LineClrByLayer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Opt_LineClrByLayer.Size = New System.Drawing.Size(120, 25)
        Me.Opt_LineClrByLayer.TabIndex = 25
        Me.Opt_LineClrByLayer.TabStop = True
        Me.Opt_LineClrByLayer.Text = "By Layer"
        Me.Opt_LineClrByLayer.UseVisualStyleBackColor = False
        '
        '_Label2_2
        '
        Me._Label2_2.BackColor = System.Drawing.SystemColors.Control
        Me._Label2_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label2_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.SetIndex(Me._Label2_2, CType(2, Short))
        Me._Label2_2.Location = New System.Drawing.Point(12, 111)
        Me._Label2_2.Name = "_Label2_2"
        Me._Label2_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label2_2.Size = New System.Drawing.Size(36, 25)
        Me._Label2_2.TabIndex = 30
        Me._Label2_2.Text = "Color"
        Me._Label2_2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Frm_Setup_All
        '
        Me.AcceptButton = Me.Cmd_Ok
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.Cmd_Cancel
        Me.ClientSize = New System.Drawing.Size(363, 366)
        Me.Controls.Add(Me.Cmd_Cancel)
        Me.Controls.Add(Me.Cmd_Default)
        Me.Controls.Add(Me.Cmd_Ok)
        Me.Controls.Add(Me.Tab_Func_Sel)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Location = New System.Drawing.Point(4, 30)
        Me.Name = "Frm_Setup_All"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Setup"
        Me.Tab_Func_Sel.ResumeLayout(False)
        Me._Tab_Func_Sel_TabPage0.ResumeLayout(False)
        Me._Frame2_0.ResumeLayout(False)
        Me._Frame1_0.ResumeLayout(False)
        Me.Frame_ExcelObject.ResumeLayout(False)
        Me.TableStyle.ResumeLayout(False)
        Me._Tab_Func_Sel_TabPage1.ResumeLayout(False)
        Me.Frame5.ResumeLayout(False)
        Me.Frame5.PerformLayout()
        Me._Frame3_0.ResumeLayout(False)
        Me._Frame3_0.PerformLayout()
        Me._Tab_Func_Sel_TabPage2.ResumeLayout(False)
        Me._Frame2_1.ResumeLayout(False)
        Me.Frame4.ResumeLayout(False)
        Me.Frame6.ResumeLayout(False)
        Me._Tab_Func_Sel_TabPage3.ResumeLayout(False)
        Me.Layer.ResumeLayout(False)
        Me.Layer.PerformLayout()
        Me.TextColor.ResumeLayout(False)
        Me.TextColor.PerformLayout()
        Me.LineColor.ResumeLayout(False)
        Me.LineColor.PerformLayout()
        CType(Me.Frame1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Frame2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Frame3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
