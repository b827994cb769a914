' Handles entry of From and To range bounds on the print-range form for the colour-name, class,
' size-name, tender and maker-group items. Each box's LostFocus fills an empty box with the item's
' default from gudt項目Data and, for code items, looks up the name in a DataTable. Each To box's
' LostFocus then checks From against To, shows an error through CntFP and sends focus back to the
' To box. The handlers share form-level flags: mblnChk_Cancel lets a box in an NnsErrValue state
' skip the next check, mblnERR_On reports a filled default or a failed range, and mblnFromTo,
' armed by Enter in a From box, asks the next From LostFocus to copy From into To. Combo boxes
' widen while dropped down, shrink back afterwards and write the chosen row's code and name into
' the text boxes.
Option Strict Off
Option Explicit On

Partial Public Class mFrmプリント範囲
	Inherits System.Windows.Forms.Form
	
	'テンダー選択フォーム
	
	'クラス選択データテーブル

	'範囲選択での複写フラグ
	
	'テーブルデータ格納配列
	
	'OKorCancel検証用
	
	Private Const C_Left_A As Integer = 152 'フロム範囲Aの定数定義
	''' <summary>
	''' Each offset is added to the item's mintPosX: A and D place the opened From and To lists,
	''' while B and E place the collapsed 20 by 20 buttons.
	''' </summary>
	Private Const C_Left_B As Integer = 335 'フロム範囲Bの定数定義
	Private Const C_Left_D As Integer = 387 'ツー範囲Aの定数定義
	Private Const C_Left_E As Integer = 570 'ツー範囲Bの定数定義
	Private Const C_ComboBoxWidth As Integer = 202 'コンボボックスの長さ
	
	'txtカラー名称Toチェックイベント
	Private Sub txtカラー名称To_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtカラー名称To.LostFocus
		Dim cllMsgClass As clsCommDB.mclsCommDB
		' mblnERR_On starts False and ends True only when the box was empty and got its default,
		' or when the range check fails.
		mblnERR_On = False
		
		' mconCONTROL keeps the form's active control as seen at the moment this box loses focus.
		mconCONTROL = Me.ActiveControl
		
		' Checks are skipped when the previous LostFocus left mblnChk_Cancel set or this box
		' reports NnsErrValue; the empty Then branch does nothing.
		If mblnChk_Cancel = True Or txtカラー名称To.NnsErrValue = True Then
			
		Else
			' An empty box takes mstrInitTo of the C_カラー名称 entry and is counted as a non-clean
			' exit through mblnERR_On.
			If txtカラー名称To.Text = Nothing Then 
				txtカラー名称To.Text = gudt項目Data(C_カラー名称).mstrInitTo
				mblnERR_On = True
			End If
			
			' This is a string comparison, not a numeric one: From "9" and To "10" fail it because
			' "9" sorts after "1".
			If txtカラー名称From.Text > txtカラー名称To.Text Then
				cllMsgClass = gobjCommDB
				
				' Focus returns to the To box before the message is shown, so the user corrects
				' the upper bound.
				txtカラー名称To.Focus()
				' The message text is replaced only when FncGET_MSG returns True; otherwise CntFP
				' keeps the text it already held, and it is redisplayed with ConfrmFormat.F5のみ
				' either way.
				If cllMsgClass.FncGET_MSG(ConErr.開始以降終了, ConRange.終了) = True Then
					Me.CntFP.mcntFPstrMsg = cllMsgClass.mstrMsg_1
				End If
				
				Me.CntFP.cntsubFP_Disp(ConfrmFormat.F5のみ)
				
				mblnERR_On = True
				
				cllMsgClass = Nothing
			Else
				' A valid range clears the message line.
				Me.CntFP.mcntFPstrMsg = ""
				Me.CntFP.cntsubFP_Disp(ConfrmFormat.F5のみ)
				mblnERR_On = False
			End If
		End If
		' The cancel flag lasts for one LostFocus: it is cleared here and set again only if this
		' box is in an error state, so the next box to lose focus skips its checks.
		mblnChk_Cancel = False
		If txtカラー名称To.NnsErrValue = True Then mblnChk_Cancel = True
		
	End Sub
	
	''' <summary>
	''' Returns the NM of the row whose primary key equals intCd. It returns "" when the class
	''' item's mintFlag is not 1 or no row matches. Rows.Find needs gdtbClass to have a primary key
	''' set.
	''' </summary>
	Public Function fncclass_Nm_Get(ByVal intCd As Long) As String
		Dim objKey(0) As Object
		Dim drwFind As DataRow
		Dim strNm As String = ""
		
		If gudt項目Data(C_クラス).mintFlag = 1 Then
			objKey(0) = intCd
			drwFind = gdtbClass.Rows.Find(objKey)
			If Not drwFind Is Nothing Then
				strNm = drwFind("NM").ToString
			End If
		End If
		
		Return strNm
	End Function
	
	''' <summary>
	''' Double-clicking either class box runs subタグ処理, the same routine the class label click uses.
	''' </summary>
	Private Sub txtクラスFrom_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtクラスFrom.DoubleClick
		subタグ処理()
	End Sub
	
	Private Sub txtクラスFrom_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtクラスFrom.LostFocus
		mblnERR_On = False
		
		mconCONTROL = Me.ActiveControl
		
		If mblnChk_Cancel = True Or txtクラスFrom.NnsErrValue = True Then
			
		Else
			' An empty box takes mlngInitFrom as text, and its name is then looked up the same way
			' as for a typed code.
			If txtクラスFrom.Text = Nothing Then
				txtクラスFrom.Text = CStr(gudt項目Data(C_クラス).mlngInitFrom)
				lblクラスNmFrom.Text = fncclass_Nm_Get(CInt(txtクラスFrom.Text))
				mblnERR_On = True
			Else
				lblクラスNmFrom.Text = fncclass_Nm_Get(CInt(txtクラスFrom.Text))
			End If
			
			' mblnFromTo is armed in txtクラスFrom_KeyDown; when it is set, code and name are copied
			' to the To side. The flag is cleared here in every case, so one Enter gives at most
			' one copy.
			If mblnFromTo = True Then
				txtクラスTo.Text = txtクラスFrom.Text
				lblクラスNmTo.Text = lblクラスNmFrom.Text
			End If
			mblnFromTo = False
		End If
		mblnChk_Cancel = False
		If txtクラスFrom.NnsErrValue = True Then mblnChk_Cancel = True
		
	End Sub
	
	Private Sub txtクラスTo_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtクラスTo.DoubleClick
		subタグ処理()
	End Sub
	
	Private Sub txtクラスTo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtクラスTo.LostFocus
		Dim cllMsgClass As clsCommDB.mclsCommDB
		mblnERR_On = False
		
		mconCONTROL = Me.ActiveControl
		
		If mblnChk_Cancel = True Or txtクラスTo.NnsErrValue = True Then
			
		Else
			' An empty To box takes mlngInitTo and its looked-up name.
			If txtクラスTo.Text = Nothing Then
				txtクラスTo.Text = CStr(gudt項目Data(C_クラス).mlngInitTo)
				lblクラスNmTo.Text = fncclass_Nm_Get(CInt(txtクラスTo.Text))
				mblnERR_On = True
			Else
				lblクラスNmTo.Text = fncclass_Nm_Get(CInt(txtクラスTo.Text))
			End If
			
			' When gblnCLASS_NOChk is True the range check is skipped, and mblnERR_On keeps the
			' value from the default-fill step. Codes are compared as integers, so From 9 and To
			' 10 pass.
			If gblnCLASS_NOChk = False Then
				If CInt(txtクラスFrom.Text) > CInt(txtクラスTo.Text) Then
					cllMsgClass = gobjCommDB
					
					txtクラスTo.Focus()
					If cllMsgClass.FncGET_MSG(ConErr.開始以降終了, ConRange.終了) = True Then
						Me.CntFP.mcntFPstrMsg = cllMsgClass.mstrMsg_1
					End If
					
					Me.CntFP.cntsubFP_Disp(ConfrmFormat.F5のみ)
					
					mblnERR_On = True
					
					cllMsgClass = Nothing
				Else
					Me.CntFP.mcntFPstrMsg = ""
					Me.CntFP.cntsubFP_Disp(ConfrmFormat.F5のみ)
					mblnERR_On = False
				End If
			End If
		End If
		mblnChk_Cancel = False
		If txtクラスTo.NnsErrValue = True Then mblnChk_Cancel = True
		
	End Sub
	
	Private Sub txtクラスFrom_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtクラスFrom.KeyDown
		' Enter arms the From-to-To copy only when mintCopyFlag is 1 and the box holds something
		' other than empty or "0"; the copy itself happens in LostFocus.
		If gudt項目Data(C_クラス).mintCopyFlag = 1 AndAlso e.KeyCode = Keys.Return Then
			If txtクラスFrom.Text <> Nothing AndAlso txtクラスFrom.Text <> "0" Then
				mblnFromTo = True
			End If
		End If
	End Sub
	
	Private Sub lblクラス_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblクラス.MouseClick
		' Unless mintToTxtFlag is 1, the active control is tagged 23 before subタグ処理 runs.
		If gudt項目Data(C_クラス).mintToTxtFlag <> 1 Then
			Me.ActiveControl.Tag = 23
			subタグ処理()
		End If
	End Sub
	
	Private Sub cboクラスFrom_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboクラスFrom.DropDown
		' While the list is open the combo is widened to C_ComboBoxWidth at mintPosX + C_Left_A;
		' with a mintPosX of 10 it sits at x 162 and is 202 wide, showing up to 10 items.
		cboクラスFrom.SetBounds(gudt項目Data(C_クラス).mintPosX + C_Left_A, gudt項目Data(C_クラス).mintPosY, C_ComboBoxWidth, C_ComboBoxHeight)
		cboクラスFrom.MaxDropDownItems = 10
	End Sub
	
	Private Sub cboクラスFrom_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboクラスFrom.DropDownClosed
		' After closing it shrinks back to a 20 by 20 button at mintPosX + C_Left_B (x 345 for a
		' mintPosX of 10), and focus moves on to the To box.
		cboクラスFrom.SetBounds(gudt項目Data(C_クラス).mintPosX + C_Left_B, gudt項目Data(C_クラス).mintPosY, 20, 20)
		cboクラスFrom.Refresh()
		txtクラスTo.Focus()
	End Sub
	
	Private Sub cboクラスTo_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboクラスTo.DropDown
		cboクラスTo.SetBounds(gudt項目Data(C_クラス).mintPosX + C_Left_D, gudt項目Data(C_クラス).mintPosY, C_ComboBoxWidth, C_ComboBoxHeight)
		cboクラスTo.MaxDropDownItems = 10
	End Sub
	
	Private Sub cboクラスTo_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboクラスTo.DropDownClosed
		cboクラスTo.SetBounds(gudt項目Data(C_クラス).mintPosX + C_Left_E, gudt項目Data(C_クラス).mintPosY, 20, 20)
		cboクラスTo.Refresh()
		' Focus goes to the To box and is then passed to the next tab stop, so the To box's
		' LostFocus normally runs its range check on the picked value.
		txtクラスTo.Focus()
		Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
	End Sub
	
	Private Sub cboクラスFrom_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboクラスFrom.SelectionChangeCommitted
		' SelectedIndex indexes gdtbClass.Rows directly, so the combo items must be in the same
		' order as the table rows. Format "###0" writes the code without leading zeros or
		' separators, for example 7 as "7" and 1234 as "1234".
		Dim drwClass As DataRow = gdtbClass.Rows(cboクラスFrom.SelectedIndex)
		txtクラスFrom.Text = Format(CInt(drwClass("CD")), "###0")
		lblクラスNmFrom.Text = CStr(drwClass("NM"))
		' With mintCopyFlag set to 1, a From pick fills the To side at once, without waiting for
		' Enter.
		If gudt項目Data(C_クラス).mintCopyFlag = 1 Then
			txtクラスTo.Text = txtクラスFrom.Text
			lblクラスNmTo.Text = lblクラスNmFrom.Text
		End If
	End Sub
	
	Private Sub cboクラスTo_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboクラスTo.SelectionChangeCommitted
		Dim drwClass As DataRow = gdtbClass.Rows(cboクラスTo.SelectedIndex)
		' A To pick sets only the To code and name; the range check follows when focus leaves the
		' To box.
		txtクラスTo.Text = Format(CInt(drwClass("CD")), "###0")
		lblクラスNmTo.Text = CStr(drwClass("NM"))
	End Sub
	
	Private Sub txtサイズ名称From_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtサイズ名称From.LostFocus
		mblnERR_On = False
		
		mconCONTROL = Me.ActiveControl
		
		If mblnChk_Cancel = True Or txtサイズ名称From.NnsErrValue = True Then
			
		Else
			' An empty box takes mstrInitFrom of the C_サイズ名称 entry.
			If txtサイズ名称From.Text = Nothing Then
				txtサイズ名称From.Text = gudt項目Data(C_サイズ名称).mstrInitFrom
				mblnERR_On = True
			End If
			
			' An empty result copies nothing. Otherwise mintCopyFlag 1 copies From into To on
			' every LostFocus, unlike the code items, which wait for Enter through mblnFromTo.
			If txtサイズ名称From.Text = "" Then
				
			ElseIf gudt項目Data(C_サイズ名称).mintCopyFlag = 1 Then
				txtサイズ名称To.Text = txtサイズ名称From.Text
			End If
			' mblnFromTo is shared by the From boxes, so it is cleared here even though this item
			' never reads it.
			mblnFromTo = False
		End If
		mblnChk_Cancel = False
		If txtサイズ名称From.NnsErrValue = True Then mblnChk_Cancel = True
		
	End Sub
	
	Private Sub txtサイズ名称To_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtサイズ名称To.LostFocus
		Dim cllMsgClass As clsCommDB.mclsCommDB
		mblnERR_On = False
		
		mconCONTROL = Me.ActiveControl
		
		If mblnChk_Cancel = True Or txtサイズ名称To.NnsErrValue = True Then
			
		Else
			If txtサイズ名称To.Text = Nothing Then
				txtサイズ名称To.Text = gudt項目Data(C_サイズ名称).mstrInitTo
				mblnERR_On = True
			End If
			
			' The two names are compared as strings, with the same ordering as the colour-name
			' check.
			If txtサイズ名称From.Text > txtサイズ名称To.Text Then
				cllMsgClass = gobjCommDB
				
				txtサイズ名称To.Focus()
				If cllMsgClass.FncGET_MSG(ConErr.開始以降終了, ConRange.終了) = True Then
					Me.CntFP.mcntFPstrMsg = cllMsgClass.mstrMsg_1
				End If
				
				Me.CntFP.cntsubFP_Disp(ConfrmFormat.F5のみ)
				
				mblnERR_On = True
				
				cllMsgClass = Nothing
			Else
				Me.CntFP.mcntFPstrMsg = ""
				Me.CntFP.cntsubFP_Disp(ConfrmFormat.F5のみ)
				mblnERR_On = False
			End If
		End If
		mblnChk_Cancel = False
		If txtサイズ名称To.NnsErrValue = True Then mblnChk_Cancel = True
		
	End Sub
	
	''' <summary>
	''' Performs the same lookup as fncclass_Nm_Get, but against gdtbTender and governed by the
	''' C_テンダー entry's mintFlag.
	''' </summary>
	Public Function fncTender_Nm_Get(ByVal intCd As Long) As String
		Dim objKey(0) As Object
		Dim drwFind As DataRow
		Dim strNm As String = ""
		
		If gudt項目Data(C_テンダー).mintFlag = 1 Then
			objKey(0) = intCd
			drwFind = gdtbTender.Rows.Find(objKey)
			If Not drwFind Is Nothing Then
				strNm = drwFind("NM").ToString
			End If
		End If
		
		Return strNm
	End Function
	
	Private Sub txtテンダーFrom_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtテンダーFrom.DoubleClick
		subタグ処理()
	End Sub
	
	Private Sub txtテンダーFrom_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtテンダーFrom.LostFocus
		mblnERR_On = False
		
		mconCONTROL = Me.ActiveControl
		
		If mblnChk_Cancel = True Or txtテンダーFrom.NnsErrValue = True Then
			
		Else
			If txtテンダーFrom.Text = Nothing Then
				txtテンダーFrom.Text = CStr(gudt項目Data(C_テンダー).mlngInitFrom)
				lblテンダーNmFrom.Text = fncTender_Nm_Get(CInt(txtテンダーFrom.Text))
				mblnERR_On = True
			Else
				lblテンダーNmFrom.Text = fncTender_Nm_Get(CInt(txtテンダーFrom.Text))
			End If
			
			' The From-to-To copy is armed only by Enter in txtテンダーFrom_KeyDown.
			If mblnFromTo = True Then
				txtテンダーTo.Text = txtテンダーFrom.Text
				lblテンダーNmTo.Text = lblテンダーNmFrom.Text
			End If
			mblnFromTo = False
		End If
		mblnChk_Cancel = False
		If txtテンダーFrom.NnsErrValue = True Then mblnChk_Cancel = True
		
	End Sub
	
	Private Sub txtテンダーTo_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtテンダーTo.DoubleClick
		subタグ処理()
	End Sub
	
	Private Sub txtテンダーTo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtテンダーTo.LostFocus
		Dim cllMsgClass As clsCommDB.mclsCommDB
		mblnERR_On = False
		
		mconCONTROL = Me.ActiveControl
		
		If mblnChk_Cancel = True Or txtテンダーTo.NnsErrValue = True Then
			
		Else
			If txtテンダーTo.Text = Nothing Then
				txtテンダーTo.Text = CStr(gudt項目Data(C_テンダー).mlngInitTo)
				lblテンダーNmTo.Text = fncTender_Nm_Get(CInt(txtテンダーTo.Text))
				mblnERR_On = True
			Else
				lblテンダーNmTo.Text = fncTender_Nm_Get(CInt(txtテンダーTo.Text))
			End If
			
			' Tender codes are compared as integers, and unlike class there is no switch that
			' turns the check off.
			If CInt(txtテンダーFrom.Text) > CInt(txtテンダーTo.Text) Then
				cllMsgClass = gobjCommDB
				
				txtテンダーTo.Focus()
				If cllMsgClass.FncGET_MSG(ConErr.開始以降終了, ConRange.終了) = True Then
					Me.CntFP.mcntFPstrMsg = cllMsgClass.mstrMsg_1
				End If
				
				Me.CntFP.cntsubFP_Disp(ConfrmFormat.F5のみ)
				
				mblnERR_On = True
				
				cllMsgClass = Nothing
			Else
				Me.CntFP.mcntFPstrMsg = ""
				Me.CntFP.cntsubFP_Disp(ConfrmFormat.F5のみ)
				mblnERR_On = False
			End If
		End If
		mblnChk_Cancel = False
		If txtテンダーTo.NnsErrValue = True Then mblnChk_Cancel = True
		
	End Sub
	
	Private Sub txtテンダーFrom_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtテンダーFrom.KeyDown
		If gudt項目Data(C_テンダー).mintCopyFlag = 1 AndAlso e.KeyCode = Keys.Return Then
			If txtテンダーFrom.Text <> Nothing AndAlso txtテンダーFrom.Text <> "0" Then
				mblnFromTo = True
			End If
		End If
	End Sub
	
	Private Sub lblテンダー_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblテンダー.MouseClick
		' A mintFlag of 10 or 11 turns the label into the opener of the free multi-selection
		' dialog; otherwise subタグ処理 runs only when mintToTxtFlag is 0, and no tag is set first.
		If gudt項目Data(C_テンダー).mintFlag = 10 Or gudt項目Data(C_テンダー).mintFlag = 11 Then
			Subテンダー自由選択()
		ElseIf gudt項目Data(C_テンダー).mintToTxtFlag = 0 Then
			subタグ処理()
		End If
	End Sub
	
	Private Sub cboテンダーFrom_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboテンダーFrom.DropDown
		cboテンダーFrom.SetBounds(gudt項目Data(C_テンダー).mintPosX + C_Left_A, gudt項目Data(C_テンダー).mintPosY, C_ComboBoxWidth, C_ComboBoxHeight)
		cboテンダーFrom.MaxDropDownItems = 10
	End Sub
	
	Private Sub cboテンダーFrom_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboテンダーFrom.DropDownClosed
		cboテンダーFrom.SetBounds(gudt項目Data(C_テンダー).mintPosX + C_Left_B, gudt項目Data(C_テンダー).mintPosY, 20, 20)
		cboテンダーFrom.Refresh()
		txtテンダーTo.Focus()
	End Sub
	
	Private Sub cboテンダーTo_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboテンダーTo.DropDown
		cboテンダーTo.SetBounds(gudt項目Data(C_テンダー).mintPosX + C_Left_D, gudt項目Data(C_テンダー).mintPosY, C_ComboBoxWidth, C_ComboBoxHeight)
		cboテンダーTo.MaxDropDownItems = 10
	End Sub
	
	Private Sub cboテンダーTo_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboテンダーTo.DropDownClosed
		cboテンダーTo.SetBounds(gudt項目Data(C_テンダー).mintPosX + C_Left_E, gudt項目Data(C_テンダー).mintPosY, 20, 20)
		cboテンダーTo.Refresh()
		txtテンダーTo.Focus()
		Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
	End Sub
	
	Private Sub cboテンダーFrom_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboテンダーFrom.SelectionChangeCommitted
		Dim drwTender As DataRow = gdtbTender.Rows(cboテンダーFrom.SelectedIndex)
		txtテンダーFrom.Text = Format(CInt(drwTender("CD")), "###0")
		lblテンダーNmFrom.Text = CStr(drwTender("NM"))
		If gudt項目Data(C_テンダー).mintCopyFlag = 1 Then
			txtテンダーTo.Text = txtテンダーFrom.Text
			lblテンダーNmTo.Text = lblテンダーNmFrom.Text
		End If
	End Sub
	
	Private Sub cboテンダーTo_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboテンダーTo.SelectionChangeCommitted
		Dim drwTender As DataRow = gdtbTender.Rows(cboテンダーTo.SelectedIndex)
		txtテンダーTo.Text = Format(CInt(drwTender("CD")), "###0")
		lblテンダーNmTo.Text = CStr(drwTender("NM"))
	End Sub
	
	''' <summary>
	''' Opens gFrmテンダー選択 modally only when the tender mintFlag is 10 or 11. It passes the shared DB
	''' object, the mode, the label caption stripped of "*" and ":" as a title, and the default From
	''' and To as bounds.
	''' </summary>
	Public Sub Subテンダー自由選択()
		If gudt項目Data(C_テンダー).mintFlag = 10 Or gudt項目Data(C_テンダー).mintFlag = 11 Then
			Dim intCnt As Integer
			Dim strCD As String
			Dim strNM As String
			
			With gFrmテンダー選択
				.gobjcommDB = gobjCommDB
				.mintテンダー選択 = gudt項目Data(C_テンダー).mintFlag
				.mstr名称 = Replace(Replace(lblテンダー.Text, "*", ""), ":", "")
				.mlngTender_S = gudt項目Data(C_テンダー).mlngInitFrom
				.mlngTender_E = gudt項目Data(C_テンダー).mlngInitTo
				.gobjcommDB.mbln起動終了No_Log = True
				.ShowDialog()
				
				' Only when the dialog reports mblnOutFlag True are entries 0 to mintTender_Max -
				' 1 scanned. Each selected entry adds its code and trimmed name, each followed by
				' a comma: selections 3 "A" and 12 "B" give "3,12," and "A,B,". With nothing
				' selected, the name label becomes "".
				If .mblnOutFlag = True Then
					strCD = ""
					strNM = ""
					For intCnt = 0 To .mintTender_Max - 1
						If .mudtTender_SET(intCnt).blnSEL = True Then
							strCD = strCD & Format(.mudtTender_SET(intCnt).lngCD, "0") & ","
							strNM = strNM & .mudtTender_SET(intCnt).strNM.Trim & ","
						End If
					Next
					' Only the joined names are shown, and only in the From name label.
					lblテンダーNmFrom.Text = strNM
				End If
				
				' Focus then moves past txtテンダーFree whether or not the dialog was confirmed.
				Me.SelectNextControl(txtテンダーFree, True, True, True, True)
			End With
		End If
	End Sub
	
	''' <summary>
	''' Returns "" at once when gudt項目Data has 29 or fewer entries. Otherwise it performs the same
	''' primary-key lookup as the other name functions, against gdtbMakerGp.
	''' </summary>
	Public Function fncMakerGp_Nm_Get(ByVal intCd As Long) As String
		If gudt項目Data.Length <= 29 Then
			Return ""
		End If
		
		Dim objKey(0) As Object
		Dim drwFind As DataRow
		Dim strNm As String = ""
		
		If gudt項目Data(C_メーカーGP).mintFlag = 1 Then
			objKey(0) = intCd
			drwFind = gdtbMakerGp.Rows.Find(objKey)
			If Not drwFind Is Nothing Then
				strNm = drwFind("NM").ToString
			End If
		End If
		
		Return strNm
	End Function
	
	Private Sub txtメーカーGPFrom_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtメーカーGPFrom.DoubleClick
		If gudt項目Data.Length <= 29 Then
			Exit Sub
		End If
		subタグ処理()
	End Sub
	
	Private Sub txtメーカーGPFrom_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtメーカーGPFrom.LostFocus
		' Every maker-group handler begins with this length test and returns before touching any
		' flag or control. Past it, this handler follows the class From handler step for step.
		If gudt項目Data.Length <= 29 Then
			Exit Sub
		End If
		
		mblnERR_On = False
		
		mconCONTROL = Me.ActiveControl
		
		If mblnChk_Cancel = True Or txtメーカーGPFrom.NnsErrValue = True Then
			
		Else
			If txtメーカーGPFrom.Text = Nothing Then
				txtメーカーGPFrom.Text = CStr(gudt項目Data(C_メーカーGP).mlngInitFrom)
				lblメーカーGPNmFrom.Text = fncMakerGp_Nm_Get(CInt(txtメーカーGPFrom.Text))
				mblnERR_On = True
			Else
				lblメーカーGPNmFrom.Text = fncMakerGp_Nm_Get(CInt(txtメーカーGPFrom.Text))
			End If
			
			If mblnFromTo = True Then
				txtメーカーGPTo.Text = txtメーカーGPFrom.Text
				lblメーカーGPNmTo.Text = lblメーカーGPNmFrom.Text
			End If
			mblnFromTo = False
		End If
		mblnChk_Cancel = False
		If txtメーカーGPFrom.NnsErrValue = True Then mblnChk_Cancel = True
		
	End Sub
	
	Private Sub txtメーカーGPTo_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtメーカーGPTo.DoubleClick
		If gudt項目Data.Length <= 29 Then
			Exit Sub
		End If
		subタグ処理()
	End Sub
	
	Private Sub txtメーカーGPTo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtメーカーGPTo.LostFocus
		If gudt項目Data.Length <= 29 Then
			' The length test runs before anything else, so a short item array leaves mblnERR_On
			' and mblnChk_Cancel as the previous handler set them.
			Exit Sub
		End If
		
		Dim cllMsgClass As clsCommDB.mclsCommDB
		mblnERR_On = False
		
		mconCONTROL = Me.ActiveControl
		
		If mblnChk_Cancel = True Or txtメーカーGPTo.NnsErrValue = True Then
			
		Else
			If txtメーカーGPTo.Text = Nothing Then
				txtメーカーGPTo.Text = CStr(gudt項目Data(C_メーカーGP).mlngInitTo)
				lblメーカーGPNmTo.Text = fncMakerGp_Nm_Get(CInt(txtメーカーGPTo.Text))
				mblnERR_On = True
			Else
				lblメーカーGPNmTo.Text = fncMakerGp_Nm_Get(CInt(txtメーカーGPTo.Text))
			End If
			
			' Maker-group codes are compared as integers, with no switch to skip the check, as for
			' tender.
			If CInt(txtメーカーGPFrom.Text) > CInt(txtメーカーGPTo.Text) Then
				cllMsgClass = gobjCommDB
				
				txtメーカーGPTo.Focus()
				If cllMsgClass.FncGET_MSG(ConErr.開始以降終了, ConRange.終了) = True Then
					Me.CntFP.mcntFPstrMsg = cllMsgClass.mstrMsg_1
				End If
				
				Me.CntFP.cntsubFP_Disp(ConfrmFormat.F5のみ)
				
				mblnERR_On = True
				
				cllMsgClass = Nothing
			Else
				Me.CntFP.mcntFPstrMsg = ""
				Me.CntFP.cntsubFP_Disp(ConfrmFormat.F5のみ)
				mblnERR_On = False
			End If
		End If
		mblnChk_Cancel = False
		If txtメーカーGPTo.NnsErrValue = True Then mblnChk_Cancel = True
		
	End Sub
	
	Private Sub txtメーカーGPFrom_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtメーカーGPFrom.KeyDown
		If gudt項目Data.Length <= 29 Then
			Exit Sub
		End If
		' Uses the same Enter rule as the class and tender From boxes: copy flag 1, and text
		' neither empty nor "0".
		If gudt項目Data(C_メーカーGP).mintCopyFlag = 1 AndAlso e.KeyCode = Keys.Return Then
			If txtメーカーGPFrom.Text <> Nothing AndAlso txtメーカーGPFrom.Text <> "0" Then
				mblnFromTo = True
			End If
		End If
	End Sub
	
	Private Sub lblメーカーGP_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblメーカーGP.MouseClick
		If gudt項目Data.Length <= 29 Then
			Exit Sub
		End If
		If gudt項目Data(C_メーカーGP).mintToTxtFlag <> 1 Then
			' Tag 57 marks the maker group lookup, as 23 does for class.
			Me.ActiveControl.Tag = 57
			subタグ処理()
		End If
	End Sub
	
	Private Sub cboメーカーGPFrom_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboメーカーGPFrom.DropDown
		If gudt項目Data.Length <= 29 Then
			Exit Sub
		End If
		' Uses the same widen-and-shrink layout as the class combos, based on the maker-group
		' item's position.
		cboメーカーGPFrom.SetBounds(gudt項目Data(C_メーカーGP).mintPosX + C_Left_A, gudt項目Data(C_メーカーGP).mintPosY, C_ComboBoxWidth, C_ComboBoxHeight)
		cboメーカーGPFrom.MaxDropDownItems = 10
	End Sub
	
	Private Sub cboメーカーGPFrom_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboメーカーGPFrom.DropDownClosed
		If gudt項目Data.Length <= 29 Then
			Exit Sub
		End If
		cboメーカーGPFrom.SetBounds(gudt項目Data(C_メーカーGP).mintPosX + C_Left_B, gudt項目Data(C_メーカーGP).mintPosY, 20, 20)
		cboメーカーGPFrom.Refresh()
		txtメーカーGPTo.Focus()
	End Sub
	
	Private Sub cboメーカーGPTo_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboメーカーGPto.DropDown
		If gudt項目Data.Length <= 29 Then
			Exit Sub
		End If
		cboメーカーGPto.SetBounds(gudt項目Data(C_メーカーGP).mintPosX + C_Left_D, gudt項目Data(C_メーカーGP).mintPosY, C_ComboBoxWidth, C_ComboBoxHeight)
		cboメーカーGPto.MaxDropDownItems = 10
	End Sub
	
	Private Sub cboメーカーGPTo_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboメーカーGPto.DropDownClosed
		If gudt項目Data.Length <= 29 Then
			Exit Sub
		End If
		cboメーカーGPto.SetBounds(gudt項目Data(C_メーカーGP).mintPosX + C_Left_E, gudt項目Data(C_メーカーGP).mintPosY, 20, 20)
		cboメーカーGPto.Refresh()
		txtメーカーGPTo.Focus()
		Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
	End Sub
	
	Private Sub cboメーカーGPFrom_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboメーカーGPFrom.SelectionChangeCommitted
		If gudt項目Data.Length <= 29 Then
			Exit Sub
		End If
		' Row order in gdtbMakerGp must match the combo list, as with the class combo.
		Dim drwMakerGp As DataRow = gdtbMakerGp.Rows(cboメーカーGPFrom.SelectedIndex)
		txtメーカーGPFrom.Text = Format(CInt(drwMakerGp("CD")), "###0")
		lblメーカーGPNmFrom.Text = CStr(drwMakerGp("NM"))
		If gudt項目Data(C_メーカーGP).mintCopyFlag = 1 Then
			txtメーカーGPTo.Text = txtメーカーGPFrom.Text
			lblメーカーGPNmTo.Text = lblメーカーGPNmFrom.Text
		End If
	End Sub
	
	Private Sub cboメーカーGPTo_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboメーカーGPto.SelectionChangeCommitted
		If gudt項目Data.Length <= 29 Then
			Exit Sub
		End If
		Dim drwMakerGp As DataRow = gdtbMakerGp.Rows(cboメーカーGPto.SelectedIndex)
		' A To pick sets only the To code and name; the From side stays as it was.
		txtメーカーGPTo.Text = Format(CInt(drwMakerGp("CD")), "###0")
		lblメーカーGPNmTo.Text = CStr(drwMakerGp("NM"))
	End Sub
	
End Class
