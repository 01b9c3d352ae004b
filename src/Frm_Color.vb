' A color picker dialog over a table of 255 numbered colors, ColorIndex(1) to ColorIndex(255).
' Load fills the table once; four groups of clickable swatches each map their control-array
' position to a table entry, paint that color into Pict_Color and write the entry's number, or a
' name for entries 1 to 7, into Txt_ColorIndex. Every activation parses the text box back into an
' index and repaints the preview, and the first activation also records the text in
' szOrgColorIndex. OK and Cancel both hide the form, and Cancel first puts the recorded text back,
' so after hiding the text box holds the dialog's result. The table must be filled before any
' handler reads an entry, which the Load handler ensures.
Option Strict Off
Option Explicit On

Imports System.Drawing
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class Frm_Color
    Inherits System.Windows.Forms.Form

    'RGB値配列初期化
    Sub InitColorIndex()

        ' Any error jumps to the empty handler at the end, so entries after a failing assignment
        ' stay unset. Entry 0 is never assigned, and every reader in this class keeps its index in
        ' 1 to 255.
        On Error GoTo ErrorHandler

        ' Entries 1 to 9 back the nine basic swatches and the seven colour names that
        ' Frm_Color_Activated and Image_Color_Click use. Entries 1 to 7 repeat the colours at 10,
        ' 50, 90, 130, 170, 210 and 255.
        ColorIndex(1) = RGB(255, 0, 0) '赤
        ColorIndex(2) = RGB(255, 255, 0) '黄
        ColorIndex(3) = RGB(0, 255, 0) '緑
        ColorIndex(4) = RGB(0, 255, 255) '水
        ColorIndex(5) = RGB(0, 0, 255) '青
        ColorIndex(6) = RGB(255, 0, 255) 'ピンク
        ColorIndex(7) = RGB(255, 255, 255) '白
        ColorIndex(8) = RGB(128, 128, 128) '灰
        ColorIndex(9) = RGB(192, 192, 192) '銀

        ' Entries 10 to 249 form 24 hue groups of ten, one group every 10 indices. Within a group,
        ' each even index is a full-strength shade and the odd index after it is a paler version.
        ' For red, 10 is (255,0,0) and 11 is (255,127,127), then 12/13 use 204, 14/15 use 153,
        ' 16/17 use 127 and 18/19 use 76.
        ColorIndex(10) = RGB(255, 0, 0) ' red
        ' Image_UpColor_Click reaches the even entries with Index*2+10, and Image_Down_Click
        ' reaches the odd entries with Index*2+11.
        ColorIndex(11) = RGB(255, 127, 127)
        ColorIndex(12) = RGB(204, 0, 0)
        ColorIndex(13) = RGB(204, 102, 102)
        ColorIndex(14) = RGB(153, 0, 0)
        ColorIndex(15) = RGB(153, 76, 76)
        ColorIndex(16) = RGB(127, 0, 0)
        ColorIndex(17) = RGB(127, 63, 63)
        ColorIndex(18) = RGB(76, 0, 0)
        ColorIndex(19) = RGB(76, 38, 38)
        ColorIndex(20) = RGB(255, 63, 0)
        ColorIndex(21) = RGB(255, 159, 127)
        ColorIndex(22) = RGB(204, 51, 0)
        ColorIndex(23) = RGB(204, 127, 102)
        ColorIndex(24) = RGB(153, 38, 0)
        ColorIndex(25) = RGB(153, 95, 76)
        ColorIndex(26) = RGB(127, 31, 0)
        ColorIndex(27) = RGB(127, 79, 63)
        ColorIndex(28) = RGB(76, 19, 0)
        ColorIndex(29) = RGB(76, 47, 38)
        ColorIndex(30) = RGB(255, 127, 0)
        ColorIndex(31) = RGB(255, 191, 127)
        ColorIndex(32) = RGB(204, 102, 0)
        ColorIndex(33) = RGB(204, 153, 102)
        ColorIndex(34) = RGB(153, 76, 0)
        ColorIndex(35) = RGB(153, 114, 76)
        ColorIndex(36) = RGB(127, 63, 0)
        ColorIndex(37) = RGB(127, 95, 63)
        ColorIndex(38) = RGB(76, 38, 0)
        ColorIndex(39) = RGB(76, 57, 38)
        ColorIndex(40) = RGB(255, 191, 0)
        ColorIndex(41) = RGB(255, 223, 127)
        ColorIndex(42) = RGB(204, 153, 0)
        ColorIndex(43) = RGB(204, 178, 102)
        ColorIndex(44) = RGB(153, 114, 0)
        ColorIndex(45) = RGB(153, 133, 76)
        ColorIndex(46) = RGB(127, 95, 0)
        ColorIndex(47) = RGB(127, 111, 63)
        ColorIndex(48) = RGB(76, 57, 0)
        ColorIndex(49) = RGB(76, 66, 38)
        ColorIndex(50) = RGB(255, 255, 0)
        ColorIndex(51) = RGB(255, 255, 127)
        ColorIndex(52) = RGB(204, 204, 0)
        ColorIndex(53) = RGB(204, 204, 102)
        ColorIndex(54) = RGB(153, 153, 0)
        ColorIndex(55) = RGB(153, 153, 76)
        ColorIndex(56) = RGB(127, 127, 0)
        ColorIndex(57) = RGB(127, 127, 63)
        ColorIndex(58) = RGB(76, 76, 0)
        ColorIndex(59) = RGB(76, 76, 38)
        ColorIndex(60) = RGB(191, 255, 0)
        ColorIndex(61) = RGB(223, 255, 127)
        ColorIndex(62) = RGB(153, 204, 0)
        ColorIndex(63) = RGB(178, 204, 102)
        ColorIndex(64) = RGB(114, 153, 0)
        ColorIndex(65) = RGB(133, 153, 76)
        ColorIndex(66) = RGB(95, 127, 0)
        ColorIndex(67) = RGB(111, 127, 63)
        ColorIndex(68) = RGB(57, 76, 0)
        ColorIndex(69) = RGB(66, 76, 38)
        ColorIndex(70) = RGB(127, 255, 0)
        ColorIndex(71) = RGB(191, 255, 127)
        ColorIndex(72) = RGB(102, 204, 0)
        ColorIndex(73) = RGB(153, 204, 102)
        ColorIndex(74) = RGB(76, 153, 0)
        ColorIndex(75) = RGB(114, 153, 76)
        ColorIndex(76) = RGB(63, 127, 0)
        ColorIndex(77) = RGB(95, 127, 63)
        ColorIndex(78) = RGB(38, 76, 0)
        ColorIndex(79) = RGB(57, 76, 38)
        ColorIndex(80) = RGB(63, 255, 0)
        ColorIndex(81) = RGB(159, 255, 127)
        ColorIndex(82) = RGB(51, 204, 0)
        ColorIndex(83) = RGB(127, 204, 102)
        ColorIndex(84) = RGB(38, 153, 0)
        ColorIndex(85) = RGB(95, 153, 76)
        ColorIndex(86) = RGB(31, 127, 0)
        ColorIndex(87) = RGB(79, 127, 63)
        ColorIndex(88) = RGB(19, 76, 0)
        ColorIndex(89) = RGB(47, 76, 38)
        ColorIndex(90) = RGB(0, 255, 0)
        ColorIndex(91) = RGB(127, 255, 127)
        ColorIndex(92) = RGB(0, 204, 0)
        ColorIndex(93) = RGB(102, 204, 102)
        ColorIndex(94) = RGB(0, 153, 0)
        ColorIndex(95) = RGB(76, 153, 76)
        ColorIndex(96) = RGB(0, 127, 0)
        ColorIndex(97) = RGB(63, 127, 63)
        ColorIndex(98) = RGB(0, 76, 0)
        ColorIndex(99) = RGB(38, 76, 38)
        ColorIndex(100) = RGB(0, 255, 63)
        ColorIndex(101) = RGB(127, 255, 159)
        ColorIndex(102) = RGB(0, 204, 51)
        ColorIndex(103) = RGB(102, 204, 127)
        ColorIndex(104) = RGB(0, 153, 38)
        ColorIndex(105) = RGB(76, 153, 95)
        ColorIndex(106) = RGB(0, 127, 31)
        ColorIndex(107) = RGB(63, 127, 79)
        ColorIndex(108) = RGB(0, 76, 19)
        ColorIndex(109) = RGB(38, 76, 47)
        ColorIndex(110) = RGB(0, 255, 127)
        ColorIndex(111) = RGB(127, 255, 191)
        ColorIndex(112) = RGB(0, 204, 102)
        ColorIndex(113) = RGB(102, 204, 153)
        ColorIndex(114) = RGB(0, 153, 76)
        ColorIndex(115) = RGB(76, 153, 114)
        ColorIndex(116) = RGB(0, 127, 63)
        ColorIndex(117) = RGB(63, 127, 95)
        ColorIndex(118) = RGB(0, 76, 38)
        ColorIndex(119) = RGB(38, 76, 57)
        ColorIndex(120) = RGB(0, 255, 191)
        ColorIndex(121) = RGB(127, 255, 223)
        ColorIndex(122) = RGB(0, 204, 153)
        ColorIndex(123) = RGB(102, 204, 178)
        ColorIndex(124) = RGB(0, 153, 114)
        ColorIndex(125) = RGB(76, 153, 133)
        ColorIndex(126) = RGB(0, 127, 95)
        ColorIndex(127) = RGB(63, 127, 111)
        ColorIndex(128) = RGB(0, 76, 57)
        ColorIndex(129) = RGB(38, 76, 66)
        ColorIndex(130) = RGB(0, 255, 255)
        ColorIndex(131) = RGB(127, 255, 255)
        ColorIndex(132) = RGB(0, 204, 204)
        ColorIndex(133) = RGB(102, 204, 204)
        ColorIndex(134) = RGB(0, 153, 153)
        ColorIndex(135) = RGB(76, 153, 153)
        ColorIndex(136) = RGB(0, 127, 127)
        ColorIndex(137) = RGB(63, 127, 127)
        ColorIndex(138) = RGB(0, 76, 76)
        ColorIndex(139) = RGB(38, 76, 76)
        ColorIndex(140) = RGB(0, 191, 255)
        ColorIndex(141) = RGB(127, 223, 255)
        ColorIndex(142) = RGB(0, 153, 204)
        ColorIndex(143) = RGB(102, 178, 204)
        ColorIndex(144) = RGB(0, 114, 153)
        ColorIndex(145) = RGB(76, 133, 153)
        ColorIndex(146) = RGB(0, 95, 127)
        ColorIndex(147) = RGB(63, 111, 127)
        ColorIndex(148) = RGB(0, 57, 76)
        ColorIndex(149) = RGB(38, 66, 76)
        ColorIndex(150) = RGB(0, 127, 255)
        ColorIndex(151) = RGB(127, 191, 255)
        ColorIndex(152) = RGB(0, 102, 204)
        ColorIndex(153) = RGB(102, 153, 204)
        ColorIndex(154) = RGB(0, 76, 153)
        ColorIndex(155) = RGB(76, 114, 153)
        ColorIndex(156) = RGB(0, 63, 127)
        ColorIndex(157) = RGB(63, 95, 127)
        ColorIndex(158) = RGB(0, 38, 76)
        ColorIndex(159) = RGB(38, 57, 76)
        ColorIndex(160) = RGB(0, 63, 255)
        ColorIndex(161) = RGB(127, 159, 255)
        ColorIndex(162) = RGB(0, 51, 204)
        ColorIndex(163) = RGB(102, 127, 204)
        ColorIndex(164) = RGB(0, 38, 153)
        ColorIndex(165) = RGB(76, 95, 153)
        ColorIndex(166) = RGB(0, 31, 127)
        ColorIndex(167) = RGB(63, 79, 127)
        ColorIndex(168) = RGB(0, 19, 76)
        ColorIndex(169) = RGB(38, 47, 76)
        ColorIndex(170) = RGB(0, 0, 255)
        ColorIndex(171) = RGB(127, 127, 255)
        ColorIndex(172) = RGB(0, 0, 204)
        ColorIndex(173) = RGB(102, 102, 204)
        ColorIndex(174) = RGB(0, 0, 153)
        ColorIndex(175) = RGB(76, 76, 153)
        ColorIndex(176) = RGB(0, 0, 127)
        ColorIndex(177) = RGB(63, 63, 127)
        ColorIndex(178) = RGB(0, 0, 76)
        ColorIndex(179) = RGB(38, 38, 76)
        ColorIndex(180) = RGB(63, 0, 255)
        ColorIndex(181) = RGB(159, 127, 255)
        ColorIndex(182) = RGB(51, 0, 204)
        ColorIndex(183) = RGB(127, 102, 204)
        ColorIndex(184) = RGB(38, 0, 153)
        ColorIndex(185) = RGB(95, 76, 153)
        ColorIndex(186) = RGB(31, 0, 127)
        ColorIndex(187) = RGB(79, 63, 127)
        ColorIndex(188) = RGB(19, 0, 76)
        ColorIndex(189) = RGB(47, 38, 76)
        ColorIndex(190) = RGB(127, 0, 255)
        ColorIndex(191) = RGB(191, 127, 255)
        ColorIndex(192) = RGB(102, 0, 204)
        ColorIndex(193) = RGB(153, 102, 204)
        ColorIndex(194) = RGB(76, 0, 153)
        ColorIndex(195) = RGB(114, 76, 153)
        ColorIndex(196) = RGB(63, 0, 127)
        ColorIndex(197) = RGB(95, 63, 127)
        ColorIndex(198) = RGB(38, 0, 76)
        ColorIndex(199) = RGB(57, 38, 76)
        ColorIndex(200) = RGB(191, 0, 255)
        ColorIndex(201) = RGB(223, 127, 255)
        ColorIndex(202) = RGB(153, 0, 204)
        ColorIndex(203) = RGB(178, 102, 204)
        ColorIndex(204) = RGB(114, 0, 153)
        ColorIndex(205) = RGB(133, 76, 153)
        ColorIndex(206) = RGB(95, 0, 127)
        ColorIndex(207) = RGB(111, 63, 127)
        ColorIndex(208) = RGB(57, 0, 76)
        ColorIndex(209) = RGB(66, 38, 76)
        ColorIndex(210) = RGB(255, 0, 255)
        ColorIndex(211) = RGB(255, 127, 255)
        ColorIndex(212) = RGB(204, 0, 204)
        ColorIndex(213) = RGB(204, 102, 204)
        ColorIndex(214) = RGB(153, 0, 153)
        ColorIndex(215) = RGB(153, 76, 153)
        ColorIndex(216) = RGB(127, 0, 127)
        ColorIndex(217) = RGB(127, 63, 127)
        ColorIndex(218) = RGB(76, 0, 76)
        ColorIndex(219) = RGB(76, 38, 76)
        ColorIndex(220) = RGB(255, 0, 191)
        ColorIndex(221) = RGB(255, 127, 223)
        ColorIndex(222) = RGB(204, 0, 153)
        ColorIndex(223) = RGB(204, 102, 178)
        ColorIndex(224) = RGB(153, 0, 114)
        ColorIndex(225) = RGB(153, 76, 133)
        ColorIndex(226) = RGB(127, 0, 95)
        ColorIndex(227) = RGB(127, 63, 111)
        ColorIndex(228) = RGB(76, 0, 57)
        ColorIndex(229) = RGB(76, 38, 66)
        ColorIndex(230) = RGB(255, 0, 127)
        ColorIndex(231) = RGB(255, 127, 191)
        ColorIndex(232) = RGB(204, 0, 102)
        ColorIndex(233) = RGB(204, 102, 153)
        ColorIndex(234) = RGB(153, 0, 76)
        ColorIndex(235) = RGB(153, 76, 114)
        ColorIndex(236) = RGB(127, 0, 63)
        ColorIndex(237) = RGB(127, 63, 95)
        ColorIndex(238) = RGB(76, 0, 38)
        ColorIndex(239) = RGB(76, 38, 57)
        ColorIndex(240) = RGB(255, 0, 63)
        ColorIndex(241) = RGB(255, 127, 159)
        ColorIndex(242) = RGB(204, 0, 51)
        ColorIndex(243) = RGB(204, 102, 127)
        ColorIndex(244) = RGB(153, 0, 38)
        ColorIndex(245) = RGB(153, 76, 95)
        ColorIndex(246) = RGB(127, 0, 31)
        ColorIndex(247) = RGB(127, 63, 79)
        ColorIndex(248) = RGB(76, 0, 19)
        ColorIndex(249) = RGB(76, 38, 47)
        ' Entries 250 to 255 are a six-step gray ramp, from 51 up to 255 in steps of about 41,
        ' reached by Image_Gray_Click as Index+250.
        ColorIndex(250) = RGB(51, 51, 51) 'Dark Gray
        ColorIndex(251) = RGB(91, 91, 91)
        ColorIndex(252) = RGB(132, 132, 132)
        ColorIndex(253) = RGB(173, 173, 173)
        ColorIndex(254) = RGB(214, 214, 214) 'Light Gray
        ColorIndex(255) = RGB(255, 255, 255) 'White

        Exit Sub

