' Builds one of four text formulas (AttCount, BlockCount, Area or Length) from dropdowns and
' stores it as a hidden note on the active Excel cell. The formula is then evaluated through
' QueryResult on m_Frm_Msg, and the result is written into the cell. The dropdowns are filled on
' Load from the 1-based arrays LayerArray, BlkTagArray, AreaEntsArray and LengthEntsArray. The tag
' and value lists are built only when each list opens, the value list by querying m_Frm_Msg.
' LoadFormulaInfo runs last on Load and reads the active cell's note back into the controls, so an
' existing formula can be edited. The three option handlers keep only the controls for the chosen
' formula kind enabled, and greyed controls use SystemColors.Control.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Office.Interop
Partial Friend Class Frm_InsertFunc
    Inherits System.Windows.Forms.Form
	''' <summary>
	''' Tag and value are editable only while this box is checked. BlockCal reads the same state to
	''' choose AttCount over BlockCount.
	''' </summary>
	Private Sub Chk_AttrCal_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Chk_AttrCal.CheckStateChanged
        On Error GoTo ErrorHandle
		If Chk_AttrCal.CheckState = System.Windows.Forms.CheckState.Checked Then
			Cmb_Tag.Enabled = True
			Cmb_Tag.BackColor = System.Drawing.SystemColors.Window
			Cmb_Value.Enabled = True
			Cmb_Value.BackColor = System.Drawing.SystemColors.Window
		Else
			Cmb_Tag.Enabled = False
			Cmb_Tag.BackColor = System.Drawing.SystemColors.Control
			Cmb_Value.Enabled = False
			Cmb_Value.BackColor = System.Drawing.SystemColors.Control
		End If
