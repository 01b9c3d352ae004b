<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Setup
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
    Public WithEvents Cmd_Ok As System.Windows.Forms.Button
    Public WithEvents Cmd_Cancel As System.Windows.Forms.Button
    Public WithEvents Cmd_LineClr As System.Windows.Forms.Button
    Public WithEvents Txt_LineClrIndex As System.Windows.Forms.TextBox
    Public WithEvents Opt_LineClrByAcad As System.Windows.Forms.RadioButton
    Public WithEvents Opt_LineClrByExcel As System.Windows.Forms.RadioButton
    Public WithEvents Opt_LineClrByLayer As System.Windows.Forms.RadioButton
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents LineColor As System.Windows.Forms.GroupBox
    Public WithEvents Cmd_TxtClr As System.Windows.Forms.Button
    Public WithEvents Txt_TxtClrIndex As System.Windows.Forms.TextBox
    Public WithEvents Opt_TxtClrByAcad As System.Windows.Forms.RadioButton
    Public WithEvents Opt_TxtClrByExcel As System.Windows.Forms.RadioButton
    Public WithEvents Opt_TxtClrByLayer As System.Windows.Forms.RadioButton
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents TextColor As System.Windows.Forms.GroupBox
    Public WithEvents Txt_Decimal As System.Windows.Forms.TextBox
    Public WithEvents Txt_Scale As System.Windows.Forms.TextBox
    Public WithEvents Chk_CellText As System.Windows.Forms.CheckBox
    Public WithEvents Chk_CellBorders As System.Windows.Forms.CheckBox
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Options As System.Windows.Forms.GroupBox
    Public WithEvents Txt_LayerLine As System.Windows.Forms.TextBox
    Public WithEvents Txt_LayerText As System.Windows.Forms.TextBox
    Public WithEvents Label_Line As System.Windows.Forms.Label
    Public WithEvents Label_Text As System.Windows.Forms.Label
    Public WithEvents Layer As System.Windows.Forms.GroupBox
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_Setup))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.Cmd_Ok = New System.Windows.Forms.Button
        Me.Cmd_Cancel = New System.Windows.Forms.Button
        Me.LineColor = New System.Windows.Forms.GroupBox
        Me.Cmd_LineClr = New System.Windows.Forms.Button
        Me.Txt_LineClrIndex = New System.Windows.Forms.TextBox
        Me.Opt_LineClrByAcad = New System.Windows.Forms.RadioButton
        Me.Opt_LineClrByExcel = New System.Windows.Forms.RadioButton
        Me.Opt_LineClrByLayer = New System.Windows.Forms.RadioButton
        Me.Label2 = New System.Windows.Forms.Label
        Me.TextColor = New System.Windows.Forms.GroupBox
        Me.Cmd_TxtClr = New System.Windows.Forms.Button
        Me.Txt_TxtClrIndex = New System.Windows.Forms.TextBox
        Me.Opt_TxtClrByAcad = New System.Windows.Forms.RadioButton
        Me.Opt_TxtClrByExcel = New System.Windows.Forms.RadioButton
        Me.Opt_TxtClrByLayer = New System.Windows.Forms.RadioButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.Options = New System.Windows.Forms.GroupBox
        Me.Txt_Decimal = New System.Windows.Forms.TextBox
        Me.Txt_Scale = New System.Windows.Forms.TextBox
        Me.Chk_CellText = New System.Windows.Forms.CheckBox
        Me.Chk_CellBorders = New System.Windows.Forms.CheckBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Layer = New System.Windows.Forms.GroupBox
        Me.Txt_LayerLine = New System.Windows.Forms.TextBox
        Me.Txt_LayerText = New System.Windows.Forms.TextBox
        Me.Label_Line = New System.Windows.Forms.Label
        Me.Label_Text = New System.Windows.Forms.Label
        Me.LineColor.SuspendLayout()
        Me.TextColor.SuspendLayout()
        Me.Options.SuspendLayout()
        Me.Layer.SuspendLayout()
        Me.SuspendLayout()
        '
        'Cmd_Ok
        '
        Me.Cmd_Ok.BackColor = System.Drawing.SystemColors.Control
        Me.Cmd_Ok.Cursor = System.Windows.Forms.Cursors.Default
        Me.Cmd_Ok.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Cmd_Ok.Location = New System.Drawing.Point(21, 263)
        Me.Cmd_Ok.Name = "Cmd_Ok"
        Me.Cmd_Ok.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Cmd_Ok.Size = New System.Drawing.Size(68, 25)
        Me.Cmd_Ok.TabIndex = 17
        Me.Cmd_Ok.Text = "&OK"
        Me.Cmd_Ok.UseVisualStyleBackColor = False
        '
        'Cmd_Cancel
        '
        Me.Cmd_Cancel.BackColor = System.Drawing.SystemColors.Control
        Me.Cmd_Cancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.Cmd_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cmd_Cancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Cmd_Cancel.Location = New System.Drawing.Point(150, 263)
        Me.Cmd_Cancel.Name = "Cmd_Cancel"
        Me.Cmd_Cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Cmd_Cancel.Size = New System.Drawing.Size(68, 25)
        Me.Cmd_Cancel.TabIndex = 18
        Me.Cmd_Cancel.Text = "&Cancel"
        Me.Cmd_Cancel.UseVisualStyleBackColor = False
        '
        'LineColor
        '
        Me.LineColor.BackColor = System.Drawing.SystemColors.Control
        Me.LineColor.Controls.Add(Me.Cmd_LineClr)
        Me.LineColor.Controls.Add(Me.Txt_LineClrIndex)
        Me.LineColor.Controls.Add(Me.Opt_LineClrByAcad)
        Me.LineColor.Controls.Add(Me.Opt_LineClrByExcel)
        Me.LineColor.Controls.Add(Me.Opt_LineClrByLayer)
        Me.LineColor.Controls.Add(Me.Label2)
        Me.LineColor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LineColor.Location = New System.Drawing.Point(242, 9)
        Me.LineColor.Name = "LineColor"
        Me.LineColor.Padding = New System.Windows.Forms.Padding(0)
        Me.LineColor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LineColor.Size = New System.Drawing.Size(181, 134)
        Me.LineColor.TabIndex = 22
        Me.LineColor.TabStop = False
        Me.LineColor.Text = "Line Color Overrides"
        '
        'Cmd_LineClr
        '
        Me.Cmd_LineClr.BackColor = System.Drawing.SystemColors.Control
        Me.Cmd_LineClr.Cursor = System.Windows.Forms.Cursors.Default
        Me.Cmd_LineClr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Cmd_LineClr.Location = New System.Drawing.Point(146, 102)
        Me.Cmd_LineClr.Name = "Cmd_LineClr"
        Me.Cmd_LineClr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Cmd_LineClr.Size = New System.Drawing.Size(23, 25)
        Me.Cmd_LineClr.TabIndex = 11
        Me.Cmd_LineClr.Text = "..."
        Me.Cmd_LineClr.UseVisualStyleBackColor = False
        '
        'Txt_LineClrIndex
        '
        Me.Txt_LineClrIndex.AcceptsReturn = True
        Me.Txt_LineClrIndex.BackColor = System.Drawing.SystemColors.Window
        Me.Txt_LineClrIndex.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Txt_LineClrIndex.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Txt_LineClrIndex.Location = New System.Drawing.Point(68, 102)
        Me.Txt_LineClrIndex.MaxLength = 0
        Me.Txt_LineClrIndex.Name = "Txt_LineClrIndex"
        Me.Txt_LineClrIndex.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Txt_LineClrIndex.Size = New System.Drawing.Size(66, 25)
        Me.Txt_LineClrIndex.TabIndex = 10
        '
        'Opt_LineClrByAcad
        '
        Me.Opt_LineClrByAcad.BackColor = System.Drawing.SystemColors.Control
        Me.Opt_LineClrByAcad.Cursor = System.Windows.Forms.Cursors.Default
        Me.Opt_LineClrByAcad.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Opt_LineClrByAcad.Location = New System.Drawing.Point(17, 75)
        Me.Opt_LineClrByAcad.Name = "Opt_LineClrByAcad"
        Me.Opt_LineClrByAcad.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Opt_LineClrByAcad.Size = New System.Drawing.Size(130, 25)
        Me.Opt_LineClrByAcad.TabIndex = 9
        Me.Opt_LineClrByAcad.TabStop = True
        Me.Opt_LineClrByAcad.Text = "By CAD Color"
        Me.Opt_LineClrByAcad.UseVisualStyleBackColor = False
        '
        'Opt_LineClrByExcel
        '
        Me.Opt_LineClrByExcel.BackColor = System.Drawing.SystemColors.Control
        Me.Opt_LineClrByExcel.Cursor = System.Windows.Forms.Cursors.Default
        Me.Opt_LineClrByExcel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Opt_LineClrByExcel.Location = New System.Drawing.Point(17, 48)
        Me.Opt_LineClrByExcel.Name = "Opt_LineClrByExcel"
        Me.Opt_LineClrByExcel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Opt_LineClrByExcel.Size = New System.Drawing.Size(130, 25)
        Me.Opt_LineClrByExcel.TabIndex = 8
        Me.Opt_LineClrByExcel.TabStop = True
        Me.Opt_LineClrByExcel.Text = "By Excel Color"
        Me.Opt_LineClrByExcel.UseVisualStyleBackColor = False
        '
        'Opt_LineClrByLayer
        '
        Me.Opt_LineClrByLayer.BackColor = System.Drawing.SystemColors.Control
        Me.Opt_LineClrByLayer.Cursor = System.Windows.Forms.Cursors.Default
        Me.Opt_LineClrByLayer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Opt_LineClrByLayer.Location = New System.Drawing.Point(17, 21)
        Me.Opt_LineClrByLayer.Name = "Opt_LineClrByLayer"
        Me.Opt_LineClrByLayer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Opt_LineClrByLayer.Size = New System.Drawing.Size(130, 25)
        Me.Opt_LineClrByLayer.TabIndex = 7
        Me.Opt_LineClrByLayer.TabStop = True
        Me.Opt_LineClrByLayer.Text = "By Layer(Current)"
        Me.Opt_LineClrByLayer.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(17, 102)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(45, 25)
        Me.Label2.TabIndex = 25
        Me.Label2.Text = "Color:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextColor
        '
        Me.TextColor.BackColor = System.Drawing.SystemColors.Control
        Me.TextColor.Controls.Add(Me.Cmd_TxtClr)
        Me.TextColor.Controls.Add(Me.Txt_TxtClrIndex)
        Me.TextColor.Controls.Add(Me.Opt_TxtClrByAcad)
        Me.TextColor.Controls.Add(Me.Opt_TxtClrByExcel)
        Me.TextColor.Controls.Add(Me.Opt_TxtClrByLayer)
        Me.TextColor.Controls.Add(Me.Label1)
        Me.TextColor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TextColor.Location = New System.Drawing.Point(242, 153)
        Me.TextColor.Name = "TextColor"
        Me.TextColor.Padding = New System.Windows.Forms.Padding(0)
        Me.TextColor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextColor.Size = New System.Drawing.Size(181, 135)
        Me.TextColor.TabIndex = 21
        Me.TextColor.TabStop = False
        Me.TextColor.Text = "Text Color Overrides"
        '
        'Cmd_TxtClr
        '
        Me.Cmd_TxtClr.BackColor = System.Drawing.SystemColors.Control
        Me.Cmd_TxtClr.Cursor = System.Windows.Forms.Cursors.Default
        Me.Cmd_TxtClr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Cmd_TxtClr.Location = New System.Drawing.Point(146, 102)
        Me.Cmd_TxtClr.Name = "Cmd_TxtClr"
        Me.Cmd_TxtClr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Cmd_TxtClr.Size = New System.Drawing.Size(23, 25)
        Me.Cmd_TxtClr.TabIndex = 16
        Me.Cmd_TxtClr.Text = "..."
        Me.Cmd_TxtClr.UseVisualStyleBackColor = False
        '
        'Txt_TxtClrIndex
        '
        Me.Txt_TxtClrIndex.AcceptsReturn = True
        Me.Txt_TxtClrIndex.BackColor = System.Drawing.SystemColors.Window
        Me.Txt_TxtClrIndex.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Txt_TxtClrIndex.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Txt_TxtClrIndex.Location = New System.Drawing.Point(68, 102)
        Me.Txt_TxtClrIndex.MaxLength = 0
        Me.Txt_TxtClrIndex.Name = "Txt_TxtClrIndex"
        Me.Txt_TxtClrIndex.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Txt_TxtClrIndex.Size = New System.Drawing.Size(66, 25)
        Me.Txt_TxtClrIndex.TabIndex = 15
        '
        'Opt_TxtClrByAcad
        '
        Me.Opt_TxtClrByAcad.BackColor = System.Drawing.SystemColors.Control
        Me.Opt_TxtClrByAcad.Cursor = System.Windows.Forms.Cursors.Default
        Me.Opt_TxtClrByAcad.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Opt_TxtClrByAcad.Location = New System.Drawing.Point(17, 74)
        Me.Opt_TxtClrByAcad.Name = "Opt_TxtClrByAcad"
        Me.Opt_TxtClrByAcad.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Opt_TxtClrByAcad.Size = New System.Drawing.Size(130, 25)
        Me.Opt_TxtClrByAcad.TabIndex = 14
        Me.Opt_TxtClrByAcad.TabStop = True
        Me.Opt_TxtClrByAcad.Text = "By CAD Color"
        Me.Opt_TxtClrByAcad.UseVisualStyleBackColor = False
        '
        'Opt_TxtClrByExcel
        '
        Me.Opt_TxtClrByExcel.BackColor = System.Drawing.SystemColors.Control
        Me.Opt_TxtClrByExcel.Cursor = System.Windows.Forms.Cursors.Default
        Me.Opt_TxtClrByExcel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Opt_TxtClrByExcel.Location = New System.Drawing.Point(17, 46)
        Me.Opt_TxtClrByExcel.Name = "Opt_TxtClrByExcel"
        Me.Opt_TxtClrByExcel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Opt_TxtClrByExcel.Size = New System.Drawing.Size(130, 25)
        Me.Opt_TxtClrByExcel.TabIndex = 13
        Me.Opt_TxtClrByExcel.TabStop = True
        Me.Opt_TxtClrByExcel.Text = "By Excel Color"
        Me.Opt_TxtClrByExcel.UseVisualStyleBackColor = False
        '
        'Opt_TxtClrByLayer
        '
        Me.Opt_TxtClrByLayer.BackColor = System.Drawing.SystemColors.Control
        Me.Opt_TxtClrByLayer.Cursor = System.Windows.Forms.Cursors.Default
        Me.Opt_TxtClrByLayer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Opt_TxtClrByLayer.Location = New System.Drawing.Point(17, 18)
        Me.Opt_TxtClrByLayer.Name = "Opt_TxtClrByLayer"
        Me.Opt_TxtClrByLayer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Opt_TxtClrByLayer.Size = New System.Drawing.Size(130, 25)
        Me.Opt_TxtClrByLayer.TabIndex = 12
        Me.Opt_TxtClrByLayer.TabStop = True
        Me.Opt_TxtClrByLayer.Text = "By Layer(Current)"
        Me.Opt_TxtClrByLayer.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(17, 102)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(45, 25)
        Me.Label1.TabIndex = 24
        Me.Label1.Text = "Color:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Options
        '
        Me.Options.BackColor = System.Drawing.SystemColors.Control
        Me.Options.Controls.Add(Me.Txt_Decimal)
        Me.Options.Controls.Add(Me.Txt_Scale)
        Me.Options.Controls.Add(Me.Chk_CellText)
        Me.Options.Controls.Add(Me.Chk_CellBorders)
        Me.Options.Controls.Add(Me.Label4)
        Me.Options.Controls.Add(Me.Label3)
        Me.Options.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Options.Location = New System.Drawing.Point(14, 119)
        Me.Options.Name = "Options"
        Me.Options.Padding = New System.Windows.Forms.Padding(0)
        Me.Options.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Options.Size = New System.Drawing.Size(213, 129)
        Me.Options.TabIndex = 20
        Me.Options.TabStop = False
        Me.Options.Text = "Other Options"
        '
        'Txt_Decimal
        '
        Me.Txt_Decimal.AcceptsReturn = True
        Me.Txt_Decimal.BackColor = System.Drawing.SystemColors.Window
        Me.Txt_Decimal.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Txt_Decimal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Txt_Decimal.Location = New System.Drawing.Point(78, 94)
        Me.Txt_Decimal.MaxLength = 0
        Me.Txt_Decimal.Name = "Txt_Decimal"
        Me.Txt_Decimal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Txt_Decimal.Size = New System.Drawing.Size(46, 25)
        Me.Txt_Decimal.TabIndex = 6
        Me.Txt_Decimal.Text = "2"
        '
        'Txt_Scale
        '
        Me.Txt_Scale.AcceptsReturn = True
        Me.Txt_Scale.BackColor = System.Drawing.SystemColors.Window
        Me.Txt_Scale.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Txt_Scale.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Txt_Scale.Location = New System.Drawing.Point(78, 56)
        Me.Txt_Scale.MaxLength = 0
        Me.Txt_Scale.Name = "Txt_Scale"
        Me.Txt_Scale.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Txt_Scale.Size = New System.Drawing.Size(46, 25)
        Me.Txt_Scale.TabIndex = 5
        Me.Txt_Scale.Text = "1.0"
        '
        'Chk_CellText
        '
        Me.Chk_CellText.BackColor = System.Drawing.SystemColors.Control
        Me.Chk_CellText.Checked = True
        Me.Chk_CellText.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chk_CellText.Cursor = System.Windows.Forms.Cursors.Default
        Me.Chk_CellText.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Chk_CellText.Location = New System.Drawing.Point(120, 18)
        Me.Chk_CellText.Name = "Chk_CellText"
        Me.Chk_CellText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Chk_CellText.Size = New System.Drawing.Size(80, 25)
        Me.Chk_CellText.TabIndex = 4
        Me.Chk_CellText.Text = "Cell Text"
        Me.Chk_CellText.UseVisualStyleBackColor = False
        '
        'Chk_CellBorders
        '
        Me.Chk_CellBorders.BackColor = System.Drawing.SystemColors.Control
        Me.Chk_CellBorders.Checked = True
        Me.Chk_CellBorders.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chk_CellBorders.Cursor = System.Windows.Forms.Cursors.Default
        Me.Chk_CellBorders.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Chk_CellBorders.Location = New System.Drawing.Point(13, 18)
        Me.Chk_CellBorders.Name = "Chk_CellBorders"
        Me.Chk_CellBorders.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Chk_CellBorders.Size = New System.Drawing.Size(100, 25)
        Me.Chk_CellBorders.TabIndex = 3
        Me.Chk_CellBorders.Text = "Cell Borders"
        Me.Chk_CellBorders.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(13, 94)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(55, 25)
        Me.Label4.TabIndex = 27
        Me.Label4.Text = "Decimal:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(13, 56)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(55, 25)
        Me.Label3.TabIndex = 26
        Me.Label3.Text = "Scale:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Layer
        '
        Me.Layer.BackColor = System.Drawing.SystemColors.Control
        Me.Layer.Controls.Add(Me.Txt_LayerLine)
        Me.Layer.Controls.Add(Me.Txt_LayerText)
        Me.Layer.Controls.Add(Me.Label_Line)
        Me.Layer.Controls.Add(Me.Label_Text)
        Me.Layer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Layer.Location = New System.Drawing.Point(14, 9)
        Me.Layer.Name = "Layer"
        Me.Layer.Padding = New System.Windows.Forms.Padding(0)
        Me.Layer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Layer.Size = New System.Drawing.Size(213, 97)
        Me.Layer.TabIndex = 0
        Me.Layer.TabStop = False
        Me.Layer.Text = "Layer Overrides"
        '
        'Txt_LayerLine
        '
        Me.Txt_LayerLine.AcceptsReturn = True
        Me.Txt_LayerLine.BackColor = System.Drawing.SystemColors.Window
        Me.Txt_LayerLine.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Txt_LayerLine.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Txt_LayerLine.Location = New System.Drawing.Point(61, 59)
        Me.Txt_LayerLine.MaxLength = 0
        Me.Txt_LayerLine.Name = "Txt_LayerLine"
        Me.Txt_LayerLine.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Txt_LayerLine.Size = New System.Drawing.Size(111, 21)
        Me.Txt_LayerLine.TabIndex = 2
        '
        'Txt_LayerText
        '
        Me.Txt_LayerText.AcceptsReturn = True
        Me.Txt_LayerText.BackColor = System.Drawing.SystemColors.Window
        Me.Txt_LayerText.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Txt_LayerText.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Txt_LayerText.Location = New System.Drawing.Point(61, 21)
        Me.Txt_LayerText.MaxLength = 0
        Me.Txt_LayerText.Name = "Txt_LayerText"
        Me.Txt_LayerText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Txt_LayerText.Size = New System.Drawing.Size(111, 21)
        Me.Txt_LayerText.TabIndex = 1
        '
        'Label_Line
        '
        Me.Label_Line.BackColor = System.Drawing.SystemColors.Control
        Me.Label_Line.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label_Line.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_Line.Location = New System.Drawing.Point(13, 59)
        Me.Label_Line.Name = "Label_Line"
        Me.Label_Line.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label_Line.Size = New System.Drawing.Size(36, 25)
        Me.Label_Line.TabIndex = 23
        Me.Label_Line.Text = "Line:"
        Me.Label_Line.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label_Text
        '
        Me.Label_Text.BackColor = System.Drawing.SystemColors.Control
        Me.Label_Text.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label_Text.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_Text.Location = New System.Drawing.Point(13, 22)
        Me.Label_Text.Name = "Label_Text"
        Me.Label_Text.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label_Text.Size = New System.Drawing.Size(36, 25)
        Me.Label_Text.TabIndex = 19
        Me.Label_Text.Text = "Text:"
        Me.Label_Text.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Frm_Setup
        '
        Me.AcceptButton = Me.Cmd_Ok
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.Cmd_Cancel
        Me.ClientSize = New System.Drawing.Size(445, 296)
        Me.Controls.Add(Me.Cmd_Ok)
        Me.Controls.Add(Me.Cmd_Cancel)
        Me.Controls.Add(Me.LineColor)
        Me.Controls.Add(Me.TextColor)
        Me.Controls.Add(Me.Options)
        Me.Controls.Add(Me.Layer)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_Setup"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Options"
        Me.LineColor.ResumeLayout(False)
        Me.TextColor.ResumeLayout(False)
        Me.Options.ResumeLayout(False)
        Me.Layer.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