' Errors are dropped silently, with no message and no rethrow.
ErrorHandler:
    End Sub

    ''' <summary>
    ''' Restores the text captured at the first activation, then hides rather than closes, so the
    ''' caller can still read the field.
    ''' </summary>
    Private Sub Cmd_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Cmd_Cancel.Click
        On Error GoTo Cmd_Cancel_Click_error
        ' The recorded value may be an empty string if the box was empty at first activation.
        ' Cancel then empties the box again.
        Txt_ColorIndex.Text = szOrgColorIndex
        Me.Hide()

        Exit Sub

Cmd_Cancel_Click_error:
    End Sub

    ''' <summary>
    ''' OK leaves whatever the swatches or the user put in Txt_ColorIndex, so the chosen value stays
    ''' readable after the form is hidden.
    ''' </summary>
    Private Sub Cmd_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Cmd_OK.Click
        On Error GoTo Cmd_OK_Click_error
        Me.Hide()

        Exit Sub

Cmd_OK_Click_error:
    End Sub

    ''' <summary>
    ''' Runs on every activation, not just the first, so the preview is refreshed each time the
    ''' dialog regains focus; the cancel value is saved on the first activation only.
    ''' </summary>
    Private Sub Frm_Color_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
        ' Text that is neither a name nor a Short leaves nColor at 0, so the preview stays as it was.
        On Error Resume Next
        Dim szColor As String
        ' It starts at 0 on each call because it is a local Short, and 0 fails the range check
        ' below.
        Dim nColor As Short

        If Txt_ColorIndex.Text <> "" Then
            ' The "<" format string lowercases the text, so "Red" or "RED" match the cases below
            ' just as "red" does.
            szColor = VB6.Format(Txt_ColorIndex.Text, "<")
            ' The names here are the same ones Image_Color_Click writes, so a swatch choice parses
            ' back to its own index. Entries 8 and 9 have no name and arrive as the digits "8" and
            ' "9".
            Select Case szColor
                Case "red"
                    nColor = 1
                Case "yellow"
                    nColor = 2
                Case "green"
                    nColor = 3
                Case "cyan"
                    nColor = 4
                Case "blue"
                    nColor = 5
                Case "magenta"
                    nColor = 6
                Case "white"
                    nColor = 7
                Case Else
                    ' Any other text is read as a number. Text that is not numeric, or is too
                    ' large for a Short, raises an error, and Resume Next skips the assignment,
                    ' leaving 0.
                    nColor = CShort(szColor)
            End Select
            ' Only 1 to 255 index the table safely. For example, "300" converts but is skipped,
            ' and "0" is skipped as well, leaving the preview's old color.
            If nColor > 0 And nColor < 256 Then
                ' RGB packs red into the low byte, which is the OLE color layout, so FromOle turns
                ' the stored integer back into the same Color.
                Pict_Color.BackColor = ColorTranslator.FromOle(ColorIndex(nColor))
            End If
        End If
        ' The test is on Nothing, not on empty text, so an empty first value is still recorded and
        ' later activations never overwrite it.
        If szOrgColorIndex Is Nothing Then szOrgColorIndex = Txt_ColorIndex.Text

    End Sub

    'UPGRADE_WARNING: Form イベント Frm_Color.Load は、終了するまでに 1 度だけ発生します。 を参照してください。
    Private Sub Frm_Color_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' Load runs before the first Activated, so the table is filled before Frm_Color_Activated
        ' first reads it.
        On Error GoTo Frm_Color_Load_error

        InitColorIndex()

        Exit Sub

