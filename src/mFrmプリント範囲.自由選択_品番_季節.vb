' Handles the print-range form's free-selection pickers and its product-number, season and date
' range boxes. Each free-selection routine copies settings from the shared gudt項目Data entry into a
' shared selection dialog and shows it modally. When the user confirms, it joins the ticked
' entries into a comma-terminated string and shows that string in the item's label. Product-number
' names come from the SYOHN table through oraRead on the shared gobjCommDB command, and season
' names come from the in-memory gdtbKisetu table. The LostFocus handlers share form flags:
' mblnFromTo, set by a KeyDown handler, makes the next LostFocus copy From into To, and
' mblnChk_Cancel, set while a box reports an input error, makes the next LostFocus skip its
' checks.
Imports clsCommDB
Imports System.Runtime.CompilerServices


Partial Public Class mFrmプリント範囲
	Inherits System.Windows.Forms.Form


#Region ""

	''' <summary>
	''' Runs only when the maker item's flag is 10 or 11; any other flag leaves the form unchanged.
	''' The dialog gets the flag, the label caption with '*' and ':' removed, the group range when
	''' grouping is a plain range, and the maker default range. After ShowDialog the ticked maker
	''' names are trimmed and joined into lblメーカーNmFrom, each followed by a comma, so ticked names
	''' 'A ' and 'B' give 'A,B,'.
	''' </summary>
	Public Sub Subメーカー自由選択()
		Dim intCNT As Integer
		Dim strCD As String
		Dim strNM As String

		If gudt項目Data(C_メーカー).mintFlag = 10 Or gudt項目Data(C_メーカー).mintFlag = 11 Then
			With gFrmメーカー選択

				.gobjcommDB = gobjCommDB

				.mintメーカー選択 = gudt項目Data(C_メーカー).mintFlag
				.mstr名称 = Replace(Replace(lblメーカー.Text, "*", ""), ":", "")
				' The group range is passed only when the group item is a plain range entry (flag
				' 1). With mintToTxtFlag 0 there is no To box, so the From value is used for both
				' ends. Val stops at the first non-numeric character, so '12x' gives 12 and an
				' empty box gives 0.
				If gudt項目Data(C_分類).mintFlag = 1 Then
					.mintGroup_S = CInt(Val(txt分類From.Text))
					If gudt項目Data(C_分類).mintToTxtFlag = 0 Then
						.mintGroup_E = CInt(Val(txt分類From.Text))
					Else
						.mintGroup_E = CInt(Val(txt分類To.Text))
					End If
				End If
				.mintmaker_S = gudt項目Data(C_メーカー).mlngInitFrom
				.mintmaker_E = gudt項目Data(C_メーカー).mlngInitTo

				.gobjcommDB.mbln起動終了No_Log = True
				.Visible = False
				.ShowDialog()

				' mblnOutFlag is read from the dialog after it closes; when it is False the label
				' keeps its previous text. Only the first mintmaker_Max entries of mudtmaker_SET
				' are scanned.
				If .mblnOutFlag = True Then
					strCD = ""
					strNM = ""
					For intCNT = 0 To .mintmaker_Max - 1
						If .mudtmaker_SET(intCNT).blnSEL = True Then
							strCD = strCD & Format(.mudtmaker_SET(intCNT).intCd, "####0") & ","
							strNM = strNM & .mudtmaker_SET(intCNT).strNM.Trim() & ","
						End If
					Next
					Me.lblメーカーNmFrom.Text = strNM
				End If

				' Focus moves on from the free-text box whether or not the dialog was confirmed.
				' The last True lets the tab order wrap around to the first control.
				Me.SelectNextControl(Me.txtメーカーFree, True, True, True, True)

			End With
		End If
	End Sub


	''' <summary>
	''' Follows the maker picker's flow, but passes the store range from the store item as context
	''' and writes the ticked register names into lblレジNmFrom.
	''' </summary>
	Public Sub Subレジ自由選択()
		Dim intCNT As Integer
		Dim strCD As String
		Dim strNM As String

		If gudt項目Data(C_レジ).mintFlag = 10 Or gudt項目Data(C_レジ).mintFlag = 11 Then
			With gFrmレジ選択

				.gobjcommDB = gobjCommDB

				.mintレジ選択 = gudt項目Data(C_レジ).mintFlag
				.mstr名称 = Replace(Replace(lblレジ.Text, "*", ""), ":", "")
				If gudt項目Data(C_店舗).mintFlag = 1 Then
					.mintTenpo_S = CInt(Val(txt店舗From.Text))
					If gudt項目Data(C_店舗).mintToTxtFlag = 0 Then
						.mintTenpo_E = CInt(Val(txt店舗From.Text))
					Else
						.mintTenpo_E = CInt(Val(txt店舗To.Text))
					End If
				End If
				.mintReg_S = gudt項目Data(C_レジ).mlngInitFrom
				.mintReg_E = gudt項目Data(C_レジ).mlngInitTo

				.gobjcommDB.mbln起動終了No_Log = True
				.Visible = False
				.ShowDialog()

				If .mblnOutFlag = True Then
					strCD = ""
					strNM = ""
					For intCNT = 0 To .mintReg_Max - 1
						If .mudtReg_SET(intCNT).blnSEL = True Then
							strCD = strCD & Format(.mudtReg_SET(intCNT).intCd, "####0") & ","
							strNM = strNM & .mudtReg_SET(intCNT).strNM.Trim() & ","
						End If
					Next
					Me.lblレジNmFrom.Text = strNM

				End If

				Me.SelectNextControl(Me.txtレジFree, True, True, True, True)

			End With
		End If
	End Sub

	''' <summary>
	''' Follows the maker picker's flow for suppliers, passing the group range as context and
	''' writing the ticked supplier names into lbl仕入先NmFrom.
	''' </summary>
	Public Sub Sub仕入先自由選択()
		Dim intCNT As Integer
		Dim strCD As String
		Dim strNM As String

		If gudt項目Data(C_仕入先).mintFlag = 10 Or gudt項目Data(C_仕入先).mintFlag = 11 Then
			With gFrm仕入選択

				.gobjcommDB = gobjCommDB

				.mint仕入先選択 = gudt項目Data(C_仕入先).mintFlag
				.mstr名称 = Replace(Replace(lbl仕入先.Text, "*", ""), ":", "")
				If gudt項目Data(C_分類).mintFlag = 1 Then
					.mintGroup_S = CInt(Val(txt分類From.Text))
					If gudt項目Data(C_分類).mintToTxtFlag = 0 Then
						.mintGroup_E = CInt(Val(txt分類From.Text))
					Else
						.mintGroup_E = CInt(Val(txt分類To.Text))
					End If
				End If

				.mintSiire_S = gudt項目Data(C_仕入先).mlngInitFrom
				.mintSiire_E = gudt項目Data(C_仕入先).mlngInitTo

				.gobjcommDB.mbln起動終了No_Log = True
				.ShowDialog()

				If .mblnOutFlag = True Then
					strCD = ""
					strNM = ""
					For intCNT = 0 To .mintSiire_Max - 1
						If .mudtSiire_SET(intCNT).blnSEL = True Then
							strCD = strCD & Format(.mudtSiire_SET(intCNT).intCd, "####0") & ","
							strNM = strNM & .mudtSiire_SET(intCNT).strNM.Trim() & ","
						End If
					Next
					Me.lbl仕入先NmFrom.Text = strNM

				End If

				Me.SelectNextControl(Me.txt仕入先Free, True, True, True, True)

			End With
		End If
	End Sub


#End Region


    ''' <summary>
    ''' Points the shared command gobjCommDB.mcmdMate at the shared connection, sets the SQL text
    ''' and opens a reader, which is returned through drdMate. Returns 0 on success. On any
    ''' exception it logs the SQL through psbログ出力ERR_LOG and returns -1 without assigning drdMate.
    ''' Parameters the caller added to mcmdMate are kept, so callers bind them before calling and
    ''' clear them afterwards.
    ''' </summary>
    Public Function oraRead(ByVal strSQL As String, ByRef drdMate As Oracle.DataAccess.Client.OracleDataReader) As Integer

        Try

            With gobjCommDB.mcmdMate
                .CommandText = strSQL
                .Connection = gobjCommDB.mcnnMate
            End With

            drdMate = gobjCommDB.mcmdMate.ExecuteReader()

            Return (0)

        Catch ex As Exception
            gobjCommDB.psbログ出力ERR_LOG(Application.ProductName, strSQL, Nothing)
            Return (-1)
        End Try


    End Function

	''' <summary>
	''' Returns the name of one live product (DELDATE = 0) with the given product number for the
	''' configured company. It matches on SIIRE when gintMakerSiire is 1 and on MAKER otherwise. The
	''' result is an empty string when no row matches or the query fails; nvl turns a null name into
	''' a single space, and rownum = 1 keeps one row when several match.
	''' </summary>
	Public Function fncHINBAN_Nm_Get(ByVal intMaker As Integer, ByVal strCd As String) As String

		Dim drdMate As Oracle.DataAccess.Client.OracleDataReader
		Dim strSQL As New System.Text.StringBuilder

		fncHINBAN_Nm_Get = ""

		strSQL.AppendLine(" select ")
		strSQL.AppendLine("  nvl(NM, ' ') as NM")
		strSQL.AppendLine(" from SYOHN ")
		' Only the product number is bound as :HINBAN; the company and maker codes are integers
		' concatenated into the SQL text.
		strSQL.AppendLine(" where KAISYA = " & gintIni会社)
		If gintMakerSiire = 1 Then
			strSQL.AppendLine("   and SIIRE = " & intMaker)
		Else
			strSQL.AppendLine("   and MAKER = " & intMaker)
		End If
		strSQL.AppendLine("   and HINBAN = :HINBAN")
		strSQL.AppendLine("   and DELDATE = 0")
		strSQL.AppendLine("   and rownum = 1")

		' Parameters are cleared before and after the query so that none left on the shared
		' command reach this query or the next one. A Nothing product number is bound as an empty
		' string.
		gobjCommDB.mcmdMate.Parameters.Clear()
		gobjCommDB.mcmdMate.Parameters.Add("HINBAN", If(strCd, ""))

		If oraRead(strSQL.ToString, drdMate) = 0 Then
			If drdMate.Read Then
				fncHINBAN_Nm_Get = drdMate.Item(0)
			End If
		End If

		' drdMate stays Nothing when oraRead fails, so the reader is closed only when one was
		' opened.
		If IsNothing(drdMate) = False Then
			drdMate.Close()
		End If

		gobjCommDB.mcmdMate.Parameters.Clear()

	End Function


	''' <summary>
	''' Double-clicking runs the shared tag handler subタグ処理.
	''' </summary>
	Private Sub txt品番From_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt品番From.DoubleClick
		subタグ処理()

	End Sub

	''' <summary>
	''' Saves the control that now has focus in mconCONTROL. When the box is empty it is refilled
	''' with the item's default From value and mblnERR_On is set. In both branches the name label is
	''' looked up with the supplier or maker From box, chosen by gintMakerSiire, and that box's text
	''' is converted to the Integer parameter.
	''' </summary>
	Private Sub txt品番From_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt品番From.LostFocus

		mblnERR_On = False

		mconCONTROL = Me.ActiveControl
		If mblnChk_Cancel = False And txt品番From.NnsErrValue = False Then

			If Me.txt品番From.Text = vbNullString Then
				Me.txt品番From.Text = gudt項目Data(C_品番).mstrInitFrom

				If gintMakerSiire = 1 Then
					Me.lbl品番NmFrom.Text = fncHINBAN_Nm_Get(Me.txt仕入先From.Text, Me.txt品番From.Text)
				Else
					Me.lbl品番NmFrom.Text = fncHINBAN_Nm_Get(Me.txtメーカーFrom.Text, Me.txt品番From.Text)
				End If

				'エラー発生時に背景色を赤
				mblnERR_On = True
			Else
				If gintMakerSiire = 1 Then
					Me.lbl品番NmFrom.Text = fncHINBAN_Nm_Get(Me.txt仕入先From.Text, Me.txt品番From.Text)
				Else
					Me.lbl品番NmFrom.Text = fncHINBAN_Nm_Get(Me.txtメーカーFrom.Text, Me.txt品番From.Text)
				End If
			End If

			' mblnFromTo is set by the KeyDown handler; when it is set, both the value and the
			' name are copied to the To side.
			If mblnFromTo = True Then
				Me.txt品番To.Text = Me.txt品番From.Text
				Me.lbl品番NmTo.Text = Me.lbl品番NmFrom.Text
			End If
		End If

		' The copy request is consumed whether or not the checks ran. mblnChk_Cancel is set again
		' only while this box's NnsErrValue is True, so the next LostFocus handler skips its
		' checks.
		mblnFromTo = False
		mblnChk_Cancel = False
		If txt品番From.NnsErrValue = True Then
			mblnChk_Cancel = True
		End If

	End Sub



	Private Sub txt品番To_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt品番to.DoubleClick
		subタグ処理()
	End Sub

	''' <summary>
	''' Uses the To defaults and the supplier or maker To box. Unlike the From handler it neither
	''' reads nor resets mblnFromTo, so a pending copy request survives until a From handler
	''' consumes it.
	''' </summary>
	Private Sub txt品番To_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt品番to.LostFocus

		mblnERR_On = False

		mconCONTROL = Me.ActiveControl

		If mblnChk_Cancel = False And txt品番To.NnsErrValue = False Then

			If Me.txt品番To.Text = vbNullString Then
				Me.txt品番To.Text = gudt項目Data(C_品番).mstrInitTo

				Me.lbl品番NmTo.Text = fncHINBAN_Nm_Get(Me.txtメーカーTo.Text, Me.txt品番To.Text)

				If gintMakerSiire = 1 Then
					Me.lbl品番NmTo.Text = fncHINBAN_Nm_Get(Me.txt仕入先To.Text, Me.txt品番To.Text)
				Else
					Me.lbl品番NmTo.Text = fncHINBAN_Nm_Get(Me.txtメーカーTo.Text, Me.txt品番To.Text)
				End If

				'エラー発生時に背景色を赤
				mblnERR_On = True
			Else
				Me.lbl品番NmTo.Text = fncHINBAN_Nm_Get(Me.txtメーカーTo.Text, Me.txt品番To.Text)

				If gintMakerSiire = 1 Then
					Me.lbl品番NmTo.Text = fncHINBAN_Nm_Get(Me.txt仕入先To.Text, Me.txt品番To.Text)
				Else
					Me.lbl品番NmTo.Text = fncHINBAN_Nm_Get(Me.txtメーカーTo.Text, Me.txt品番To.Text)
				End If

			End If
		End If

		mblnChk_Cancel = False
		If txt品番To.NnsErrValue = True Then
			mblnChk_Cancel = True
		End If

	End Sub

	''' <summary>
	''' Requests From-to-To copying only when the item's copy flag is 1, the key is Enter or Home,
	''' and the box is neither empty nor '0'; the copy itself happens in LostFocus.
	''' </summary>
	Private Sub txt品番From_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt品番From.KeyDown

		Select Case True
			Case gudt項目Data(C_品番).mintCopyFlag = 1 And (e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Home)

				If Me.txt品番From.Text = vbNullString Then
					Exit Sub
				End If

				If Me.txt品番From.Text = "0" Then
					Exit Sub
				End If

				mblnFromTo = True

		End Select

	End Sub

	''' <summary>
	''' Flags 10 and 11 open the free-selection dialog. Otherwise, unless the item's To-box flag is
	''' 1, the active control's Tag is set to 31 and subタグ処理 runs with it.
	''' </summary>
	Private Sub lbl品番_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lbl品番.MouseClick

		Select Case gudt項目Data(C_品番).mintFlag
			Case 10, 11
				Sub品番自由選択()

			Case Else
				If gudt項目Data(C_品番).mintToTxtFlag <> 1 Then
					Me.ActiveControl.Tag = 31
					subタグ処理()
				End If
		End Select

	End Sub


	''' <summary>
	''' The product-number combo boxes' drop-down and selection events do nothing.
	''' </summary>
	Private Sub cbo品番From_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo品番From.DropDown

	End Sub

	Private Sub cbo品番From_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo品番From.DropDownClosed

	End Sub


	Private Sub cbo品番To_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo品番To.DropDown

	End Sub

	Private Sub cbo品番To_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo品番To.DropDownClosed

	End Sub

	Private Sub cbo品番From_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo品番From.SelectionChangeCommitted

	End Sub

	Private Sub cbo品番To_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo品番To.SelectionChangeCommitted


	End Sub

	''' <summary>
	''' Runs only for flag 10 or 11. The dialog gets the product label text, the maker-side name and
	''' range, and the product-number default range. The maker-side values come from the supplier
	''' item when gintMakerSiire is 1 and from the maker item otherwise, and the range is set only
	''' when that item is a plain range (flag 1).
	''' </summary>
	Public Sub Sub品番自由選択()
		Dim intCNT As Integer
		Dim strCD As String
		Dim strNM As String

		If gudt項目Data(C_品番).mintFlag = 10 Or gudt項目Data(C_品番).mintFlag = 11 Then
			With gFrm品番選択

				.gobjcommDB = gobjCommDB

				.mint品番選択 = gudt項目Data(C_品番).mintFlag
				.mstr品番名称 = Replace(Replace(lbl品番.Text, "*", ""), ":", "")
				If gintMakerSiire = 1 Then
					.mstrメーカー名称 = Replace(Replace(gudt項目Data(C_仕入先).mstrName, "*", ""), ":", "")
					If gudt項目Data(C_仕入先).mintFlag = 1 Then
						.mintMaker_S = CInt(Val(txt仕入先From.Text))
						If gudt項目Data(C_仕入先).mintToTxtFlag = 0 Then
							.mintMaker_E = CInt(Val(txt仕入先From.Text))
						Else
							.mintMaker_E = CInt(Val(txt仕入先To.Text))
						End If
					End If
				Else
					.mstrメーカー名称 = Replace(Replace(gudt項目Data(C_メーカー).mstrName, "*", ""), ":", "")
					If gudt項目Data(C_メーカー).mintFlag = 1 Then
						.mintMaker_S = CInt(Val(txtメーカーFrom.Text))
						If gudt項目Data(C_メーカー).mintToTxtFlag = 0 Then
							.mintMaker_E = CInt(Val(txtメーカーFrom.Text))
						Else
							.mintMaker_E = CInt(Val(txtメーカーTo.Text))
						End If
					End If
				End If
				.mstrHinban_S = gudt項目Data(C_品番).mstrInitFrom
				.mstrHinban_E = gudt項目Data(C_品番).mstrInitTo

				.gobjcommDB.mbln起動終了No_Log = True
				.ShowDialog()

				' On confirmation the trimmed product numbers of entries with blnHSEL set are
				' joined into lbl品番NmFrom, each followed by a comma.
				If .mblnOutFlag = True Then
					strCD = ""
					strNM = ""
					For intCNT = 0 To .mintHINBAN_Max - 1
						If .mudtHINBAN_SET(intCNT).blnHSEL = True Then
							strCD = strCD & Trim(.mudtHINBAN_SET(intCNT).strHINBAN) & ","
							strNM = strNM & .mudtHINBAN_SET(intCNT).strHNM.Trim() & ","
						End If
					Next
					Me.lbl品番NmFrom.Text = strCD

				End If
				Me.SelectNextControl(Me.txt品番Free, True, True, True, True)

			End With
		End If

	End Sub


	''' <summary>
	''' Unlike the other pickers, this runs only for flag 10, not 11, and passes no range. Ticked
	''' product codes are formatted with '0', so 1234 gives '1234', and joined into lbl商品NmFrom,
	''' each followed by a comma.
	''' </summary>
	Public Sub Sub商品自由選択()
		Dim intCNT As Integer
		Dim strCD As String
		Dim strNM As String

		If gudt項目Data(C_商品).mintFlag = 10 Then

			With gFrm商品選択

				.gobjcommDB = gobjCommDB

				.mint商品選択 = gudt項目Data(C_商品).mintFlag
				.mstr名称 = Replace(Replace(lbl商品.Text, "*", ""), ":", "")

				.gobjcommDB.mbln起動終了No_Log = True
				.Visible = False
				.ShowDialog()

				If .mblnOutFlag = True Then
					strCD = ""
					strNM = ""

					For intCNT = 0 To .mintSyohn_Max - 1

						If .mudtSyohn_SET(intCNT).blnSEL = True Then
							strCD = strCD & Format(.mudtSyohn_SET(intCNT).lngCd, "0") & ","
							strNM = strNM & .mudtSyohn_SET(intCNT).strNM.Trim() & ","
						End If
					Next
					Me.lbl商品NmFrom.Text = strCD

				End If

				Me.SelectNextControl(Me.txt商品Free, True, True, True, True)

			End With
		End If

    End Sub

