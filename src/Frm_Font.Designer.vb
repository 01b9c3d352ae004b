<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class Frm_Font
#Region "Windows 窗体设计器生成的代码 "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'该调用是 Windows 窗体设计器所必需的。
		InitializeComponent()
	End Sub
	'窗体重写 Dispose，以清理组件列表。
	<DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
            If Not components Is Nothing Then
					components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents Opt_ExcelFont As System.Windows.Forms.RadioButton
    Public WithEvents Opt_AcadFont As System.Windows.Forms.RadioButton
    Public WithEvents Frame2 As System.Windows.Forms.GroupBox
    Public WithEvents Cmd_Cancel As System.Windows.Forms.Button
    Public WithEvents Cmd_OK As System.Windows.Forms.Button
    Public WithEvents Txt_AcadFontSize As System.Windows.Forms.TextBox
    Public WithEvents Cmb_ExcelFontSize As System.Windows.Forms.ComboBox
    Public WithEvents Opt_ExcelFontSize As System.Windows.Forms.RadioButton
    Public WithEvents Opt_AcadFontSize As System.Windows.Forms.RadioButton
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	'注意:  以下过程是 Windows 窗体设计器所必需的
	'可以使用 Windows 窗体设计器修改它。
	'不要使用代码编辑器修改它。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_Font))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Frame2 = New System.Windows.Forms.GroupBox()
        Me.Opt_ExcelFont = New System.Windows.Forms.RadioButton()
        Me.Opt_AcadFont = New System.Windows.Forms.RadioButton()
        Me.Cmd_Cancel = New System.Windows.Forms.Button()
        Me.Cmd_OK = New System.Windows.Forms.Button()
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me.Txt_AcadFontSize = New System.Windows.Forms.TextBox()
        Me.Cmb_ExcelFontSize = New System.Windows.Forms.ComboBox()
        Me.Opt_ExcelFontSize = New System.Windows.Forms.RadioButton()
        Me.Opt_AcadFontSize = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Frame2.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.SystemColors.Control
        Me.Frame2.Controls.Add(Me.Opt_ExcelFont)
        Me.Frame2.Controls.Add(Me.Opt_AcadFont)
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(13, 101)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(268, 54)
        Me.Frame2.TabIndex = 8
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "Table's Font"
        '
        'Opt_ExcelFont
        '
        Me.Opt_ExcelFont.BackColor = System.Drawing.SystemColors.Control
        Me.Opt_ExcelFont.Cursor = System.Windows.Forms.Cursors.Default
        Me.Opt_ExcelFont.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Opt_ExcelFont.Location = New System.Drawing.Point(13, 19)
        Me.Opt_ExcelFont.Name = "Opt_ExcelFont"
        Me.Opt_ExcelFont.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Opt_ExcelFont.Size = New System.Drawing.Size(125, 24)
        Me.Opt_ExcelFont.TabIndex = 10
        Me.Opt_ExcelFont.TabStop = True
        Me.Opt_ExcelFont.Text = "Use Excel's Font"
        Me.Opt_ExcelFont.UseVisualStyleBackColor = False
        '
        'Opt_AcadFont
        '
        Me.Opt_AcadFont.BackColor = System.Drawing.SystemColors.Control
        Me.Opt_AcadFont.Cursor = System.Windows.Forms.Cursors.Default
        Me.Opt_AcadFont.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Opt_AcadFont.Location = New System.Drawing.Point(152, 20)
        Me.Opt_AcadFont.Name = "Opt_AcadFont"
        Me.Opt_AcadFont.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Opt_AcadFont.Size = New System.Drawing.Size(110, 22)
        Me.Opt_AcadFont.TabIndex = 9
        Me.Opt_AcadFont.TabStop = True
        Me.Opt_AcadFont.Text = "Use CAD's Font"
        Me.Opt_AcadFont.UseVisualStyleBackColor = False
        '
        'Cmd_Cancel
        '
        Me.Cmd_Cancel.BackColor = System.Drawing.SystemColors.Control
        Me.Cmd_Cancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.Cmd_Cancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Cmd_Cancel.Location = New System.Drawing.Point(178, 173)
        Me.Cmd_Cancel.Name = "Cmd_Cancel"
        Me.Cmd_Cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Cmd_Cancel.Size = New System.Drawing.Size(68, 21)
        Me.Cmd_Cancel.TabIndex = 7
        Me.Cmd_Cancel.Text = "Cancel"
        Me.Cmd_Cancel.UseVisualStyleBackColor = False
        '
        'Cmd_OK
        '
        Me.Cmd_OK.BackColor = System.Drawing.SystemColors.Control
        Me.Cmd_OK.Cursor = System.Windows.Forms.Cursors.Default
        Me.Cmd_OK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Cmd_OK.Location = New System.Drawing.Point(48, 173)
        Me.Cmd_OK.Name = "Cmd_OK"
        Me.Cmd_OK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Cmd_OK.Size = New System.Drawing.Size(68, 21)
        Me.Cmd_OK.TabIndex = 6
        Me.Cmd_OK.Text = "OK"
        Me.Cmd_OK.UseVisualStyleBackColor = False
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.Txt_AcadFontSize)
        Me.Frame1.Controls.Add(Me.Cmb_ExcelFontSize)
        Me.Frame1.Controls.Add(Me.Opt_ExcelFontSize)
        Me.Frame1.Controls.Add(Me.Opt_AcadFontSize)
        Me.Frame1.Controls.Add(Me.Label1)
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(13, 7)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(268, 83)
        Me.Frame1.TabIndex = 0
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Font Size"
        '
        'Txt_AcadFontSize
        '
        Me.Txt_AcadFontSize.AcceptsReturn = True
        Me.Txt_AcadFontSize.BackColor = System.Drawing.SystemColors.Window
        Me.Txt_AcadFontSize.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Txt_AcadFontSize.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Txt_AcadFontSize.Location = New System.Drawing.Point(176, 49)
        Me.Txt_AcadFontSize.MaxLength = 0
        Me.Txt_AcadFontSize.Name = "Txt_AcadFontSize"
        Me.Txt_AcadFontSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Txt_AcadFontSize.Size = New System.Drawing.Size(80, 22)
        Me.Txt_AcadFontSize.TabIndex = 5
        '
        'Cmb_ExcelFontSize
        '
        Me.Cmb_ExcelFontSize.BackColor = System.Drawing.SystemColors.Window
        Me.Cmb_ExcelFontSize.Cursor = System.Windows.Forms.Cursors.Default
        Me.Cmb_ExcelFontSize.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Cmb_ExcelFontSize.Items.AddRange(New Object() {"8", "9", "10", "11", "12", "14", "16", "18", "20", "22", "24", "26", "28", "36", "48", "72"})
        Me.Cmb_ExcelFontSize.Location = New System.Drawing.Point(87, 50)
        Me.Cmb_ExcelFontSize.Name = "Cmb_ExcelFontSize"
        Me.Cmb_ExcelFontSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Cmb_ExcelFontSize.Size = New System.Drawing.Size(80, 20)
        Me.Cmb_ExcelFontSize.TabIndex = 3
        '
        'Opt_ExcelFontSize
        '
        Me.Opt_ExcelFontSize.BackColor = System.Drawing.SystemColors.Control
        Me.Opt_ExcelFontSize.Cursor = System.Windows.Forms.Cursors.Default
        Me.Opt_ExcelFontSize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Opt_ExcelFontSize.Location = New System.Drawing.Point(87, 16)
        Me.Opt_ExcelFontSize.Name = "Opt_ExcelFontSize"
        Me.Opt_ExcelFontSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Opt_ExcelFontSize.Size = New System.Drawing.Size(71, 25)
        Me.Opt_ExcelFontSize.TabIndex = 2
        Me.Opt_ExcelFontSize.TabStop = True
        Me.Opt_ExcelFontSize.Text = "Excel"
        Me.Opt_ExcelFontSize.UseVisualStyleBackColor = False
        '
        'Opt_AcadFontSize
        '
        Me.Opt_AcadFontSize.BackColor = System.Drawing.SystemColors.Control
        Me.Opt_AcadFontSize.Cursor = System.Windows.Forms.Cursors.Default
        Me.Opt_AcadFontSize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Opt_AcadFontSize.Location = New System.Drawing.Point(176, 16)
        Me.Opt_AcadFontSize.Name = "Opt_AcadFontSize"
        Me.Opt_AcadFontSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Opt_AcadFontSize.Size = New System.Drawing.Size(71, 25)
        Me.Opt_AcadFontSize.TabIndex = 1
        Me.Opt_AcadFontSize.TabStop = True
        Me.Opt_AcadFontSize.Text = "CAD"
        Me.Opt_AcadFontSize.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(8, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(70, 25)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Font Size:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Frm_Font
        '
        Me.AcceptButton = Me.Cmd_OK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(295, 206)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.Cmd_Cancel)
        Me.Controls.Add(Me.Cmd_OK)
        Me.Controls.Add(Me.Frame1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 29)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_Font"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Font"
        Me.Frame2.ResumeLayout(False)
        Me.Frame1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
