<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class Frm_InsertFunc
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
	Public WithEvents Cmb_Value As System.Windows.Forms.ComboBox
	Public WithEvents Cmb_Tag As System.Windows.Forms.ComboBox
	Public WithEvents Chk_AttrCal As System.Windows.Forms.CheckBox
	Public WithEvents Cmb_BLayer As System.Windows.Forms.ComboBox
	Public WithEvents Cmb_Block As System.Windows.Forms.ComboBox
	Public WithEvents Label_Value As System.Windows.Forms.Label
	Public WithEvents Label_Tag As System.Windows.Forms.Label
	Public WithEvents Label_Block As System.Windows.Forms.Label
	Public WithEvents Label_Layer As System.Windows.Forms.Label
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents Txt_LFactor As System.Windows.Forms.TextBox
	Public WithEvents Cmb_LLayer As System.Windows.Forms.ComboBox
	Public WithEvents Cmb_LEntity As System.Windows.Forms.ComboBox
	Public WithEvents Label_LFactor As System.Windows.Forms.Label
	Public WithEvents Label_LLayer As System.Windows.Forms.Label
	Public WithEvents Label_LEntity As System.Windows.Forms.Label
	Public WithEvents Frame3 As System.Windows.Forms.GroupBox
	Public WithEvents Txt_AFactor As System.Windows.Forms.TextBox
	Public WithEvents Cmb_AEntity As System.Windows.Forms.ComboBox
	Public WithEvents Cmb_ALayer As System.Windows.Forms.ComboBox
	Public WithEvents Label_AFactor As System.Windows.Forms.Label
	Public WithEvents Label_AEntity As System.Windows.Forms.Label
	Public WithEvents Label_ALayer As System.Windows.Forms.Label
	Public WithEvents Frame2 As System.Windows.Forms.GroupBox
	Public WithEvents Opt_Length As System.Windows.Forms.RadioButton
	Public WithEvents Opt_Area As System.Windows.Forms.RadioButton
	Public WithEvents Opt_Block As System.Windows.Forms.RadioButton
    Public WithEvents Cmd_Cancel As System.Windows.Forms.Button
    Public WithEvents Cmd_Ok As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_InsertFunc))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.Cmb_Value = New System.Windows.Forms.ComboBox
        Me.Cmb_Tag = New System.Windows.Forms.ComboBox
        Me.Chk_AttrCal = New System.Windows.Forms.CheckBox
        Me.Cmb_BLayer = New System.Windows.Forms.ComboBox
        Me.Cmb_Block = New System.Windows.Forms.ComboBox
        Me.Label_Value = New System.Windows.Forms.Label
        Me.Label_Tag = New System.Windows.Forms.Label
        Me.Label_Block = New System.Windows.Forms.Label
        Me.Label_Layer = New System.Windows.Forms.Label
        Me.Frame3 = New System.Windows.Forms.GroupBox
        Me.Txt_LFactor = New System.Windows.Forms.TextBox
        Me.Cmb_LLayer = New System.Windows.Forms.ComboBox
        Me.Cmb_LEntity = New System.Windows.Forms.ComboBox
        Me.Label_LFactor = New System.Windows.Forms.Label
        Me.Label_LLayer = New System.Windows.Forms.Label
        Me.Label_LEntity = New System.Windows.Forms.Label
        Me.Frame2 = New System.Windows.Forms.GroupBox
        Me.Txt_AFactor = New System.Windows.Forms.TextBox
        Me.Cmb_AEntity = New System.Windows.Forms.ComboBox
        Me.Cmb_ALayer = New System.Windows.Forms.ComboBox
        Me.Label_AFactor = New System.Windows.Forms.Label
        Me.Label_AEntity = New System.Windows.Forms.Label
        Me.Label_ALayer = New System.Windows.Forms.Label
        Me.Opt_Length = New System.Windows.Forms.RadioButton
        Me.Opt_Area = New System.Windows.Forms.RadioButton
        Me.Opt_Block = New System.Windows.Forms.RadioButton
        Me.Cmd_Cancel = New System.Windows.Forms.Button
        Me.Cmd_Ok = New System.Windows.Forms.Button
        Me.Frame1.SuspendLayout()
        Me.Frame3.SuspendLayout()
        Me.Frame2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.Cmb_Value)
        Me.Frame1.Controls.Add(Me.Cmb_Tag)
        Me.Frame1.Controls.Add(Me.Chk_AttrCal)
        Me.Frame1.Controls.Add(Me.Cmb_BLayer)
        Me.Frame1.Controls.Add(Me.Cmb_Block)
        Me.Frame1.Controls.Add(Me.Label_Value)
        Me.Frame1.Controls.Add(Me.Label_Tag)
        Me.Frame1.Controls.Add(Me.Label_Block)
        Me.Frame1.Controls.Add(Me.Label_Layer)
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(16, 39)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(531, 80)
        Me.Frame1.TabIndex = 7
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "CAD Block Calculate"
        '
        'Cmb_Value
        '
        Me.Cmb_Value.BackColor = System.Drawing.SystemColors.Window
        Me.Cmb_Value.Cursor = System.Windows.Forms.Cursors.Default
        Me.Cmb_Value.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Cmb_Value.Location = New System.Drawing.Point(263, 55)
        Me.Cmb_Value.Name = "Cmb_Value"
        Me.Cmb_Value.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Cmb_Value.Size = New System.Drawing.Size(143, 20)
        Me.Cmb_Value.TabIndex = 28
        '
        'Cmb_Tag
        '
        Me.Cmb_Tag.BackColor = System.Drawing.SystemColors.Window
        Me.Cmb_Tag.Cursor = System.Windows.Forms.Cursors.Default
        Me.Cmb_Tag.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_Tag.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Cmb_Tag.Location = New System.Drawing.Point(61, 55)
        Me.Cmb_Tag.Name = "Cmb_Tag"
        Me.Cmb_Tag.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Cmb_Tag.Size = New System.Drawing.Size(143, 20)
        Me.Cmb_Tag.TabIndex = 18
        '
        'Chk_AttrCal
        '
        Me.Chk_AttrCal.BackColor = System.Drawing.SystemColors.Control
        Me.Chk_AttrCal.Cursor = System.Windows.Forms.Cursors.Default
        Me.Chk_AttrCal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Chk_AttrCal.Location = New System.Drawing.Point(420, 17)
        Me.Chk_AttrCal.Name = "Chk_AttrCal"
        Me.Chk_AttrCal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Chk_AttrCal.Size = New System.Drawing.Size(80, 25)
        Me.Chk_AttrCal.TabIndex = 17
        Me.Chk_AttrCal.Text = "Attribute"
        Me.Chk_AttrCal.UseVisualStyleBackColor = False
        '
        'Cmb_BLayer
        '
        Me.Cmb_BLayer.BackColor = System.Drawing.SystemColors.Window
        Me.Cmb_BLayer.Cursor = System.Windows.Forms.Cursors.Default
        Me.Cmb_BLayer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_BLayer.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Cmb_BLayer.Location = New System.Drawing.Point(263, 19)
        Me.Cmb_BLayer.Name = "Cmb_BLayer"
        Me.Cmb_BLayer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Cmb_BLayer.Size = New System.Drawing.Size(143, 20)
        Me.Cmb_BLayer.TabIndex = 8
        '
        'Cmb_Block
        '
        Me.Cmb_Block.Location = New System.Drawing.Point(61, 19)
        Me.Cmb_Block.Name = "Cmb_Block"
        Me.Cmb_Block.Size = New System.Drawing.Size(143, 20)
        Me.Cmb_Block.TabIndex = 29
        '
        'Label_Value
        '
        Me.Label_Value.BackColor = System.Drawing.SystemColors.Control
        Me.Label_Value.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label_Value.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_Value.Location = New System.Drawing.Point(216, 53)
        Me.Label_Value.Name = "Label_Value"
        Me.Label_Value.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label_Value.Size = New System.Drawing.Size(45, 25)
        Me.Label_Value.TabIndex = 20
        Me.Label_Value.Text = "Value:"
        Me.Label_Value.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label_Tag
        '
        Me.Label_Tag.BackColor = System.Drawing.SystemColors.Control
        Me.Label_Tag.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label_Tag.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_Tag.Location = New System.Drawing.Point(10, 53)
        Me.Label_Tag.Name = "Label_Tag"
        Me.Label_Tag.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label_Tag.Size = New System.Drawing.Size(50, 25)
        Me.Label_Tag.TabIndex = 19
        Me.Label_Tag.Text = "Tag:"
        Me.Label_Tag.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label_Block
        '
        Me.Label_Block.BackColor = System.Drawing.SystemColors.Control
        Me.Label_Block.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label_Block.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_Block.Location = New System.Drawing.Point(10, 17)
        Me.Label_Block.Name = "Label_Block"
        Me.Label_Block.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label_Block.Size = New System.Drawing.Size(50, 25)
        Me.Label_Block.TabIndex = 10
        Me.Label_Block.Text = "Block:"
        Me.Label_Block.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label_Layer
        '
        Me.Label_Layer.BackColor = System.Drawing.SystemColors.Control
        Me.Label_Layer.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label_Layer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_Layer.Location = New System.Drawing.Point(216, 17)
        Me.Label_Layer.Name = "Label_Layer"
        Me.Label_Layer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label_Layer.Size = New System.Drawing.Size(45, 25)
        Me.Label_Layer.TabIndex = 9
        Me.Label_Layer.Text = "Layer:"
        Me.Label_Layer.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Frame3
        '
        Me.Frame3.BackColor = System.Drawing.SystemColors.Control
        Me.Frame3.Controls.Add(Me.Txt_LFactor)
        Me.Frame3.Controls.Add(Me.Cmb_LLayer)
        Me.Frame3.Controls.Add(Me.Cmb_LEntity)
        Me.Frame3.Controls.Add(Me.Label_LFactor)
        Me.Frame3.Controls.Add(Me.Label_LLayer)
        Me.Frame3.Controls.Add(Me.Label_LEntity)
        Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame3.Location = New System.Drawing.Point(16, 266)
        Me.Frame3.Name = "Frame3"
        Me.Frame3.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame3.Size = New System.Drawing.Size(531, 52)
        Me.Frame3.TabIndex = 6
        Me.Frame3.TabStop = False
        Me.Frame3.Text = "CAD Length Calculate"
        '
        'Txt_LFactor
        '
        Me.Txt_LFactor.AcceptsReturn = True
        Me.Txt_LFactor.BackColor = System.Drawing.SystemColors.Window
        Me.Txt_LFactor.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Txt_LFactor.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Txt_LFactor.Location = New System.Drawing.Point(473, 19)
        Me.Txt_LFactor.MaxLength = 0
        Me.Txt_LFactor.Name = "Txt_LFactor"
        Me.Txt_LFactor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Txt_LFactor.Size = New System.Drawing.Size(43, 21)
        Me.Txt_LFactor.TabIndex = 26
        Me.Txt_LFactor.Text = "1"
        '
        'Cmb_LLayer
        '
        Me.Cmb_LLayer.BackColor = System.Drawing.SystemColors.Window
        Me.Cmb_LLayer.Cursor = System.Windows.Forms.Cursors.Default
        Me.Cmb_LLayer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_LLayer.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Cmb_LLayer.Location = New System.Drawing.Point(263, 19)
        Me.Cmb_LLayer.Name = "Cmb_LLayer"
        Me.Cmb_LLayer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Cmb_LLayer.Size = New System.Drawing.Size(143, 20)
        Me.Cmb_LLayer.TabIndex = 15
        '
        'Cmb_LEntity
        '
        Me.Cmb_LEntity.BackColor = System.Drawing.SystemColors.Window
        Me.Cmb_LEntity.Cursor = System.Windows.Forms.Cursors.Default
        Me.Cmb_LEntity.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_LEntity.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Cmb_LEntity.Location = New System.Drawing.Point(61, 19)
        Me.Cmb_LEntity.Name = "Cmb_LEntity"
        Me.Cmb_LEntity.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Cmb_LEntity.Size = New System.Drawing.Size(143, 20)
        Me.Cmb_LEntity.TabIndex = 13
        '
        'Label_LFactor
        '
        Me.Label_LFactor.BackColor = System.Drawing.SystemColors.Control
        Me.Label_LFactor.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label_LFactor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_LFactor.Location = New System.Drawing.Point(420, 17)
        Me.Label_LFactor.Name = "Label_LFactor"
        Me.Label_LFactor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label_LFactor.Size = New System.Drawing.Size(50, 25)
        Me.Label_LFactor.TabIndex = 27
        Me.Label_LFactor.Text = "Factor:"
        Me.Label_LFactor.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label_LLayer
        '
        Me.Label_LLayer.BackColor = System.Drawing.SystemColors.Control
        Me.Label_LLayer.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label_LLayer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_LLayer.Location = New System.Drawing.Point(216, 17)
        Me.Label_LLayer.Name = "Label_LLayer"
        Me.Label_LLayer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label_LLayer.Size = New System.Drawing.Size(45, 25)
        Me.Label_LLayer.TabIndex = 16
        Me.Label_LLayer.Text = "Layer:"
        Me.Label_LLayer.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label_LEntity
        '
        Me.Label_LEntity.BackColor = System.Drawing.SystemColors.Control
        Me.Label_LEntity.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label_LEntity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_LEntity.Location = New System.Drawing.Point(10, 17)
        Me.Label_LEntity.Name = "Label_LEntity"
        Me.Label_LEntity.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label_LEntity.Size = New System.Drawing.Size(50, 25)
        Me.Label_LEntity.TabIndex = 14
        Me.Label_LEntity.Text = "Entity:"
        Me.Label_LEntity.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.SystemColors.Control
        Me.Frame2.Controls.Add(Me.Txt_AFactor)
        Me.Frame2.Controls.Add(Me.Cmb_AEntity)
        Me.Frame2.Controls.Add(Me.Cmb_ALayer)
        Me.Frame2.Controls.Add(Me.Label_AFactor)
        Me.Frame2.Controls.Add(Me.Label_AEntity)
        Me.Frame2.Controls.Add(Me.Label_ALayer)
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(16, 166)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(531, 52)
        Me.Frame2.TabIndex = 5
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "CAD Area Calculate"
        '
        'Txt_AFactor
        '
        Me.Txt_AFactor.AcceptsReturn = True
        Me.Txt_AFactor.BackColor = System.Drawing.SystemColors.Window
        Me.Txt_AFactor.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Txt_AFactor.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Txt_AFactor.Location = New System.Drawing.Point(473, 18)
        Me.Txt_AFactor.MaxLength = 0
        Me.Txt_AFactor.Name = "Txt_AFactor"
        Me.Txt_AFactor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Txt_AFactor.Size = New System.Drawing.Size(43, 21)
        Me.Txt_AFactor.TabIndex = 24
        Me.Txt_AFactor.Text = "1"
        '
        'Cmb_AEntity
        '
        Me.Cmb_AEntity.BackColor = System.Drawing.SystemColors.Window
        Me.Cmb_AEntity.Cursor = System.Windows.Forms.Cursors.Default
        Me.Cmb_AEntity.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_AEntity.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Cmb_AEntity.Location = New System.Drawing.Point(61, 18)
        Me.Cmb_AEntity.Name = "Cmb_AEntity"
        Me.Cmb_AEntity.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Cmb_AEntity.Size = New System.Drawing.Size(143, 20)
        Me.Cmb_AEntity.TabIndex = 22
        '
        'Cmb_ALayer
        '
        Me.Cmb_ALayer.BackColor = System.Drawing.SystemColors.Window
        Me.Cmb_ALayer.Cursor = System.Windows.Forms.Cursors.Default
        Me.Cmb_ALayer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_ALayer.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Cmb_ALayer.Location = New System.Drawing.Point(263, 18)
        Me.Cmb_ALayer.Name = "Cmb_ALayer"
        Me.Cmb_ALayer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Cmb_ALayer.Size = New System.Drawing.Size(143, 20)
        Me.Cmb_ALayer.TabIndex = 11
        '
        'Label_AFactor
        '
        Me.Label_AFactor.BackColor = System.Drawing.SystemColors.Control
        Me.Label_AFactor.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label_AFactor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_AFactor.Location = New System.Drawing.Point(420, 16)
        Me.Label_AFactor.Name = "Label_AFactor"
        Me.Label_AFactor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label_AFactor.Size = New System.Drawing.Size(50, 25)
        Me.Label_AFactor.TabIndex = 25
        Me.Label_AFactor.Text = "Factor:"
        Me.Label_AFactor.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label_AEntity
        '
        Me.Label_AEntity.BackColor = System.Drawing.SystemColors.Control
        Me.Label_AEntity.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label_AEntity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_AEntity.Location = New System.Drawing.Point(10, 16)
        Me.Label_AEntity.Name = "Label_AEntity"
        Me.Label_AEntity.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label_AEntity.Size = New System.Drawing.Size(50, 25)
        Me.Label_AEntity.TabIndex = 23
        Me.Label_AEntity.Text = "Entity:"
        Me.Label_AEntity.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label_ALayer
        '
        Me.Label_ALayer.BackColor = System.Drawing.SystemColors.Control
        Me.Label_ALayer.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label_ALayer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_ALayer.Location = New System.Drawing.Point(216, 16)
        Me.Label_ALayer.Name = "Label_ALayer"
        Me.Label_ALayer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label_ALayer.Size = New System.Drawing.Size(45, 25)
        Me.Label_ALayer.TabIndex = 12
        Me.Label_ALayer.Text = "Layer:"
        Me.Label_ALayer.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Opt_Length
        '
        Me.Opt_Length.BackColor = System.Drawing.SystemColors.Control
        Me.Opt_Length.Cursor = System.Windows.Forms.Cursors.Default
        Me.Opt_Length.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Opt_Length.Location = New System.Drawing.Point(16, 235)
        Me.Opt_Length.Name = "Opt_Length"
        Me.Opt_Length.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Opt_Length.Size = New System.Drawing.Size(126, 25)
        Me.Opt_Length.TabIndex = 4
        Me.Opt_Length.TabStop = True
        Me.Opt_Length.Text = "Length Calculate"
        Me.Opt_Length.UseVisualStyleBackColor = False
        '
        'Opt_Area
        '
        Me.Opt_Area.BackColor = System.Drawing.SystemColors.Control
        Me.Opt_Area.Cursor = System.Windows.Forms.Cursors.Default
        Me.Opt_Area.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Opt_Area.Location = New System.Drawing.Point(16, 135)
        Me.Opt_Area.Name = "Opt_Area"
        Me.Opt_Area.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Opt_Area.Size = New System.Drawing.Size(110, 25)
        Me.Opt_Area.TabIndex = 3
        Me.Opt_Area.TabStop = True
        Me.Opt_Area.Text = "Area Calculate"
        Me.Opt_Area.UseVisualStyleBackColor = False
        '
        'Opt_Block
        '
        Me.Opt_Block.BackColor = System.Drawing.SystemColors.Control
        Me.Opt_Block.Cursor = System.Windows.Forms.Cursors.Default
        Me.Opt_Block.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Opt_Block.Location = New System.Drawing.Point(16, 8)
        Me.Opt_Block.Name = "Opt_Block"
        Me.Opt_Block.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Opt_Block.Size = New System.Drawing.Size(118, 25)
        Me.Opt_Block.TabIndex = 2
        Me.Opt_Block.TabStop = True
        Me.Opt_Block.Text = "Block Calculate"
        Me.Opt_Block.UseVisualStyleBackColor = False
        '
        'Cmd_Cancel
        '
        Me.Cmd_Cancel.BackColor = System.Drawing.SystemColors.Control
        Me.Cmd_Cancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.Cmd_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cmd_Cancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Cmd_Cancel.Location = New System.Drawing.Point(345, 333)
        Me.Cmd_Cancel.Name = "Cmd_Cancel"
        Me.Cmd_Cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Cmd_Cancel.Size = New System.Drawing.Size(71, 21)
        Me.Cmd_Cancel.TabIndex = 1
        Me.Cmd_Cancel.Text = "&Cancel"
        Me.Cmd_Cancel.UseVisualStyleBackColor = False
        '
        'Cmd_Ok
        '
        Me.Cmd_Ok.BackColor = System.Drawing.SystemColors.Control
        Me.Cmd_Ok.Cursor = System.Windows.Forms.Cursors.Default
        Me.Cmd_Ok.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Cmd_Ok.Location = New System.Drawing.Point(144, 333)
        Me.Cmd_Ok.Name = "Cmd_Ok"
        Me.Cmd_Ok.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Cmd_Ok.Size = New System.Drawing.Size(68, 21)
        Me.Cmd_Ok.TabIndex = 0
        Me.Cmd_Ok.Text = "&OK"
        Me.Cmd_Ok.UseVisualStyleBackColor = False
        '
        'Frm_InsertFunc
        '
        Me.AcceptButton = Me.Cmd_Ok
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.Cmd_Cancel
        Me.ClientSize = New System.Drawing.Size(559, 366)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.Frame3)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.Opt_Length)
        Me.Controls.Add(Me.Opt_Area)
        Me.Controls.Add(Me.Opt_Block)
        Me.Controls.Add(Me.Cmd_Cancel)
        Me.Controls.Add(Me.Cmd_Ok)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(181, 172)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_InsertFunc"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Insert Function"
        Me.Frame1.ResumeLayout(False)
        Me.Frame3.ResumeLayout(False)
        Me.Frame3.PerformLayout()
        Me.Frame2.ResumeLayout(False)
        Me.Frame2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
