<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_WidthAndHeight
#Region "Windows 窗体设计器生成的代码 "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'此调用是 Windows 窗体设计器所必需的。
		InitializeComponent()
	End Sub
	'Form 重写 Dispose，以清理组件列表。
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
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
	Public WithEvents Cmd_Cancel As System.Windows.Forms.Button
	Public WithEvents Cmd_Ok As System.Windows.Forms.Button
	Public WithEvents Txt_CADHeight As System.Windows.Forms.TextBox
	Public WithEvents Txt_ExcelHeight As System.Windows.Forms.TextBox
	Public WithEvents Txt_CADWidth As System.Windows.Forms.TextBox
	Public WithEvents Txt_ExcelWidth As System.Windows.Forms.TextBox
	Public WithEvents Opt_CAD As System.Windows.Forms.RadioButton
	Public WithEvents Opt_Excel As System.Windows.Forms.RadioButton
	Public WithEvents Lbl_Height As System.Windows.Forms.Label
	Public WithEvents Lbl_Width As System.Windows.Forms.Label
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	'注意: 以下过程是 Windows 窗体设计器所必需的
	'可以使用 Windows 窗体设计器修改它。
	'不要使用代码编辑器修改它。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent() 
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_WidthAndHeight))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Cmd_Cancel = New System.Windows.Forms.Button
        Me.Cmd_Ok = New System.Windows.Forms.Button
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.Txt_CADHeight = New System.Windows.Forms.TextBox
        Me.Txt_ExcelHeight = New System.Windows.Forms.TextBox
        Me.Txt_CADWidth = New System.Windows.Forms.TextBox
        Me.Txt_ExcelWidth = New System.Windows.Forms.TextBox
        Me.Opt_CAD = New System.Windows.Forms.RadioButton
        Me.Opt_Excel = New System.Windows.Forms.RadioButton
        Me.Lbl_Height = New System.Windows.Forms.Label
        Me.Lbl_Width = New System.Windows.Forms.Label
        Me.Frame1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Cmd_Cancel
        '
        Me.Cmd_Cancel.BackColor = System.Drawing.SystemColors.Control
        Me.Cmd_Cancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.Cmd_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cmd_Cancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Cmd_Cancel.Location = New System.Drawing.Point(176, 149)
        Me.Cmd_Cancel.Name = "Cmd_Cancel"
        Me.Cmd_Cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Cmd_Cancel.Size = New System.Drawing.Size(66, 25)
        Me.Cmd_Cancel.TabIndex = 10
        Me.Cmd_Cancel.Text = "&Cancel"
        Me.Cmd_Cancel.UseVisualStyleBackColor = False
        '
        'Cmd_Ok
        '
        Me.Cmd_Ok.BackColor = System.Drawing.SystemColors.Control
        Me.Cmd_Ok.Cursor = System.Windows.Forms.Cursors.Default
        Me.Cmd_Ok.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Cmd_Ok.Location = New System.Drawing.Point(30, 149)
        Me.Cmd_Ok.Name = "Cmd_Ok"
        Me.Cmd_Ok.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Cmd_Ok.Size = New System.Drawing.Size(66, 25)
        Me.Cmd_Ok.TabIndex = 9
        Me.Cmd_Ok.Text = "&Ok"
        Me.Cmd_Ok.UseVisualStyleBackColor = False
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.Txt_CADHeight)
        Me.Frame1.Controls.Add(Me.Txt_ExcelHeight)
        Me.Frame1.Controls.Add(Me.Txt_CADWidth)
        Me.Frame1.Controls.Add(Me.Txt_ExcelWidth)
        Me.Frame1.Controls.Add(Me.Opt_CAD)
        Me.Frame1.Controls.Add(Me.Opt_Excel)
        Me.Frame1.Controls.Add(Me.Lbl_Height)
        Me.Frame1.Controls.Add(Me.Lbl_Width)
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(14, 12)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(246, 128)
        Me.Frame1.TabIndex = 0
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Cell's Width And Height"
        '
        'Txt_CADHeight
        '
        Me.Txt_CADHeight.AcceptsReturn = True
        Me.Txt_CADHeight.BackColor = System.Drawing.SystemColors.Window
        Me.Txt_CADHeight.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Txt_CADHeight.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Txt_CADHeight.Location = New System.Drawing.Point(167, 92)
        Me.Txt_CADHeight.MaxLength = 0
        Me.Txt_CADHeight.Name = "Txt_CADHeight"
        Me.Txt_CADHeight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Txt_CADHeight.Size = New System.Drawing.Size(63, 21)
        Me.Txt_CADHeight.TabIndex = 7
        '
        'Txt_ExcelHeight
        '
        Me.Txt_ExcelHeight.AcceptsReturn = True
        Me.Txt_ExcelHeight.BackColor = System.Drawing.SystemColors.Window
        Me.Txt_ExcelHeight.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Txt_ExcelHeight.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Txt_ExcelHeight.Location = New System.Drawing.Point(167, 58)
        Me.Txt_ExcelHeight.MaxLength = 0
        Me.Txt_ExcelHeight.Name = "Txt_ExcelHeight"
        Me.Txt_ExcelHeight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Txt_ExcelHeight.Size = New System.Drawing.Size(63, 21)
        Me.Txt_ExcelHeight.TabIndex = 6
        '
        'Txt_CADWidth
        '
        Me.Txt_CADWidth.AcceptsReturn = True
        Me.Txt_CADWidth.BackColor = System.Drawing.SystemColors.Window
        Me.Txt_CADWidth.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Txt_CADWidth.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Txt_CADWidth.Location = New System.Drawing.Point(82, 92)
        Me.Txt_CADWidth.MaxLength = 0
        Me.Txt_CADWidth.Name = "Txt_CADWidth"
        Me.Txt_CADWidth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Txt_CADWidth.Size = New System.Drawing.Size(63, 21)
        Me.Txt_CADWidth.TabIndex = 5
        '
        'Txt_ExcelWidth
        '
        Me.Txt_ExcelWidth.AcceptsReturn = True
        Me.Txt_ExcelWidth.BackColor = System.Drawing.SystemColors.Window
        Me.Txt_ExcelWidth.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Txt_ExcelWidth.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Txt_ExcelWidth.Location = New System.Drawing.Point(82, 58)
        Me.Txt_ExcelWidth.MaxLength = 0
        Me.Txt_ExcelWidth.Name = "Txt_ExcelWidth"
        Me.Txt_ExcelWidth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Txt_ExcelWidth.Size = New System.Drawing.Size(63, 21)
        Me.Txt_ExcelWidth.TabIndex = 3
        '
        'Opt_CAD
        '
        Me.Opt_CAD.BackColor = System.Drawing.SystemColors.Control
        Me.Opt_CAD.Cursor = System.Windows.Forms.Cursors.Default
        Me.Opt_CAD.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Opt_CAD.Location = New System.Drawing.Point(10, 90)
        Me.Opt_CAD.Name = "Opt_CAD"
        Me.Opt_CAD.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Opt_CAD.Size = New System.Drawing.Size(69, 25)
        Me.Opt_CAD.TabIndex = 2
        Me.Opt_CAD.TabStop = True
        Me.Opt_CAD.Text = "&CAD"
        Me.Opt_CAD.UseVisualStyleBackColor = False
        '
        'Opt_Excel
        '
        Me.Opt_Excel.BackColor = System.Drawing.SystemColors.Control
        Me.Opt_Excel.Cursor = System.Windows.Forms.Cursors.Default
        Me.Opt_Excel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Opt_Excel.Location = New System.Drawing.Point(10, 56)
        Me.Opt_Excel.Name = "Opt_Excel"
        Me.Opt_Excel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Opt_Excel.Size = New System.Drawing.Size(54, 25)
        Me.Opt_Excel.TabIndex = 1
        Me.Opt_Excel.TabStop = True
        Me.Opt_Excel.Text = "&Excel"
        Me.Opt_Excel.UseVisualStyleBackColor = False
        '
        'Lbl_Height
        '
        Me.Lbl_Height.BackColor = System.Drawing.SystemColors.Control
        Me.Lbl_Height.Cursor = System.Windows.Forms.Cursors.Default
        Me.Lbl_Height.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Lbl_Height.Location = New System.Drawing.Point(173, 20)
        Me.Lbl_Height.Name = "Lbl_Height"
        Me.Lbl_Height.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Lbl_Height.Size = New System.Drawing.Size(50, 25)
        Me.Lbl_Height.TabIndex = 8
        Me.Lbl_Height.Text = "Height"
        Me.Lbl_Height.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Lbl_Width
        '
        Me.Lbl_Width.BackColor = System.Drawing.SystemColors.Control
        Me.Lbl_Width.Cursor = System.Windows.Forms.Cursors.Default
        Me.Lbl_Width.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Lbl_Width.Location = New System.Drawing.Point(88, 20)
        Me.Lbl_Width.Name = "Lbl_Width"
        Me.Lbl_Width.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Lbl_Width.Size = New System.Drawing.Size(50, 25)
        Me.Lbl_Width.TabIndex = 4
        Me.Lbl_Width.Text = "Width"
        Me.Lbl_Width.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Frm_WidthAndHeight
        '
        Me.AcceptButton = Me.Cmd_Ok
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.Cmd_Cancel
        Me.ClientSize = New System.Drawing.Size(274, 184)
        Me.Controls.Add(Me.Cmd_Cancel)
        Me.Controls.Add(Me.Cmd_Ok)
        Me.Controls.Add(Me.Frame1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_WidthAndHeight"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Tools"
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
