<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Prog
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
	Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
	Public WithEvents Lbl_Percent As System.Windows.Forms.Label
	Public WithEvents Lbl_RC As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.ProgressBar = New System.Windows.Forms.ProgressBar
		Me.Lbl_Percent = New System.Windows.Forms.Label
		Me.Lbl_RC = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.SuspendLayout()
		Me.ProgressBar.Location = New System.Drawing.Point(16, 48)
		Me.ProgressBar.Name = "ProgressBar"
		Me.ProgressBar.Size = New System.Drawing.Size(325, 25)
		Me.ProgressBar.TabIndex = 0
		Me.Lbl_Percent.BackColor = System.Drawing.SystemColors.Control
		Me.Lbl_Percent.Cursor = System.Windows.Forms.Cursors.Default
		Me.Lbl_Percent.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Lbl_Percent.Location = New System.Drawing.Point(280, 45)
		Me.Lbl_Percent.Name = "Lbl_Percent"
		Me.Lbl_Percent.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Lbl_Percent.Size = New System.Drawing.Size(30, 14)
		Me.Lbl_Percent.TabIndex = 3
		Me.Lbl_RC.BackColor = System.Drawing.SystemColors.Control
		Me.Lbl_RC.Cursor = System.Windows.Forms.Cursors.Default
		Me.Lbl_RC.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Lbl_RC.Location = New System.Drawing.Point(261, 16)
		Me.Lbl_RC.Name = "Lbl_RC"
		Me.Lbl_RC.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Lbl_RC.Size = New System.Drawing.Size(80, 25)
		Me.Lbl_RC.TabIndex = 2
		Me.Lbl_RC.Text = "1000  X 1000"
		Me.Lbl_RC.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(16, 16)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(230, 25)
		Me.Label1.TabIndex = 1
		Me.Label1.Text = "Waiting for reading the Excel data..."
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(355, 86)
		Me.ControlBox = False
		Me.Controls.Add(ProgressBar)
		Me.Controls.Add(Lbl_Percent)
		Me.Controls.Add(Lbl_RC)
		Me.Controls.Add(Label1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Location = New System.Drawing.Point(3, 3)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "Frm_Prog"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.ResumeLayout(False)

	End Sub
#End Region
End Class