Frm_Color_Load_error:
    End Sub

    Private Sub Image_Color_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Image_Color.Click
        ' The position within the Image_Color control array identifies the swatch that was
        ' clicked.
        Dim Index As Short = Image_Color.GetIndex(eventSender)
        On Error GoTo Image_Color_Click_error
        ' Only positions 0 to 8 exist in this group; they map to table entries 1 to 9.
        If Index >= 9 Then
            Exit Sub
        End If

        ' For example, position 0 gives index 1 and writes "red", while position 7 gives index 8
        ' and writes "8" (gray 128,128,128).
        Select Case Index + 1
            Case 1
                Txt_ColorIndex.Text = "red"
            Case 2
                Txt_ColorIndex.Text = "yellow"
            Case 3
                Txt_ColorIndex.Text = "green"
            Case 4
                Txt_ColorIndex.Text = "cyan"
            Case 5
                Txt_ColorIndex.Text = "blue"
            Case 6
                Txt_ColorIndex.Text = "magenta"
            Case 7
                Txt_ColorIndex.Text = "white"
            Case Else
                Txt_ColorIndex.Text = CStr(Index + 1)
        End Select
        ' The preview is set directly here rather than waiting for the next activation to parse
        ' the text.
        Pict_Color.BackColor = ColorTranslator.FromOle(ColorIndex(Index + 1))

        Exit Sub