#Region "季節"

    ''' <summary>
    ''' Looks the code up by primary key with Rows.Find, so gdtbKisetu must have a single-column
    ''' primary key. Returns the NM column as text. Returns an empty string when the season item is
    ''' not a plain range entry (flag 1) or no row has that code.
    ''' </summary>
    Public Function fncKisetu_Nm_Get(ByVal intCd As Long) As String

        Dim iFind(0) As Object
        Dim dr As DataRow

        fncKisetu_Nm_Get = ""

        If gudt項目Data(C_季節).mintFlag = 1 Then

            iFind(0) = intCd
            dr = gdtbKisetu.Rows.Find(iFind)
            If IsNothing(dr) = True Then
                Exit Function
            End If

			fncKisetu_Nm_Get = dr.Item("NM").ToString()
        End If

    End Function


    Private Sub txt季節From_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt季節From.DoubleClick
        subタグ処理()
    End Sub

    ''' <summary>
    ''' Follows the product From handler's pattern, but the empty box gets mlngInitFrom and the name
    ''' comes from gdtbKisetu. CInt requires the box text to be numeric. Here mblnFromTo is reset
    ''' only inside the checked branch.
    ''' </summary>
    Private Sub txt季節From_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt季節From.LostFocus

        mblnERR_On = False

        mconCONTROL = Me.ActiveControl

        If mblnChk_Cancel = False And txt季節From.NnsErrValue = False Then

            If Me.txt季節From.Text = vbNullString Then
                Me.txt季節From.Text = gudt項目Data(C_季節).mlngInitFrom
                Me.lbl季節NmFrom.Text = fncKisetu_Nm_Get(CInt(Me.txt季節From.Text))
                mblnERR_On = True
            Else
                Me.lbl季節NmFrom.Text = fncKisetu_Nm_Get(CInt(Me.txt季節From.Text))
            End If

            If mblnFromTo = True Then
                Me.txt季節To.Text = Me.txt季節From.Text
                Me.lbl季節NmTo.Text = Me.lbl季節NmFrom.Text
            End If

            mblnFromTo = False
        End If

        mblnChk_Cancel = False
		If txt季節From.NnsErrValue = True Then
			mblnChk_Cancel = True
		End If


	End Sub

    Private Sub txt季節To_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt季節To.DoubleClick
        subタグ処理()
    End Sub

    Private Sub txt季節To_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt季節To.LostFocus

        mblnERR_On = False

        mconCONTROL = Me.ActiveControl

        If mblnChk_Cancel = False And txt季節To.NnsErrValue = False Then

            ' An empty To box is filled with the default and its name.
            If Me.txt季節To.Text = vbNullString Then
                Me.txt季節To.Text = gudt項目Data(C_季節).mlngInitTo
                Me.lbl季節NmTo.Text = fncKisetu_Nm_Get(CInt(Me.txt季節To.Text))
                mblnERR_On = True
            Else
                Me.lbl季節NmTo.Text = fncKisetu_Nm_Get(CInt(Me.txt季節To.Text))
            End If

            ' When From exceeds To, focus returns to the To box, message 16/16 from FncGET_MSG is
            ' shown in CntFP area 5, and the error flag is set; otherwise that area is cleared.
            ' From 5 with To 3 fails; From 3 with To 3 passes, because equal ends are allowed.
            If CInt(Me.txt季節From.Text) > CInt(Me.txt季節To.Text) Then
				With gobjCommDB
					txt季節To.Focus()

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
        If txt季節To.NnsErrValue = True Then
            mblnChk_Cancel = True
        End If


    End Sub

    ''' <summary>
    ''' Unlike the product box, only Enter requests the copy; Home does not.
    ''' </summary>
    Private Sub txt季節From_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt季節From.KeyDown

        Select Case True
            Case gudt項目Data(C_季節).mintCopyFlag = 1 And e.KeyCode = Keys.Enter
                If Me.txt季節From.Text = vbNullString Then
                    Exit Sub
                End If

                If Me.txt季節From.Text = "0" Then
                    Exit Sub
                End If
                mblnFromTo = True
        End Select

    End Sub

    ''' <summary>
    ''' Tag 37 is set only when mintToTxtFlag is 0, whereas the product label checks for any value
    ''' other than 1.
    ''' </summary>
    Private Sub lbl季節_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lbl季節.MouseClick


        Select Case gudt項目Data(C_季節).mintFlag
            Case 10, 11
                Sub季節自由選択()

            Case Else
                If gudt項目Data(C_季節).mintToTxtFlag = 0 Then
                    Me.ActiveControl.Tag = 37
                    subタグ処理()
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Opening the drop-down enlarges the combo to its full size at offset C_Left_A and lists up to
    ''' 10 items; closing it shrinks it back to 20 by 20 at C_Left_B.
    ''' </summary>
    Private Sub cbo季節From_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo季節From.DropDown

        Me.cbo季節From.SetBounds(gudt項目Data(C_季節).mintPosX + C_Left_A, gudt項目Data(C_季節).mintPosY, C_ComboBoxWidth, C_ComboBoxHeight)
        Me.cbo季節From.MaxDropDownItems = 10

    End Sub

    Private Sub cbo季節From_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo季節From.DropDownClosed

        Me.cbo季節From.SetBounds(gudt項目Data(C_季節).mintPosX + C_Left_B, gudt項目Data(C_季節).mintPosY, 20, 20)
        Me.cbo季節From.Refresh()
        Me.txt季節To.Focus()

    End Sub


    Private Sub cbo季節To_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo季節To.DropDown

        Me.cbo季節To.SetBounds(gudt項目Data(C_季節).mintPosX + C_Left_D, gudt項目Data(C_季節).mintPosY, C_ComboBoxWidth, C_ComboBoxHeight)
        Me.cbo季節To.MaxDropDownItems = 10

    End Sub

    ''' <summary>
    ''' Closing the To combo shrinks it at offset C_Left_E, puts focus in the To text box, and then
    ''' advances focus to the next control in tab order.
    ''' </summary>
    Private Sub cbo季節To_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo季節To.DropDownClosed

        Me.cbo季節To.SetBounds(gudt項目Data(C_季節).mintPosX + C_Left_E, gudt項目Data(C_季節).mintPosY, 20, 20)
        Me.cbo季節To.Refresh()
        Me.txt季節To.Focus()

        Me.SelectNextControl(Me.ActiveControl, True, True, True, True)

    End Sub

    ''' <summary>
    ''' SelectedIndex is used directly as a row index into gdtbKisetu, so the combo items must be in
    ''' the same order as the table rows. The code is formatted without padding, so 7 shows as '7'.
    ''' When the copy flag is 1 the choice is copied to the To side immediately.
    ''' </summary>
    Private Sub cbo季節From_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo季節From.SelectionChangeCommitted

        Dim dr As DataRow

        dr = gdtbKisetu.Rows(Me.cbo季節From.SelectedIndex)

        Me.txt季節From.Text = Format(CInt(dr.Item("CD")), "###0")
        Me.lbl季節NmFrom.Text = dr.Item("NM")
        If gudt項目Data(C_季節).mintCopyFlag = 1 Then
            Me.txt季節To.Text = Me.txt季節From.Text
            Me.lbl季節NmTo.Text = Me.lbl季節NmFrom.Text
        End If

    End Sub

    Private Sub cbo季節To_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo季節To.SelectionChangeCommitted

        Dim dr As DataRow

        dr = gdtbKisetu.Rows(Me.cbo季節To.SelectedIndex)

        Me.txt季節To.Text = Format(CInt(dr.Item("CD")), "###0")
        Me.lbl季節NmTo.Text = dr.Item("NM")

    End Sub

    ''' <summary>
    ''' Unlike the other pickers, it does not check the item flag itself; lbl季節_MouseClick calls it
    ''' only for flags 10 and 11. The ticked season names are joined into lbl季節NmFrom, each followed
    ''' by a comma.
    ''' </summary>
    Public Sub Sub季節自由選択()
        Dim intCNT As Integer
        Dim strCD As String
        Dim strNM As String

            With gFrm季節選択

                .gobjcommDB = gobjCommDB

                .mint季節選択 = gudt項目Data(C_季節).mintFlag
                .mstr名称 = Replace(Replace(lbl季節.Text, "*", ""), ":", "")
                .mintKisetu_S = gudt項目Data(C_季節).mlngInitFrom
                .mintKisetu_E = gudt項目Data(C_季節).mlngInitTo

                .gobjcommDB.mbln起動終了No_Log = True
                .ShowDialog()

                If .mblnOutFlag = True Then
                    strCD = ""
                    strNM = ""
                    For intCNT = 0 To .mintKisetu_Max - 1
                        If .mudtKISETU_SET(intCNT).blnSEL = True Then
                            strCD = strCD & Format(.mudtKISETU_SET(intCNT).intCd, "####0") & ","
                            strNM = strNM & .mudtKISETU_SET(intCNT).strNM.Trim() & ","
                        End If
                    Next
                    Me.lbl季節NmFrom.Text = strNM

                End If

            Me.SelectNextControl(Me.txt季節Free, True, True, True, True)

            End With

    End Sub

#End Region


    Private Sub txt年月日From_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt年月日From.DoubleClick

        subタグ処理()

    End Sub

    ''' <summary>
    ''' An empty box is refilled with gintSTART_Date formatted as 0000/00/00, so 12345678 becomes
    ''' '1234/56/78'. Focus is then returned to the box and the error flag is set. No name lookup is
    ''' done, and the From label is copied to the To side unchanged.
    ''' </summary>
    Private Sub txt年月日From_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt年月日From.LostFocus

        mblnERR_On = False

        mconCONTROL = Me.ActiveControl

		If mblnChk_Cancel = False And txt年月日From.NnsErrValue = False Then

            If Me.txt年月日From.Text = vbNullString Then
				Me.txt年月日From.Text = Format(gintSTART_Date, "0000/00/00")
                Me.txt年月日From.Focus()
                mblnERR_On = True
			Else
				mblnERR_On = False
			End If

			If mblnFromTo = True Then
                Me.txt年月日To.Text = Me.txt年月日From.Text
                Me.lbl年月日NmTo.Text = Me.lbl年月日NmFrom.Text
            End If
            mblnFromTo = False
        End If

        mblnChk_Cancel = False
        If txt年月日From.NnsErrValue = True Then
            mblnChk_Cancel = True
        End If

    End Sub


End Class