ErrorHandle:
	End Sub
	
	''' <summary>
	''' Tags depend on the chosen block, so the list is rebuilt every time it opens. i is an Object
	''' so it can be compared with UBound after the search loop.
	''' </summary>
	Private Sub Cmb_Tag_DropDown(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Cmb_Tag.DropDown
        On Error GoTo DataErrHandler
		Dim i As Object
		Dim j As Short
		
		
		' Cleared first so that tags of an earlier block never remain. On any early exit the list
		' is left empty.
		Cmb_Tag.Items.Clear()
		
		If UBound(BlkTagArray) < 1 Or Cmb_Block.Text = "" Then
			Exit Sub
		End If
		
		' Finds the first entry whose trimmed BlockName equals the trimmed block text. Index 0 is
		' skipped, as the arrays are 1-based.
		For i = 1 To UBound(BlkTagArray)
			If Trim(BlkTagArray(i).BlockName) = Trim(Cmb_Block.Text) Then
				Exit For
			End If
		Next 
		' When no entry matches, the loop runs out and leaves i one past the end. For example,
		' with UBound 3 and no match, i ends at 4, which is greater than 3.
		If i > UBound(BlkTagArray) Then
			Exit Sub
		End If
		
		' A block with no tags leaves the list empty.
		If UBound(BlkTagArray(i).TagArray) < 1 Then
			Exit Sub
		End If
		
		For j = 1 To UBound(BlkTagArray(i).TagArray)
			Cmb_Tag.Items.Add(BlkTagArray(i).TagArray(j))
		Next 
		
		'-------------------------------------------------
		Exit Sub
DataErrHandler: 
		MsgBox(Err.Description)
		Err.Clear()
	End Sub
	
	''' <summary>
	''' Values are fetched on demand: the block and tag, joined by a line feed, are put in
	''' Txt_Function, and QueryResult is asked with WM_QUERYLIST.
	''' </summary>
	Private Sub Cmb_Value_DropDown(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Cmb_Value.DropDown
        On Error GoTo DataErrHandler
		Dim i As Short
		Dim Temp_Str As String
		
		Cmb_Value.Items.Clear()
		
		' Both a block and a tag are needed for the query, so the list stays empty without them.
		If Cmb_Block.Text = "" Or Cmb_Tag.Text = "" Then
			Exit Sub
		End If
		
		With m_Frm_Msg
			.Txt_Function.Text = Cmb_Block.Text & Chr(10) & Cmb_Tag.Text
			If QueryResult(WM_QUERYLIST, 0) Then
				' Copies every non-empty line of m_Frm_Msg.List_Result into the value list.
				' Nothing is copied if QueryResult returns false.
				For i = 0 To m_Frm_Msg.List_Result.Items.Count - 1
					Temp_Str = Compatibility.VB6.GetItemString(m_Frm_Msg.List_Result, i)
					If Temp_Str <> "" Then
						Cmb_Value.Items.Add(Temp_Str)
					End If
				Next 
			End If
		End With
		'-------------------------------------------------
		Exit Sub
' Any failure gives one generic message, and the value list stays as it was cleared.
DataErrHandler: 
		MsgBox("Querying data fails.", MsgBoxStyle.Critical, "AutoXlsTable")
	End Sub
	
	Private Sub Cmd_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Cmd_Cancel.Click
		'------------------------------------------------------------------
        On Error Resume Next
        ' Only hides, as the closing handler does, so the instance and its selections are kept for
        ' the next show.
        Me.Hide()
        '------------------------------------------------------------------

    End Sub
	
	''' <summary>
	''' Under Resume Next, each Cal function returns no text after showing its own message when
	''' input is invalid. The form then stays open so the user can correct it.
	''' </summary>
	Private Sub Cmd_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Cmd_Ok.Click
        '------------------------------------------------------------------
		On Error Resume Next
		Dim Trg_Range As Excel.Range
        Dim Temp_Str As String

        If Opt_Block.Checked Then
            Temp_Str = BlockCal()
        Else
            If (Opt_Area.Checked) Then
                Temp_Str = AreaCal()
            Else
                Temp_Str = LengthCal()
            End If
        End If
		If Trim(Temp_Str) = "" Then Exit Sub
		
		' The target is whichever cell is active when OK is pressed, not when the form was loaded.
		Trg_Range = oXL.XlsApp.ActiveCell
		
		' Any error from AddComment is taken to mean the cell already holds a note. Choosing No
		' leaves that note and the cell value untouched.
		Trg_Range.AddComment()
		If Err.Number <> 0 Then
			If MsgBox("There has been a function.Do you want to replace it?", MsgBoxStyle.YesNo, "AutoXlsTable") = MsgBoxResult.No Then
				Exit Sub
			Else
				Trg_Range.Comment.Delete()
				Trg_Range.AddComment()
			End If
		End If
		
		' The note holds the bare formula text and is hidden. LoadFormulaInfo later parses this
		' same text to prefill the form.
		Trg_Range.Comment.Visible = False
		Trg_Range.Comment.Text(Temp_Str)
		With m_Frm_Msg
			.Txt_Function.Text = Temp_Str
			' The cell value changes only when evaluation succeeds. Otherwise the new note is kept
			' but the old value stays.
			If QueryResult(WM_QUERYVALUE, -1) Then
				Trg_Range.Value = .Txt_Result.Text
			End If
		End With
		Trg_Range = Nothing
		Me.Hide()
        '------------------------------------------------------------------
    End Sub
	
	''' <summary>
	''' Order matters here: defaults are set first, then the lists are filled, and LoadFormulaInfo
	''' runs last so that a parsed formula can override both.
	''' </summary>
	Private Sub Frm_InsertFunc_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		'------------------------------------------------------------------
		On Error GoTo ErrorHandle
		Dim i As Short
		
		' Setting the state raises CheckStateChanged when it changes. The explicit disabling below
		' also covers the case where it was already unchecked.
		Chk_AttrCal.CheckState = System.Windows.Forms.CheckState.Unchecked
		Cmb_Tag.Enabled = False
		Cmb_Tag.BackColor = System.Drawing.SystemColors.Control
		Cmb_Value.Enabled = False
		Cmb_Value.BackColor = System.Drawing.SystemColors.Control
		
		' Checking Block raises Opt_Block_CheckedChanged, which sets the enabled state of every
		' other control.
		Opt_Block.Checked = True
		
		' These arrays are 1-based, and index 0 is never read. Cmb_BLayer holds the block's layer,
		' the second formula argument.
		For i = 1 To UBound(LayerArray)
			Cmb_BLayer.Items.Add((LayerArray(i)))
			Cmb_ALayer.Items.Add((LayerArray(i)))
			Cmb_LLayer.Items.Add((LayerArray(i)))
			'-------------------------------------------------
		Next 
		For i = 1 To UBound(BlkTagArray)
			Cmb_Block.Items.Add(BlkTagArray(i).BlockName)
		Next 
		
		' The entity lists are filled from separate arrays for areas and lengths, each starting at
		' index 1.
		For i = 1 To UBound(AreaEntsArray)
			Cmb_AEntity.Items.Add(AreaEntsArray(i))
		Next 
		
		For i = 1 To UBound(LengthEntsArray)
			Cmb_LEntity.Items.Add(LengthEntsArray(i))
		Next 
		' Any error in filling aborts Load silently, skipping this prefill.
		LoadFormulaInfo()
		'------------------------------------------------------------------
ErrorHandle:
	End Sub
	
	''' <summary>
	''' CheckedChanged fires for both the option being cleared and the one being set. The
	''' eventSender.Checked test, late-bound under Option Strict Off, lets only the newly set option
	''' act.
	''' </summary>
	Private Sub Opt_Area_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Opt_Area.CheckedChanged
		If eventSender.Checked Then
			If Opt_Area.Checked Then
				Cmb_Block.Enabled = False
				Cmb_Block.BackColor = System.Drawing.SystemColors.Control
				Cmb_BLayer.Enabled = False
				Cmb_BLayer.BackColor = System.Drawing.SystemColors.Control
				' Chk_AttrCal is greyed but keeps its check state, so switching back to Block
				' restores the tag and value controls as they were.
				Chk_AttrCal.Enabled = False
				Cmb_Tag.Enabled = False
				Cmb_Tag.BackColor = System.Drawing.SystemColors.Control
				Cmb_Value.Enabled = False
				Cmb_Value.BackColor = System.Drawing.SystemColors.Control
				Cmb_AEntity.Enabled = True
				Cmb_AEntity.BackColor = System.Drawing.SystemColors.Window
				Cmb_ALayer.Enabled = True
				Cmb_ALayer.BackColor = System.Drawing.SystemColors.Window
				Cmb_LEntity.Enabled = False
				Cmb_LEntity.BackColor = System.Drawing.SystemColors.Control
				Cmb_LLayer.Enabled = False
				Cmb_LLayer.BackColor = System.Drawing.SystemColors.Control
				Txt_AFactor.Enabled = True
				Txt_AFactor.BackColor = System.Drawing.SystemColors.Window
				Txt_LFactor.Enabled = False
				Txt_LFactor.BackColor = System.Drawing.SystemColors.Control
			End If
		End If
	End Sub
	
	''' <summary>
	''' Unlike the other two handlers, this one follows the attribute check box, enabling tag and
	''' value only when it is checked.
	''' </summary>
	Private Sub Opt_Block_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Opt_Block.CheckedChanged
		If eventSender.Checked Then
			If Opt_Block.Checked Then
				Cmb_Block.Enabled = True
				Cmb_Block.BackColor = System.Drawing.SystemColors.Window
				Cmb_BLayer.Enabled = True
				Cmb_BLayer.BackColor = System.Drawing.SystemColors.Window
				Chk_AttrCal.Enabled = True
				If Chk_AttrCal.CheckState = System.Windows.Forms.CheckState.Checked Then
					Cmb_Tag.Enabled = True
					Cmb_Tag.BackColor = System.Drawing.SystemColors.Window
					Cmb_Value.Enabled = True
					Cmb_Value.BackColor = System.Drawing.SystemColors.Window
				Else
					Cmb_Tag.Enabled = False
					Cmb_Tag.BackColor = System.Drawing.SystemColors.Control
					Cmb_Value.Enabled = False
					Cmb_Value.BackColor = System.Drawing.SystemColors.Control
				End If
				Cmb_AEntity.Enabled = False
				Cmb_AEntity.BackColor = System.Drawing.SystemColors.Control
				Cmb_ALayer.Enabled = False
				Cmb_ALayer.BackColor = System.Drawing.SystemColors.Control
				Cmb_LEntity.Enabled = False
				Cmb_LEntity.BackColor = System.Drawing.SystemColors.Control
				Cmb_LLayer.Enabled = False
				Cmb_LLayer.BackColor = System.Drawing.SystemColors.Control
				Txt_AFactor.Enabled = False
				Txt_AFactor.BackColor = System.Drawing.SystemColors.Control
				Txt_LFactor.Enabled = False
				Txt_LFactor.BackColor = System.Drawing.SystemColors.Control
			End If
		End If
	End Sub
	
	''' <summary>
	''' Mirrors the Area handler, but enables the length entity, layer and factor instead.
	''' </summary>
	Private Sub Opt_Length_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Opt_Length.CheckedChanged
		If eventSender.Checked Then
			If Opt_Length.Checked Then
				Cmb_Block.Enabled = False
				Cmb_Block.BackColor = System.Drawing.SystemColors.Control
				Cmb_BLayer.Enabled = False
				Cmb_BLayer.BackColor = System.Drawing.SystemColors.Control
				Chk_AttrCal.Enabled = False
				Cmb_Tag.Enabled = False
				Cmb_Tag.BackColor = System.Drawing.SystemColors.Control
				Cmb_Value.Enabled = False
				Cmb_Value.BackColor = System.Drawing.SystemColors.Control
				Cmb_AEntity.Enabled = False
				Cmb_AEntity.BackColor = System.Drawing.SystemColors.Control
				Cmb_ALayer.Enabled = False
				Cmb_ALayer.BackColor = System.Drawing.SystemColors.Control
				Cmb_LEntity.Enabled = True
				Cmb_LEntity.BackColor = System.Drawing.SystemColors.Window
				Cmb_LLayer.Enabled = True
				Cmb_LLayer.BackColor = System.Drawing.SystemColors.Window
				Txt_AFactor.Enabled = False
				Txt_AFactor.BackColor = System.Drawing.SystemColors.Control
				Txt_LFactor.Enabled = True
				Txt_LFactor.BackColor = System.Drawing.SystemColors.Window
			End If
		End If
	End Sub
	
	''' <summary>
	''' Returns the block formula, or nothing when validation fails; OK treats nothing as empty and
	''' stops. Validation order: block and layer selected, block name non-blank, then tag and value
	''' when attributes are used.
	''' </summary>
	Private Function BlockCal() As String
		On Error GoTo ErrorHandle
		
		If Opt_Block.Checked = False Then
			Exit Function
		End If
		
		If Cmb_Block.SelectedIndex = -1 Or Cmb_BLayer.SelectedIndex = -1 Then
			MsgBox("Please select function.", MsgBoxStyle.Information, "AutoXlsTable")
			Exit Function
		End If
		
		If Trim(Cmb_Block.SelectedItem.ToString) = "" Then
			MsgBox("Please select function.", MsgBoxStyle.Information, "AutoXlsTable")
			Exit Function
		End If
		
		If Chk_AttrCal.CheckState = System.Windows.Forms.CheckState.Checked Then
			If Cmb_Tag.SelectedIndex = -1 Then
				MsgBox("The tag can't be empty.", MsgBoxStyle.Information, "AutoXlsTable")
				Exit Function
			Else
				If Trim(Compatibility.VB6.GetItemString(Cmb_Tag, Cmb_Tag.SelectedIndex)) = "" Or Trim(Cmb_Value.Text) = "" Then
					MsgBox("The tag and value can't be empty.", MsgBoxStyle.Information, "AutoXlsTable")
					Exit Function
				End If
			End If
			' Commas separate the formula's arguments, so only a comma in the tag or value is
			' rejected here.
			If InStr(1, Compatibility.VB6.GetItemString(Cmb_Tag, Cmb_Tag.SelectedIndex), ",", CompareMethod.Text) <> 0 Then
				MsgBox("Invalid characters in tag. The following characters are not valid in tags:<>/\:?*|,=;." & Chr(39), MsgBoxStyle.Exclamation, "AutoXlsTable")
				Exit Function
			End If
			If InStr(1, Cmb_Value.Text, ",", CompareMethod.Text) <> 0 Then
				MsgBox("Invalid characters in value. The following characters are not valid in values:<>/\:?*|,=;." & Chr(39), MsgBoxStyle.Exclamation, "AutoXlsTable")
				Exit Function
			End If
		End If
		
		If Chk_AttrCal.CheckState = System.Windows.Forms.CheckState.Checked Then
			' Example: block DOOR, layer WALLS, tag TYPE and value A give
			' AttCount(DOOR,WALLS,TYPE,A), with every part trimmed.
			BlockCal = "AttCount(" & Trim(Cmb_Block.SelectedItem.ToString) & "," & Trim(Compatibility.VB6.GetItemString(Cmb_BLayer, Cmb_BLayer.SelectedIndex)) & "," & Trim(Compatibility.VB6.GetItemString(Cmb_Tag, Cmb_Tag.SelectedIndex)) & "," & Trim(Cmb_Value.Text) & ")"
		Else
			' With the same block and layer and attributes off, the result is
			' BlockCount(DOOR,WALLS).
			BlockCal = "BlockCount(" & Trim(Cmb_Block.SelectedItem.ToString) & "," & Trim(Compatibility.VB6.GetItemString(Cmb_BLayer, Cmb_BLayer.SelectedIndex)) & ")"
		End If
		Exit Function
' Unexpected errors are silent and return whatever had been assigned, normally nothing.
ErrorHandle: 
		Exit Function
	End Function
	
	''' <summary>
	''' Returns the area formula only when an entity and layer are selected, the factor passes
	''' IsNumeric and the entity text is non-blank.
	''' </summary>
	Private Function AreaCal() As String
		'----------------------------------------------------------
		On Error GoTo ErrorHandle
		'----------------------------------------------------------
		If Opt_Area.Checked = False Then
			Exit Function
		End If
		
		If Cmb_AEntity.SelectedIndex = -1 Or Cmb_ALayer.SelectedIndex = -1 Then
			MsgBox("The entity and layer can't be empty.", MsgBoxStyle.Information, "AutoXlsTable")
			Exit Function
		End If
		If Not IsNumeric(Txt_AFactor.Text) Then
			MsgBox("The factor must be a number.", MsgBoxStyle.Information, "AutoXlsTable")
			Exit Function
		End If
		If Trim(Compatibility.VB6.GetItemString(Cmb_AEntity, Cmb_AEntity.SelectedIndex)) = "" Then
			MsgBox("The entity and layer can't be empty.", MsgBoxStyle.Information, "AutoXlsTable")
			Exit Function
		End If
		' The factor is embedded as typed after trimming, not reformatted. For example, entity
		' Circle, layer WALLS and factor " 2.5 " give Area(Circle,WALLS,2.5).
		AreaCal = "Area(" & Trim(Compatibility.VB6.GetItemString(Cmb_AEntity, Cmb_AEntity.SelectedIndex)) & "," & Trim(Compatibility.VB6.GetItemString(Cmb_ALayer, Cmb_ALayer.SelectedIndex)) & "," & Trim(Txt_AFactor.Text) & ")"
		Exit Function
		'----------------------------------------------------------
ErrorHandle: 
		Exit Function
		'----------------------------------------------------------
	End Function
	
	''' <summary>
	''' Follows AreaCal, except that the blank-entity check comes before the factor check, which
	''' changes which message is shown first.
	''' </summary>
	Private Function LengthCal() As String
		'----------------------------------------------------------
		On Error GoTo ErrorHandle
		'----------------------------------------------------------
		If Opt_Length.Checked = False Then
			Exit Function
		End If
		
		If Cmb_LEntity.SelectedIndex = -1 Or Cmb_LLayer.SelectedIndex = -1 Then
			MsgBox("The entity and layer can't be empty.", MsgBoxStyle.Information, "AutoXlsTable")
			Exit Function
		End If
		If Trim(Compatibility.VB6.GetItemString(Cmb_LEntity, Cmb_LEntity.SelectedIndex)) = "" Then
			MsgBox("The entity and layer can't be empty.", MsgBoxStyle.Information, "AutoXlsTable")
			Exit Function
		End If
		If Not IsNumeric(Txt_LFactor.Text) Then
			MsgBox("The factor must be a number.", MsgBoxStyle.Information, "AutoXlsTable")
			Exit Function
		End If
		' Example: entity Line, layer WALLS and factor 1 give Length(Line,WALLS,1).
		LengthCal = "Length(" & Trim(Compatibility.VB6.GetItemString(Cmb_LEntity, Cmb_LEntity.SelectedIndex)) & "," & Trim(Compatibility.VB6.GetItemString(Cmb_LLayer, Cmb_LLayer.SelectedIndex)) & "," & Trim(Txt_LFactor.Text) & ")"
		Exit Function
		'----------------------------------------------------------
ErrorHandle: 
		Exit Function
		'----------------------------------------------------------
	End Function
	
	''' <summary>
	''' Prefills the form from the active cell's note. If the cell has no note, reading Comment.Text
	''' raises an error and the handler leaves the Load defaults in place.
	''' </summary>
	Private Sub LoadFormulaInfo()
		'----------------------------------------------------------
		On Error GoTo ErrorHandle

		Dim Range_Cell As Excel.Range
		Dim Formula_Str As String
		Dim Block_Str As String
		Dim BlockLayer_Str As String
		Dim Tag_Str As String
		Dim Value_Str As String
		Dim Entity_Str As String
		Dim Layer_Str As String
		Dim Factor_Str As String

		Range_Cell = oXL.XlsApp.ActiveCell
		Formula_Str = Range_Cell.Comment.Text
		Range_Cell = Nothing
		'----------------------------------------------------------
		'---------Block----------------------------------
		If (StrComp(VB.Left(Formula_Str, Len("AttCount(")), "AttCount(", CompareMethod.Text) = 0) Then
			' On a true result the controls are set from the strings passed to the parser.
			' Opt_Block is already checked by Load, so the option is not changed here.
			If AttFormulaParse(Formula_Str, Block_Str, BlockLayer_Str, Tag_Str, Value_Str) Then
				Cmb_Tag.Enabled = True
				Cmb_Tag.BackColor = System.Drawing.SystemColors.Window
				Cmb_Value.Enabled = True
				Cmb_Value.BackColor = System.Drawing.SystemColors.Window
				Cmb_Block.Text = Block_Str
				Cmb_BLayer.Text = BlockLayer_Str
				' Only the parsed tag is put in the list; the full tag list is rebuilt when the
				' user opens it.
				Cmb_Tag.Items.Clear()
                Cmb_Tag.Items.Add(Tag_Str)
				Cmb_Tag.Text = Tag_Str
				Cmb_Value.Text = Value_Str
				' Checking the box raises its handler, which enables the same tag and value
				' controls again.
				Chk_AttrCal.CheckState = System.Windows.Forms.CheckState.Checked
			End If
		ElseIf (StrComp(VB.Left(Formula_Str, Len("BlockCount(")), "BlockCount(", CompareMethod.Text) = 0) Then 
			BlockFormulaParse(Formula_Str, Block_Str, BlockLayer_Str)
			Cmb_Block.Text = Block_Str
			Cmb_BLayer.Text = BlockLayer_Str
			'---------Area----------------------------------------
		ElseIf (StrComp(VB.Left(Formula_Str, Len("Area(")), "Area(", CompareMethod.Text) = 0) Then 
			If AreaFormulaParse(Formula_Str, Entity_Str, Layer_Str, Factor_Str) Then
				' Checking Area raises its handler first, which enables the area controls before
				' their texts are filled.
				Opt_Area.Checked = True
				Cmb_AEntity.Text = Entity_Str
				Cmb_ALayer.Text = Layer_Str
				Txt_AFactor.Text = Factor_Str
			End If
			'---------Length--------------------------------------
		ElseIf (StrComp(VB.Left(Formula_Str, Len("Length(")), "Length(", CompareMethod.Text) = 0) Then 
			If LengthFormulaParse(Formula_Str, Entity_Str, Layer_Str, Factor_Str) Then
				' Checking Length likewise switches the enabled controls before the parsed entity,
				' layer and factor are shown.
				Opt_Length.Checked = True
				Cmb_LEntity.Text = Entity_Str
				Cmb_LLayer.Text = Layer_Str
                Txt_LFactor.Text = Factor_Str
            End If
        End If
		'----------------------------------------------------------
		Exit Sub
		'----------------------------------------------------------
ErrorHandle: 
		Exit Sub
	End Sub


    ''' <summary>
    ''' Closing by the user is cancelled and the form hidden, so this instance and its control state
    ''' survive; an exit or shutdown closes it. Load, and the cell-note read inside it, runs only on
    ''' the first show.
    ''' </summary>
    Private Sub Frm_InsertFunc_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason <> CloseReason.UserClosing Then Exit Sub
        e.Cancel = True
        Me.Hide()
    End Sub

    '----------------------------------------------------------

End Class
