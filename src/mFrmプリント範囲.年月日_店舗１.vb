' Handles the date range and the first store range on a print-range form: From/To text boxes, name
' labels, and combo boxes that drop down in place. Pressing Enter in a From box can set the shared
' flag mblnFromTo, which txt店舗１From_LostFocus reads to copy From into To and then clears. Each
' LostFocus handler fills an empty box with a default, looks up store names through
' fncTenpo1_Nm_Get, and rejects From greater than To with a message in CntFP area 5, setting
' mblnERR_On. mblnChk_Cancel is shared across handlers: a box whose NnsErrValue is set arms it,
' and the next LostFocus then skips its checks. Clicks and double-clicks go through subタグ処理, which
' maps the active control's Tag to an item index and calls subHome_Key_Down. Customer and staff
' free-selection dialogs are also opened from here.
Partial Public Class mFrmプリント範囲
	Inherits System.Windows.Forms.Form

	Private Sub txt年月日From_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txt年月日From.KeyDown
		'KeyDownイベントプロシージャ
		'機能：キー押下を処理する

		'選択の複写(同日from-toコピー)

		If gudt項目Data(C_年月日).mintCopyFlag = 1 Then   ' 複写の指定がある
			' Only Enter arms the copy; other keys leave mblnFromTo as it was.
			If eventArgs.KeyCode = System.Windows.Forms.Keys.Enter Then
				If Me.txt年月日From.Text <> vbNullString Then
					' Slashes are removed before the integer test, so "2005/09/07" gives 20050907
					' and sets the flag, while "0000/00/00" gives 0 and does not.
					If CInt(Replace(Me.txt年月日From.Text, "/", "")) = 0 Then
					Else
						mblnFromTo = True
					End If
				End If
			End If
		End If

	End Sub

	Private Sub txt年月日To_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt年月日To.LostFocus
		'処理   ：フォーカスを失う前処理

		'2005.09.7------------

		'入力エラーチェックを中断する場合
		mblnERR_On = False
		' Records the form's active control at the moment this box loses focus.
		mconCONTROL = Me.ActiveControl
		' Validation is skipped when the previous handler armed the cancel flag or this box
		' reports its own input error.
		If mblnChk_Cancel Or txt年月日To.NnsErrValue = True Then
		Else
			'2005.09.7------------
			If Me.txt年月日To.Text = vbNullString Then
				' An empty To is filled with gintSTART_Date shown as 0000/00/00 (20050907 becomes
				' "2005/09/07"), and focus stays on the box.
				Me.txt年月日To.Text = Format(gintSTART_Date, "0000/00/00")
				txt年月日To.Focus()
				mblnERR_On = True
			Else
				mblnERR_On = False
			End If

			' Both dates compare as yyyymmdd integers: From 2005/09/10 (20050910) against To
			' 2005/09/07 (20050907) is an error.
			If CInt(Replace(Me.txt年月日From.Text, "/", "")) > CInt(Replace(Me.txt年月日To.Text, "/", "")) Then
				With gobjCommDB
					txt年月日To.Focus()
					' If the message cannot be fetched, whatever text CntFP already holds is still
					' displayed.
					If .FncGET_MSG(16, 16) = True Then
						CntFP.mcntFPstrMsg = .mstrMsg_1
					End If
					CntFP.cntsubFP_Disp(5)
					mblnERR_On = True
				End With
			Else
				' A valid range clears message area 5.
				CntFP.mcntFPstrMsg = ""
				CntFP.cntsubFP_Disp(5)
				mblnERR_On = False
			End If
		End If

		' The cancel flag is reset each time and armed again only when this box is in error, so
		' only the next LostFocus handler skips its checks.
		mblnChk_Cancel = False
		If txt年月日To.NnsErrValue = True Then
			mblnChk_Cancel = True
		End If
	End Sub

	Private Sub txt年月日to_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt年月日To.DoubleClick
		subタグ処理()
	End Sub

	Private Sub lbl年月日_MouseClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lbl年月日.MouseClick
		' When mintToTxtFlag is not 1, only the active control's Tag is changed here; subタグ処理 is
		' not called.
		If gudt項目Data(C_年月日).mintToTxtFlag = 1 Then
		Else
			Me.ActiveControl.Tag = 20
		End If
	End Sub

	Private Sub cbo年月日From_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cbo年月日From.Click
		subタグ処理()
	End Sub

	Private Sub cbo年月日To_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cbo年月日To.Click
		subタグ処理()
	End Sub

	''' <summary>
	''' Returns "" when the store item is off (mintFlag 0 or less), when mintHome is neither 3 nor
	''' 1003 (no table is searched), or when the code has no row. A non-empty result is the row's NM
	''' column.
	''' </summary>
	Public Function fncTenpo1_Nm_Get(ByVal intCd As Integer) As String
		'店名を返す
		'引数　ｺｰﾄﾞ
		'戻値　あれば店名を返す

		Dim drTbl() As Object
		ReDim drTbl(0)
		Dim drSCD As System.Data.DataRow = Nothing
		fncTenpo1_Nm_Get = ""
		If gudt項目Data(C_店舗１).mintFlag > 0 Then
			' The one-element key array matches the tables' single-column primary key, which
			' DataRowCollection.Find requires.
			drTbl(0) = intCd
			Select Case gudt項目Data(C_店舗１).mintHome
				Case Is = 3
					drSCD = gdtbTenpo.Rows.Find(drTbl)

				Case Is = 1003
					drSCD = gdtbTenpoS.Rows.Find(drTbl)
			End Select
			If drSCD Is Nothing Then
			Else
				fncTenpo1_Nm_Get = drSCD("NM").ToString
			End If
		End If
	End Function

	Private Sub txt店舗１From_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt店舗１From.DoubleClick
		subタグ処理()
	End Sub

	Private Sub txt店舗１From_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt店舗１From.LostFocus
		mblnERR_On = False
		'2005.09.7------
		mconCONTROL = Me.ActiveControl
		If mblnChk_Cancel Or txt店舗１From.NnsErrValue = True Then
		Else
			'------------
			'処理   ：フォーカスを失う前処理

			'入力エラーチェックを中断する場合
			If Me.txt店舗１From.Text = vbNullString Then
				' An empty From takes the configured initial code and its name. mblnERR_On is set,
				' but focus is not held here, unlike the To box.
				Me.txt店舗１From.Text = gudt項目Data(C_店舗１).mlngInitFrom
				Me.lbl店舗１NmFrom.Text = fncTenpo1_Nm_Get(Me.txt店舗１From.Text)
				mblnERR_On = True
			Else
				Me.lbl店舗１NmFrom.Text = fncTenpo1_Nm_Get(Me.txt店舗１From.Text)
			End If

			' Set by the Enter key in txt店舗１From_KeyDown, this copies both code and name into the
			' To side.
			If mblnFromTo = True Then
				Me.txt店舗１To.Text = Me.txt店舗１From.Text
				Me.lbl店舗１NmTo.Text = Me.lbl店舗１NmFrom.Text
			End If
		End If
		' Cleared unconditionally, so the copy applies only to the LostFocus that directly follows
		' that Enter.
		mblnFromTo = False
		mblnChk_Cancel = False
		If txt店舗１From.NnsErrValue = True Then
			mblnChk_Cancel = True
		End If

	End Sub

	Private Sub txt店舗１To_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt店舗１To.DoubleClick
		subタグ処理()
	End Sub

	Private Sub txt店舗１To_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt店舗１To.LostFocus
		mblnERR_On = False
		mconCONTROL = Me.ActiveControl
		If mblnChk_Cancel Or txt店舗１To.NnsErrValue = True Then
		Else
			'処理   ：フォーカスを失う前処理

			'入力エラーチェックを中断する場合
			With Me.txt店舗１To
				If .Text = vbNullString Then
					.Text = gudt項目Data(C_店舗１).mlngInitTo
					Me.lbl店舗１NmTo.Text = fncTenpo1_Nm_Get(Me.txt店舗１To.Text)
					.Focus()
					mblnERR_On = True
				Else
					Me.lbl店舗１NmTo.Text = fncTenpo1_Nm_Get(Me.txt店舗１To.Text)
				End If

				' Codes compare as integers, so From "12" against To "5" is an error even though
				' "12" sorts before "5" as text.
				If CInt(Me.txt店舗１From.Text) > CInt(Me.txt店舗１To.Text) Then
					With gobjCommDB
						txt店舗１To.Focus()
						If .FncGET_MSG(16, 16) = True Then
							CntFP.mcntFPstrMsg = .mstrMsg_1
						End If
						CntFP.cntsubFP_Disp(5)
						mblnERR_On = True
					End With
				Else
					CntFP.mcntFPstrMsg = ""
					CntFP.cntsubFP_Disp(5)
					mblnERR_On = False
				End If
			End With
		End If

		mblnChk_Cancel = False
		If Me.txt店舗１To.NnsErrValue = True Then
			mblnChk_Cancel = True
		End If
	End Sub

	Private Sub txt店舗１From_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txt店舗１From.KeyDown
		'KeyDownイベントプロシージャ
		'機能：キー押下を処理する

		'選択の複写(同日from-toコピー)

		If gudt項目Data(C_店舗１).mintCopyFlag = 1 Then   ' 複写の指定がある
			If eventArgs.KeyCode = System.Windows.Forms.Keys.Enter Then
				If Me.txt店舗１From.Text <> vbNullString Then
					' Only the exact text "0" stops the copy; "00" still sets the flag.
					If Me.txt店舗１From.Text = "0" Then
					Else
						mblnFromTo = True
					End If
				End If
			End If
		End If

	End Sub

	Private Sub lbl店舗１_MouseClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lbl店舗１.MouseClick
		' mintFlag 10 or 11 opens the multi-select dialog. Otherwise, when mintToTxtFlag is 0, Tag
		' 53 is stored so that subタグ処理 dispatches on it.
		If gudt項目Data(C_店舗１).mintFlag = 10 Or gudt項目Data(C_店舗１).mintFlag = 11 Then
			Sub店舗１自由選択()
		Else
			If gudt項目Data(C_店舗１).mintToTxtFlag = 0 Then
				Me.ActiveControl.Tag = 53
				subタグ処理()
			End If
		End If

	End Sub

	Private Sub cbo店舗１From_DropDown(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cbo店舗１from.DropDown

		' While the list is open, the combo is widened to full size at offset C_Left_A from the
		' item's X position.
		cbo店舗１from.SetBounds(gudt項目Data(C_店舗１).mintPosX + C_Left_A, gudt項目Data(C_店舗１).mintPosY, C_ComboBoxWidth, C_ComboBoxHeight)
		cbo店舗１from.MaxDropDownItems = 10
	End Sub

	Private Sub cbo店舗１From_DropDownClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cbo店舗１from.DropDownClosed
		' After closing, the combo shrinks back to a 20x20 button at offset C_Left_B, and input
		' moves on to the To box.
		cbo店舗１from.SetBounds(gudt項目Data(C_店舗１).mintPosX + C_Left_B, gudt項目Data(C_店舗１).mintPosY, 20, 20)
		cbo店舗１from.Refresh()
		Me.txt店舗１To.Focus()
	End Sub

	Private Sub cbo店舗１To_DropDown(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cbo店舗１To.DropDown
		cbo店舗１To.SetBounds(gudt項目Data(C_店舗１).mintPosX + C_Left_D, gudt項目Data(C_店舗１).mintPosY, C_ComboBoxWidth, C_ComboBoxHeight)
		cbo店舗１To.MaxDropDownItems = 10
	End Sub

	Private Sub cbo店舗１To_DropDownClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cbo店舗１To.DropDownClosed

		cbo店舗１To.SetBounds(gudt項目Data(C_店舗１).mintPosX + C_Left_E, gudt項目Data(C_店舗１).mintPosY, 20, 20)
		cbo店舗１To.Refresh()

		Me.txt店舗１To.Focus()
		' Focus goes to To first, so SelectNextControl moves to the control after it.
		Me.SelectNextControl(Me.ActiveControl, True, True, True, True)

	End Sub

	Private Sub cbo店舗１From_SelectionChangeCommitted(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cbo店舗１from.SelectionChangeCommitted
		Dim DR As System.Data.DataRow = Nothing
		Select Case gudt項目Data(C_店舗１).mintHome

			Case Is = 3
				' SelectedIndex is used directly as a row index, so the combo items must be in the
				' same order as the table rows.
				DR = gdtbTenpo.Rows.Item(cbo店舗１from.SelectedIndex)

			Case Is = 1003
				DR = gdtbTenpoS.Rows.Item(cbo店舗１from.SelectedIndex)

		End Select

		' "####0" drops leading zeros but keeps a single 0: code 7 shows as "7", code 0 as "0".
		txt店舗１From.Text = Format(CInt(DR.Item("CD")), "####0")
		lbl店舗１NmFrom.Text = DR.Item("NM")
		' With the copy flag set, choosing a From store at once mirrors it into To.
		If gudt項目Data(C_店舗１).mintCopyFlag = 1 Then
			txt店舗１To.Text = txt店舗１From.Text
			lbl店舗１NmTo.Text = lbl店舗１NmFrom.Text
		End If
	End Sub

	Private Sub cbo店舗１To_SelectionChangeCommitted(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cbo店舗１To.SelectionChangeCommitted
		Dim DR As System.Data.DataRow = Nothing
		Select Case gudt項目Data(C_店舗１).mintHome
			Case Is = 3
				DR = gdtbTenpo.Rows.Item(cbo店舗１To.SelectedIndex)

			Case Is = 1003
				DR = gdtbTenpoS.Rows.Item(cbo店舗１To.SelectedIndex)

		End Select

		txt店舗１To.Text = Format(CInt(DR.Item("CD")), "####0")
		lbl店舗１NmTo.Text = DR.Item("NM")
	End Sub

	Private Sub txt店舗１From_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt店舗１From.KeyPress
	End Sub

	''' <summary>
	''' Passes the item flag, the label text without "*" and ":", and the initial code range to the
	''' customer dialog, then shows it modally. When mblnOutFlag is set, the selected names are
	''' joined with trailing commas: picking A and B shows "A,B,". Focus moves past txt得意先Free
	''' whether or not the dialog was cancelled.
	''' </summary>
	Public Sub Sub得意先自由選択()
		If gudt項目Data(C_得意先).mintFlag = 10 Or gudt項目Data(C_得意先).mintFlag = 11 Then
			Dim intCount As Integer
			Dim mWNam As String
			Dim mWCode As String
			With gFrm顧客選択
				.gobjcommDB = gobjCommDB
				.mint顧客選択 = gudt項目Data(C_得意先).mintFlag '1/19 追加

				'表示している顧客名の読み込み
				.mstr名称 = Replace(Replace(Me.lbl得意先.Text, "*", ""), ":", "")
				.mlngKMF_S = gudt項目Data(C_得意先).mlngInitFrom
				.mlngKMF_E = gudt項目Data(C_得意先).mlngInitTo

				.gobjcommDB.mbln起動終了No_Log = True
				.ShowDialog()

				If .mblnOutFlag = False Then
					'キャンセル
				Else
					'選択された顧客の登録
					mWCode = ""
					mWNam = ""
					' Only the first mintKMF_Max entries of mudtKmf_SET are scanned, and only
					' those with blnSEL set are kept.
					For intCount = 0 To .mintKMF_Max - 1
						If .mudtKmf_SET(intCount).blnSEL = True Then
							mWCode = mWCode & Format(.mudtKmf_SET(intCount).lngCd, "####0") & ","
							mWNam = mWNam & .mudtKmf_SET(intCount).strNM.Trim & ","
						End If
					Next

					'選択された顧客の表示
					Me.lbl得意先NmFrom.Text = mWNam
				End If
				Me.SelectNextControl(Me.txt得意先Free, True, True, True, True)

			End With
		End If
	End Sub

	''' <summary>
	''' Works like Sub得意先自由選択, but with the staff dialog, its mudtTanto_SET entries and the staff
	''' label and range.
	''' </summary>
	Public Sub Sub担当者自由選択()
		If gudt項目Data(C_担当者).mintFlag = 10 Or gudt項目Data(C_担当者).mintFlag = 11 Then

			Dim intCount As Integer
			Dim mWNam As String
			Dim mWCode As String
			With gFrm担当選択
				.gobjcommDB = gobjCommDB
				.mint担当選択 = gudt項目Data(C_担当者).mintFlag '1/19 追加

				'表示している担当者名の読み込み
				.mstr名称 = Replace(Replace(Me.lbl担当者.Text, "*", ""), ":", "")
				.mlngTanto_S = gudt項目Data(C_担当者).mlngInitFrom
				.mlngTanto_E = gudt項目Data(C_担当者).mlngInitTo

				.gobjcommDB.mbln起動終了No_Log = True
				.ShowDialog()

				If .mblnOutFlag = False Then
					'キャンセル
				Else
					'選択された担当者の登録
					mWCode = ""
					mWNam = ""
					For intCount = 0 To .mintTanto_Max - 1
						If .mudtTanto_SET(intCount).blnSEL = True Then
							mWCode = mWCode & Format(.mudtTanto_SET(intCount).lngCD, "0") & ","
							mWNam = mWNam & .mudtTanto_SET(intCount).strNM.Trim & ","
						End If
					Next

					'選択された担当者の表示
					Me.lbl担当者NmFrom.Text = mWNam
				End If
				Me.SelectNextControl(Me.txt担当者Free, True, True, True, True)
			End With
		End If
	End Sub

	''' <summary>
	''' Maps the active control's Tag, which may be either the From or the To constant of an item,
	''' to that item's index. subHome_Key_Down is then called only when that item has a positive
	''' mintHome.
	''' </summary>
	Private Sub subタグ処理()
		' A Tag matching no Case leaves intSub at 0, so item 0's mintHome decides whether
		' subHome_Key_Down runs.
		mintTag = 0

		mintTag = Me.ActiveControl.Tag

		Dim intSub As Integer = 0

		Select Case mintTag
			Case C_店舗F, C_店舗T
				intSub = C_店舗
			Case C_年月F, C_年月T
				intSub = C_年月
			Case C_日付F, C_日付T
				intSub = C_日付
			Case C_大分F, C_大分T
				intSub = C_大分
			Case C_分類F, C_分類T
				intSub = C_分類
			Case C_部門F, C_部門T
				intSub = C_部門
			Case C_仕入先F, C_仕入先T
				intSub = C_仕入先
			Case C_メーカーF, C_メーカーT
				intSub = C_メーカー
			Case C_商品F, C_商品T
				intSub = C_商品
			Case C_得意先F, C_得意先T
				intSub = C_得意先
			Case C_担当者F, C_担当者T
				intSub = C_担当者
			Case C_クラスF, C_クラスT
				intSub = C_クラス
			Case C_レジF, C_レジT
				intSub = C_レジ
			Case C_品番F, C_品番T
				intSub = C_品番
			Case C_カラーF, C_カラーT
				intSub = C_カラー
			Case C_サイズF, C_サイズT
				intSub = C_サイズ
			Case C_季節F, C_季節T
				intSub = C_季節
			Case C_年月日F, C_年月日T
				intSub = C_年月日
			Case C_年月日２F, C_年月日２T
				intSub = C_年月日２
			Case C_年月日３F, C_年月日３T
				intSub = C_年月日３
			Case C_年月日４F, C_年月日４T
				intSub = C_年月日４
			Case C_年月日５F, C_年月日５T
				intSub = C_年月日５
			Case C_店舗１F, C_店舗１T
				intSub = C_店舗１
			Case C_テンダーF, C_テンダーT
				intSub = C_テンダー
			Case C_メーカーGPF, C_メーカーGPT
				intSub = C_メーカーGP
		End Select

		If gudt項目Data(intSub).mintHome > 0 Then
			subHome_Key_Down(intSub)
		End If
	End Sub
End Class
