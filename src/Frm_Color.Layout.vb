' Lays out the colour dialog: frames, panels, the text box and buttons, then swatches. AddSwatch
' colours each swatch from ColorIndex, stores it in its numbered field and registers it in a
' control array, so one Click handler per array serves every swatch.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class Frm_Color
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip

    Dim szOrgColorIndex As String

    ''' <summary>
    ''' Lays the dialog out: the nine standard colours, the 24 hue groups of five (full colour above,
    ''' pale below), the six grays, then the index box, the preview and the buttons. Each swatch shows
    ''' the ColorIndex slot that its click handler picks and is registered in its control array.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Image_Color = New Microsoft.VisualBasic.Compatibility.VB6.PictureBoxArray(Me.components)
        Me.Image_UpColor = New Microsoft.VisualBasic.Compatibility.VB6.PictureBoxArray(Me.components)
        Me.Image_Down = New Microsoft.VisualBasic.Compatibility.VB6.PictureBoxArray(Me.components)
        Me.Image_Gray = New Microsoft.VisualBasic.Compatibility.VB6.PictureBoxArray(Me.components)
        Me.Frame1 = New System.Windows.Forms.GroupBox With {.Text = "Standard Colors", .Location = New System.Drawing.Point(8, 8), .Size = New System.Drawing.Size(424, 48)}
        Me.Pict_Regular = New System.Windows.Forms.Panel With {.Location = New System.Drawing.Point(8, 18), .Size = New System.Drawing.Size(408, 22)}
        Me.Frame3 = New System.Windows.Forms.GroupBox With {.Text = "Full Color Palette", .Location = New System.Drawing.Point(8, 60), .Size = New System.Drawing.Size(424, 146)}
        Me.Pict_Up = New System.Windows.Forms.Panel With {.Location = New System.Drawing.Point(8, 18), .Size = New System.Drawing.Size(408, 60)}
        Me.Pict_Down = New System.Windows.Forms.Panel With {.Location = New System.Drawing.Point(8, 80), .Size = New System.Drawing.Size(408, 60)}
        Me.Frame2 = New System.Windows.Forms.GroupBox With {.Text = "Gray Shades", .Location = New System.Drawing.Point(8, 210), .Size = New System.Drawing.Size(424, 48)}
        Me.Pict_Gray = New System.Windows.Forms.Panel With {.Location = New System.Drawing.Point(8, 18), .Size = New System.Drawing.Size(408, 22)}
        Me.Label1 = New System.Windows.Forms.Label With {.Text = "Color:", .Location = New System.Drawing.Point(8, 270), .Size = New System.Drawing.Size(44, 20)}
        Me.Txt_ColorIndex = New System.Windows.Forms.TextBox With {.Location = New System.Drawing.Point(56, 268), .Size = New System.Drawing.Size(80, 20)}
        Me.Pict_Color = New System.Windows.Forms.PictureBox With {.Location = New System.Drawing.Point(144, 266), .Size = New System.Drawing.Size(48, 24), .BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle}
        Me.Cmd_OK = New System.Windows.Forms.Button With {.Text = "OK", .DialogResult = System.Windows.Forms.DialogResult.OK, .Location = New System.Drawing.Point(264, 266), .Size = New System.Drawing.Size(80, 26)}
        Me.Cmd_Cancel = New System.Windows.Forms.Button With {.Text = "Cancel", .DialogResult = System.Windows.Forms.DialogResult.Cancel, .Location = New System.Drawing.Point(352, 266), .Size = New System.Drawing.Size(80, 26)}
        InitColorIndex()
        Dim i As Short
        For i = 0 To 8
            AddSwatch(Pict_Regular, Image_Color, "_Image_Color_", i, i + 1, i * 24, 0, 20, 20)
        Next
        For i = 0 To 119
            AddSwatch(Pict_Up, Image_UpColor, "_Image_UpColor_", i, i * 2 + 10, (i \ 5) * 17, (i Mod 5) * 12, 15, 10)
            AddSwatch(Pict_Down, Image_Down, "_Image_Down_", i, i * 2 + 11, (i \ 5) * 17, (i Mod 5) * 12, 15, 10)
        Next
        For i = 0 To 5
            AddSwatch(Pict_Gray, Image_Gray, "_Image_Gray_", i, i + 250, i * 24, 0, 20, 20)
        Next
        Me.Frame1.Controls.Add(Me.Pict_Regular)
        Me.Frame3.Controls.Add(Me.Pict_Up)
        Me.Frame3.Controls.Add(Me.Pict_Down)
        Me.Frame2.Controls.Add(Me.Pict_Gray)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Frame1, Me.Frame3, Me.Frame2, Me.Label1, Me.Txt_ColorIndex, Me.Pict_Color, Me.Cmd_OK, Me.Cmd_Cancel})
        Me.AcceptButton = Me.Cmd_OK
        Me.CancelButton = Me.Cmd_Cancel
        Me.ClientSize = New System.Drawing.Size(440, 300)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "Frm_Color"
        Me.Text = "Select Color"
    End Sub

    ''' <summary>
    ''' One swatch in its panel, filled with the colour of its slot, set into its named field and
    ''' registered in its control array at Index.
    ''' </summary>
    Private Sub AddSwatch(ByVal Panel As System.Windows.Forms.Panel, ByVal Swatches As VB6.PictureBoxArray, ByVal FieldName As String, ByVal Index As Short, ByVal Slot As Integer, ByVal X As Integer, ByVal Y As Integer, ByVal Width As Integer, ByVal Height As Integer)
        ' In the full palette, swatch 7 takes slot 24 in the upper panel and slot 25 in the lower
        ' one, and sits at x 17, y 24.
        Dim Swatch As New System.Windows.Forms.PictureBox With {.Name = FieldName & Index, .Location = New System.Drawing.Point(X, Y), .Size = New System.Drawing.Size(Width, Height), .BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle, .BackColor = System.Drawing.ColorTranslator.FromOle(ColorIndex(Slot))}
        ' Index 3 of "_Image_Color_" sets the field _Image_Color_3; a missing field throws at run
        ' time.
        CallByName(Me, FieldName & Index, CallType.Set, Swatch)
        ' Records Index for GetIndex and forwards the swatch's Click to the array's Click event.
        Swatches.SetIndex(Swatch, Index)
        Panel.Controls.Add(Swatch)
    End Sub

End Class
