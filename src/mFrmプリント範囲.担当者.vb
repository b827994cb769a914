' Manages the 担当者 From/To range inputs on the print-range form: text boxes, name labels and
' drop-down combos. Names come from gdtbTanto through fncTanto_Nm_Get. The LostFocus handlers fill
' blank boxes with configured defaults, copy From into To when the KeyDown handler has set
' mblnFromTo, and check that From does not exceed To. The flags mblnChk_Cancel, mblnERR_On and
' mblnFromTo carry state from one handler to the next. sub担当者変更 validates a code, may ask for a
' password, and updates the header; sub担当者チェック repeats it until the header code validates.
Option Strict Off
Option Explicit On

Partial Public Class mFrmプリント範囲
	Inherits System.Windows.Forms.Form


	''' <summary>
	''' Used both as the mintTag value and as the argument to subHome_Key_Down when sub担当者変更 finds
	''' no record.
	''' </summary>
	Private Const C_担当者変更 As Integer = 91

	''' <summary>
	''' Returns an empty string unless mintFlag for C_担当者 is 1, or when no row matches the code.
	''' </summary>
	Public Function fncTanto_Nm_Get(ByVal intCd As Long) As String

		Dim row As DataRow
		Dim col(0) As Object

		fncTanto_Nm_Get = ""

		If gudt項目Data(C_担当者).mintFlag = 1 Then
			'変動項目（担当者)
			col(0) = intCd
			' Rows.Find searches by the table's primary key, and the one-element key array means a
			' single-column key; without a primary key on gdtbTanto the call throws.
			row = gdtbTanto.Rows.Find(CType(col, Object()))
			If row Is Nothing Then
				Exit Function
			End If

			fncTanto_Nm_Get = row("NM").ToString()
		End If

	End Function

	Private Sub txt担当者From_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt担当者From.DoubleClick
		Call subタグ処理()
	End Sub

	Private Sub txt担当者From_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt担当者From.LostFocus
		mblnERR_On = False

		mconCONTROL = Me.ActiveControl

		' The empty Then branch skips defaulting, the name lookup and the copy while a cancel is
		' pending or the box holds an error value.
		If mblnChk_Cancel = True Or txt担当者From.NnsErrValue Then
		Else

			' A blank box gets the configured From default, and mblnERR_On is raised to mark that
			' the value was substituted.
			If txt担当者From.Text = Nothing Then
				txt担当者From.Text = gudt項目Data(C_担当者).mlngInitFrom
				lbl担当者NmFrom.Text = fncTanto_Nm_Get(txt担当者From.Text)
				mblnERR_On = True
			Else
				lbl担当者NmFrom.Text = fncTanto_Nm_Get(txt担当者From.Text)
			End If

			' mblnFromTo is set only by an Enter key in txt担当者From_KeyDown. It is cleared after
			' one use, so To is copied once for each such keypress.
			If mblnFromTo = True Then
				txt担当者To.Text = txt担当者From.Text
				lbl担当者NmTo.Text = lbl担当者NmFrom.Text
			End If
			mblnFromTo = False
		End If

		' Resets the cancel flag, then sets it again if this box reports an error value, so the
		' next LostFocus handler skips its checks.
		mblnChk_Cancel = False
		If txt担当者From.NnsErrValue Then
			mblnChk_Cancel = True
		End If

	End Sub

	Private Sub txt担当者To_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt担当者To.DoubleClick
		Call subタグ処理()
	End Sub

	Private Sub txt担当者To_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt担当者To.LostFocus

        mblnERR_On = False

        mconCONTROL = Me.ActiveControl

        If mblnChk_Cancel = True Or txt担当者To.NnsErrValue Then
		Else

			If txt担当者To.Text = Nothing Then
				txt担当者To.Text = gudt項目Data(C_担当者).mlngInitTo
				lbl担当者NmTo.Text = fncTanto_Nm_Get(txt担当者To.Text)
				mblnERR_On = True
			Else
				lbl担当者NmTo.Text = fncTanto_Nm_Get(txt担当者To.Text)
			End If

            ' For example, From "120" and To "50" compare 120 > 50: focus goes back to To, message
            ' 16 is put into footer slot 5 and mblnERR_On is set. Otherwise slot 5 is cleared.
            If CLng(txt担当者From.Text) > CLng(txt担当者To.Text) Then
                With gobjCommDB
                    txt担当者To.Focus()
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
        End If
		mblnChk_Cancel = False
		If txt担当者To.NnsErrValue Then
			mblnChk_Cancel = True
		End If
	End Sub

	''' <summary>
	''' Enter only marks the copy. The copy itself happens later in the From LostFocus handler, and
	''' not for a blank or "0" entry.
	''' </summary>
	Private Sub txt担当者From_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txt担当者From.KeyDown
		If gudt項目Data(C_担当者).mintCopyFlag = 1 Then
			If eventArgs.KeyCode = System.Windows.Forms.Keys.Enter Then
				If txt担当者From.Text = Nothing Then
				ElseIf txt担当者From.Text = "0" Then
				Else
					mblnFromTo = True
				End If
			End If
		End If
	End Sub

	Private Sub lbl担当者_MouseClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lbl担当者.MouseClick
        ' mintFlag values 10 and 11 open free selection. Otherwise the tag routine runs only when
        ' mintToTxtFlag is 0, after the active control's Tag is set to 21.
        If gudt項目Data(C_担当者).mintFlag = 10 Or gudt項目Data(C_担当者).mintFlag = 11 Then
            Call Sub担当者自由選択()
        Else
            If gudt項目Data(C_担当者).mintToTxtFlag = 0 Then
                Me.ActiveControl.Tag = 21
                Call subタグ処理()
            End If
        End If
    End Sub

	Private Sub cbo担当者From_DropDown(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cbo担当者From.DropDown
		' The combo widens to full size while open and shrinks back to a 20x20 button when closed.
		cbo担当者From.SetBounds(gudt項目Data(C_担当者).mintPosX + C_Left_A, gudt項目Data(C_担当者).mintPosY, C_ComboBoxWidth, C_ComboBoxHeight)
		cbo担当者From.MaxDropDownItems = 10
	End Sub

	Private Sub cbo担当者From_DropDownClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cbo担当者From.DropDownClosed
		cbo担当者From.SetBounds(gudt項目Data(C_担当者).mintPosX + C_Left_B, gudt項目Data(C_担当者).mintPosY, 20, 20)
		cbo担当者From.Refresh()
		txt担当者To.Focus()
	End Sub

	Private Sub cbo担当者To_DropDown(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cbo担当者To.DropDown
		cbo担当者To.SetBounds(gudt項目Data(C_担当者).mintPosX + C_Left_D, gudt項目Data(C_担当者).mintPosY, C_ComboBoxWidth, C_ComboBoxHeight)
		cbo担当者To.MaxDropDownItems = 10
	End Sub

	Private Sub cbo担当者To_DropDownClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cbo担当者To.DropDownClosed
		cbo担当者To.SetBounds(gudt項目Data(C_担当者).mintPosX + C_Left_E, gudt項目Data(C_担当者).mintPosY, 20, 20)
		cbo担当者To.Refresh()
		txt担当者To.Focus()
		Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
	End Sub

	Private Sub cbo担当者From_SelectionChangeCommitted(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cbo担当者From.SelectionChangeCommitted
		' SelectedIndex is used directly as a row index, so the combo items must be in the same
		' order as the gdtbTanto rows.
		Dim row As DataRow = gdtbTanto.Rows(cbo担当者From.SelectedIndex)

		txt担当者From.Text = Format(CLng(row.Item("CD")), "############0")
		lbl担当者NmFrom.Text = CType(row.Item("NM"), String)

		If gudt項目Data(C_担当者).mintCopyFlag = 1 Then
			txt担当者To.Text = txt担当者From.Text
			lbl担当者NmTo.Text = lbl担当者NmFrom.Text
		End If

	End Sub

	Private Sub cbo担当者To_SelectionChangeCommitted(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cbo担当者To.SelectionChangeCommitted
		Dim row As DataRow = gdtbTanto.Rows(cbo担当者To.SelectedIndex)

		txt担当者To.Text = Format(CLng(row.Item("CD")), "###############0")
		lbl担当者NmTo.Text = CType(row.Item("NM"), String)
	End Sub

	''' <summary>
	''' Does nothing while mblnChk_Cancel is set, and always clears it at the end. A password is
	''' asked only when the record has a nonzero password and blnCheck is True. On a mismatch the
	''' header stays unchanged.
	''' </summary>
	Public Sub sub担当者変更(ByVal lngTanto_CD As Long, ByVal blnCheck As Boolean)
		Dim blnRet As Boolean

		If mblnChk_Cancel = False Then
			gobjTanto.mintKAISYA = gintIni会社
			gobjTanto.mlngCD = lngTanto_CD
			blnRet = gobjTanto.fncTANTO_Check
			If blnRet = True Then
				If gobjTanto.mintPassWord = 0 Or blnCheck = False Then
					CntHP.mcntHP_NAME(8) = Format(lngTanto_CD, "#0")
					CntHP.mcntHP_NAME(9) = gobjTanto.mstrTANTO_Name
					glngIni担当者 = lngTanto_CD
					CntHP.mcntHP_Disp()
				Else
					'PassWord入力
					gobjPassWord.ShowDialog()
					' Compares the record's password with the value held by the dialog after it
					' closes.
					If gobjTanto.mintPassWord = gobjPassWord.mintPassWord Then
						CntHP.mcntHP_NAME(8) = Format(lngTanto_CD, "#0")
						CntHP.mcntHP_NAME(9) = gobjTanto.mstrTANTO_Name
						glngIni担当者 = lngTanto_CD
						CntHP.mcntHP_Disp()
					Else
	                    With gobjCommDB
	                        If .FncGET_MSG(32, 32) = True Then
	                            CntFP.mcntFPstrMsg = .mstrMsg_1
	                            MsgBox(.mstrMsg_1, MsgBoxStyle.OkOnly, "警告")
	                        Else
	                            MsgBox("パスワード違い。担当者入力できません")
	                        End If
	                    End With
	                End If
				End If
			Else
				'担当者無し
				mintTag = C_担当者変更
				Call subHome_Key_Down(C_担当者変更)
			End If
		End If
		mblnChk_Cancel = False
	End Sub

	Public Sub sub担当者チェック(ByVal lngTanto_CD As Long)
		Dim blnRet As Boolean

		' Each pass calls sub担当者変更 with blnCheck False, so no password is asked. It then re-checks
		' the code now in header slot 8, not lngTanto_CD, and the loop ends only once that slot
		' holds a code fncTANTO_Check accepts.
		Do
			Call sub担当者変更(lngTanto_CD, False)
			gobjTanto.mintKAISYA = gintIni会社
			gobjTanto.mlngCD = CLng(CntHP.mcntHP_NAME(8))
			blnRet = gobjTanto.fncTANTO_Check
		Loop Until blnRet = True

	End Sub
End Class