Image_Color_Click_error:
    End Sub

    Private Sub Image_Down_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Image_Down.Click
        Dim Index As Short = Image_Down.GetIndex(eventSender)
        On Error GoTo Image_Down_Click_error
        ' Positions 0 to 119 give the odd entries 11 to 249. For example, position 0 is 11
        ' (255,127,127) and position 119 is 249.
        If Index >= 120 Then
            Exit Sub
        End If

        ' The same computed index feeds both the preview and the text, so a later activation
        ' repaints the identical color.
        Pict_Color.BackColor = ColorTranslator.FromOle(ColorIndex(Index * 2 + 11))
        Txt_ColorIndex.Text = CStr(Index * 2 + 11)

        Exit Sub

Image_Down_Click_error:
    End Sub

    Private Sub Image_Gray_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Image_Gray.Click
        Dim Index As Short = Image_Gray.GetIndex(eventSender)
        On Error GoTo Image_Gray_Click_error
        ' Six gray swatches, positions 0 to 5, cover entries 250 to 255. Position 5 is 255, which
        ' is white.
        If Index >= 6 Then
            Exit Sub
        End If

        ' These entries are written as numbers, even 255, which has the same color as the name
        ' "white".
        Pict_Color.BackColor = ColorTranslator.FromOle(ColorIndex(Index + 250))
        Txt_ColorIndex.Text = CStr(Index + 250)

        Exit Sub

Image_Gray_Click_error:
    End Sub

    Private Sub Image_UpColor_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Image_UpColor.Click
        Dim Index As Short = Image_UpColor.GetIndex(eventSender)
        On Error GoTo Image_UpColor_Click_error
        ' Positions 0 to 119 give the even entries 10 to 248. For example, position 1 is 12
        ' (204,0,0).
        If Index >= 120 Then
            Exit Sub
        End If

        ' The two hue rows interleave: position n here and position n in Image_Down are adjacent
        ' table entries, 2n+10 and 2n+11.
        Pict_Color.BackColor = ColorTranslator.FromOle(ColorIndex(Index * 2 + 10))
        Txt_ColorIndex.Text = CStr(Index * 2 + 10)

        Exit Sub

Image_UpColor_Click_error:
    End Sub

End Class
