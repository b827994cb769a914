' The partial form checks and normalizes the year-month and date From/To text boxes, and it
' manages the paired color-code range fields. FncDateCheckH takes a tag for one field. It moves
' focus away so the text box's own check runs first, then parses and rewrites the text. On failure
' it shows one message and puts focus back in that field. For the color fields, the lost-focus
' handlers fill in configured defaults and look up display names through fncColor_Nm_Get. The
' shared form flags mblnChk_Cancel, mblnERR_On, mblnFromTo and mconCONTROL carry state from
' KeyDown and combo events into the LostFocus handlers.
Partial Public Class mFrmプリント範囲
    Inherits System.Windows.Forms.Form

    ' 日付入力の場合FromToは無用

    'SQL関数のFROM TO 用 2013/02/07 add  start
    Private Function FncDateCheckH(ByVal inttag As Integer) As Boolean

        ' blnChk starts True and each failing branch only sets it False, so the message and
        ' refocus happen once at the end whichever check failed.
        Dim blnChk As Boolean

        '初期設定
        blnChk = True

        'コントロールフォーカスを外してからチェック行う(外した時点でチェックする)
        'BLUR属性を設定
        Me.SelectNextControl(Me.ActiveControl, True, True, True, True)

        'チェックエラーの場合抜ける
        If NnsTextBox.NnsTextBox.NnsErrValueSh = True Then
            ' Moving focus above raises the shared NnsErrValueSh flag when the text box's own
            ' check rejects the input. In that case the method returns False before the Select, so
            ' the text is not rewritten and this method's message is not shown.
            Return False
        End If

        ' inttag selects one of the 14 From/To fields. A tag that matches no case passes through
        ' both Select blocks unchanged and returns True.
        Select Case inttag
            Case C_年月F

                'ヌル扱い
                If txt年月From.Text = Nothing Then
                    ' In VB, comparing a String with Nothing is also true for "", so an empty box
                    ' gets "0" before it is parsed. That "0" stays in the box whatever the check
                    ' decides.
                    txt年月From.Text = "0"
                End If

                '日付チェック
                If IsDate(txt年月From.Text & "/01") Then

                    '日付が1900/01/01～9998/12/31の範囲内
                    If CDate(txt年月From.Text & "/01") >= CDate("1900/01/01") And CDate(txt年月From.Text & "/01") <= CDate("9998/12/31") Then

                        ' Year-month input has "/01" appended so it parses as the first day of the
                        ' month. For example, "2013/2" is checked as 2013/02/01 and written back
                        ' as "2013/02". This means "9998/12" passes the range test and "1899/12"
                        ' fails it.
                        txt年月From.Text = Format(CDate(txt年月From.Text & "/01"), "yyyy/MM")

                    Else
                        blnChk = False
                    End If

                Else
                    blnChk = False
                End If

            ' The To side repeats the From logic on its own box. Nothing here checks that From is
            ' not after To.
            Case C_年月T

                'ヌル扱い
                If txt年月To.Text = Nothing Then
                    txt年月To.Text = "0"
                End If

                '日付チェック
                If IsDate(txt年月To.Text & "/01") Then

                    '日付が1900/01/01～9998/12/31の範囲内
                    If CDate(txt年月To.Text & "/01") >= CDate("1900/01/01") And CDate(txt年月To.Text & "/01") <= CDate("9998/12/31") Then

                        txt年月To.Text = Format(CDate(txt年月To.Text & "/01"), "yyyy/MM")

                    Else
                        blnChk = False
                    End If

                Else
                    blnChk = False
                End If

            ' Full-date fields are parsed without a suffix and written back as yyyy/MM/dd, for
            ' example "2013/2/7" becomes "2013/02/07". IsDate and CDate use the current culture,
            ' so the accepted input forms follow the machine's regional settings.
            Case C_日付F

                If txt日付From.Text = Nothing Then
                    txt日付From.Text = "0"
                End If

                '日付チェック
                If IsDate(txt日付From.Text) Then

                    '日付が1900/01/01～9998/12/31の範囲内
                    If CDate(txt日付From.Text) >= CDate("1900/01/01") And CDate(txt日付From.Text) <= CDate("9998/12/31") Then

                        txt日付From.Text = Format(CDate(txt日付From.Text), "yyyy/MM/dd")

                    Else
                        blnChk = False
                    End If

                Else
                    blnChk = False
                End If

            Case C_日付T

                'ヌル扱い
                If txt日付To.Text = Nothing Then
                    txt日付To.Text = "0"
                End If

                '日付チェック

                If IsDate(txt日付To.Text) Then

                    '日付が1900/01/01～9998/12/31の範囲内
                    If CDate(txt日付To.Text) >= CDate("1900/01/01") And CDate(txt日付To.Text) <= CDate("9998/12/31") Then

                        txt日付To.Text = Format(CDate(txt日付To.Text), "yyyy/MM/dd")

                    Else
                        blnChk = False
                    End If

                Else
                    blnChk = False
                End If

            ' Each remaining 年月日 pair repeats the same empty, parse, range and normalize steps
            ' against its own text box.
            Case C_年月日F

                'ヌル扱い
                If txt年月日From.Text = Nothing Then
                    txt年月日From.Text = "0"
                End If

                '日付チェック
                If IsDate(txt年月日From.Text) Then

                    '日付が1900/01/01～9998/12/31の範囲内
                    If CDate(txt年月日From.Text) >= CDate("1900/01/01") And CDate(txt年月日From.Text) <= CDate("9998/12/31") Then

                        txt年月日From.Text = Format(CDate(txt年月日From.Text), "yyyy/MM/dd")

                    Else
                        blnChk = False
                    End If

                Else
                    blnChk = False
                End If

            Case C_年月日T

                'ヌル扱い
                If txt年月日To.Text = Nothing Then
                    txt年月日To.Text = "0"
                End If

                '日付チェック
                If IsDate(txt年月日To.Text) Then

                    '日付が1900/01/01～9998/12/31の範囲内
                    If CDate(txt年月日To.Text) >= CDate("1900/01/01") And CDate(txt年月日To.Text) <= CDate("9998/12/31") Then

                        txt年月日To.Text = Format(CDate(txt年月日To.Text), "yyyy/MM/dd")

                    Else
                        blnChk = False
                    End If

                Else
                    blnChk = False
                End If

            Case C_年月日２F

                'ヌル扱い
                If txt年月日２From.Text = Nothing Then
                    txt年月日２From.Text = "0"
                End If

                '日付チェック
                If IsDate(txt年月日２From.Text) Then

                    '日付が1900/01/01～9998/12/31の範囲内
                    If CDate(txt年月日２From.Text) >= CDate("1900/01/01") And CDate(txt年月日２From.Text) <= CDate("9998/12/31") Then

                        txt年月日２From.Text = Format(CDate(txt年月日２From.Text), "yyyy/MM/dd")

                    Else
                        blnChk = False
                    End If

                Else
                    blnChk = False
                End If

            Case C_年月日２T

                'ヌル扱い
                If txt年月日２To.Text = Nothing Then
                    txt年月日２To.Text = "0"
                End If

                '日付チェック
                If IsDate(txt年月日２To.Text) Then

                    '日付が1900/01/01～9998/12/31の範囲内
                    If CDate(txt年月日２To.Text) >= CDate("1900/01/01") And CDate(txt年月日２To.Text) <= CDate("9998/12/31") Then

                        txt年月日２To.Text = Format(CDate(txt年月日２To.Text), "yyyy/MM/dd")

                    Else
                        blnChk = False
                    End If

                Else
                    blnChk = False
                End If

            Case C_年月日３F

                'ヌル扱い
                If txt年月日３From.Text = Nothing Then
                    txt年月日３From.Text = "0"
                End If

                '日付チェック
                If IsDate(txt年月日３From.Text) Then

                    '日付が1900/01/01～9998/12/31の範囲内
                    If CDate(txt年月日３From.Text) >= CDate("1900/01/01") And CDate(txt年月日３From.Text) <= CDate("9998/12/31") Then

                        txt年月日３From.Text = Format(CDate(txt年月日３From.Text), "yyyy/MM/dd")

                    Else
                        blnChk = False
                    End If

                Else
                    blnChk = False
                End If

            Case C_年月日３T

                'ヌル扱い
                If txt年月日３To.Text = Nothing Then
                    txt年月日３To.Text = "0"
                End If

                '日付チェック
                If IsDate(txt年月日３To.Text) Then

                    '日付が1900/01/01～9998/12/31の範囲内
                    If CDate(txt年月日３To.Text) >= CDate("1900/01/01") And CDate(txt年月日３To.Text) <= CDate("9998/12/31") Then

                        txt年月日３To.Text = Format(CDate(txt年月日３To.Text), "yyyy/MM/dd")

                    Else
                        blnChk = False
                    End If

                Else
                    blnChk = False
                End If


            Case C_年月日４F

                'ヌル扱い
                If txt年月日４From.Text = Nothing Then
                    txt年月日４From.Text = "0"
                End If

                '日付チェック
                If IsDate(txt年月日４From.Text) Then

                    '日付が1900/01/01～9998/12/31の範囲内
                    If CDate(txt年月日４From.Text) >= CDate("1900/01/01") And CDate(txt年月日４From.Text) <= CDate("9998/12/31") Then

                        txt年月日４From.Text = Format(CDate(txt年月日４From.Text), "yyyy/MM/dd")

                    Else
                        blnChk = False
                    End If

                Else
                    blnChk = False
                End If

            Case C_年月日４T

                'ヌル扱い
                If txt年月日４To.Text = Nothing Then
                    txt年月日４To.Text = "0"
                End If

                '日付チェック
                If IsDate(txt年月日４To.Text) Then

                    '日付が1900/01/01～9998/12/31の範囲内
                    If CDate(txt年月日４To.Text) >= CDate("1900/01/01") And CDate(txt年月日４To.Text) <= CDate("9998/12/31") Then

                        txt年月日４To.Text = Format(CDate(txt年月日４To.Text), "yyyy/MM/dd")

                    Else
                        blnChk = False
                    End If

                Else
                    blnChk = False
                End If


            Case C_年月日５F

                'ヌル扱い
                If txt年月日５From.Text = Nothing Then
                    txt年月日５From.Text = "0"
                End If

                '日付チェック
                If IsDate(txt年月日５From.Text) Then

                    '日付が1900/01/01～9998/12/31の範囲内
                    If CDate(txt年月日５From.Text) >= CDate("1900/01/01") And CDate(txt年月日５From.Text) <= CDate("9998/12/31") Then

                        txt年月日５From.Text = Format(CDate(txt年月日５From.Text), "yyyy/MM/dd")

                    Else
                        blnChk = False
                    End If

                Else
                    blnChk = False
                End If

            Case C_年月日５T

                'ヌル扱い
                If txt年月日５To.Text = Nothing Then
                    txt年月日５To.Text = "0"
                End If

                '日付チェック
                If IsDate(txt年月日５To.Text) Then

                    '日付が1900/01/01～9998/12/31の範囲内
                    If CDate(txt年月日５To.Text) >= CDate("1900/01/01") And CDate(txt年月日５To.Text) <= CDate("9998/12/31") Then

                        txt年月日５To.Text = Format(CDate(txt年月日５To.Text), "yyyy/MM/dd")

                    Else
                        blnChk = False
                    End If

                Else
                    blnChk = False
                End If

        End Select


        ' Only the field named by inttag gets focus back with its text selected, so the user can
        ' retype over it directly.
        If blnChk = False Then
            MsgBox("日付入力を確認してください")

            ' The cases mirror the first Select. A tag with no case here shows the message without
            ' moving focus, but that cannot happen, because blnChk only turns False inside a
            ' matched case.
            Select Case inttag

                Case C_年月F
                    txt年月From.Focus()
                    txt年月From.SelectAll()
                Case C_年月T
                    txt年月To.Focus()
                    txt年月To.SelectAll()
                Case C_日付F
                    txt日付From.Focus()
                    txt日付From.SelectAll()
                Case C_日付T
                    txt日付To.Focus()
                    txt日付To.SelectAll()
                Case C_年月日F
                    txt年月日From.Focus()
                    txt年月日From.SelectAll()
                Case C_年月日T
                    txt年月日To.Focus()
                    txt年月日To.SelectAll()
                Case C_年月日２F
                    txt年月日２From.Focus()
                    txt年月日２From.SelectAll()
                Case C_年月日２T
                    txt年月日２To.Focus()
                    txt年月日２To.SelectAll()
                Case C_年月日３F
                    txt年月日３From.Focus()
                    txt年月日３From.SelectAll()
                Case C_年月日３T
                    txt年月日３To.Focus()
                    txt年月日３To.SelectAll()
                Case C_年月日４F
                    txt年月日４From.Focus()
                    txt年月日４From.SelectAll()
                Case C_年月日４T
                    txt年月日４To.Focus()
                    txt年月日４To.SelectAll()
                Case C_年月日５F
                    txt年月日５From.Focus()
                    txt年月日５From.SelectAll()
                Case C_年月日５T
                    txt年月日５To.Focus()
                    txt年月日５To.SelectAll()

            End Select
        End If

        ' True means the selected field now holds its canonical form. False means the field keeps
        ' whatever text it had when the check failed.
        Return blnChk

    End Function

    ''' <summary>
    ''' Returns the NM column of the color row whose key equals intCd. It returns "" when the color
    ''' item's mintFlag is not 1 or when no row matches, so callers can assign the result to a label
    ''' without a null check.
    ''' </summary>
    Public Function fncColor_Nm_Get(ByVal intCd As Long) As String

        ' DataRowCollection.Find takes one value per primary-key column, so gdtbColor is expected
        ' to have a single-column primary key.
        Dim vntColorKey(0) As Object
        Dim drwColor As DataRow
        Dim strNm As String

        strNm = ""

        If gudt項目Data(C_カラー).mintFlag = 1 Then
            vntColorKey(0) = intCd
            drwColor = gdtbColor.Rows.Find(vntColorKey)

            If drwColor Is Nothing Then
                ' Skipping to the exit leaves strNm as "", which clears the name label for an
                ' unknown code.
                GoTo fncColor_Nm_Get_Exit
            End If
            strNm = drwColor.Item("NM").ToString
        End If

fncColor_Nm_Get_Exit:

        Return strNm

    End Function

#Region "カラー"
    ''' <summary>
    ''' A double-click hands off to the shared tag routine. The To box does the same in its own
    ''' handler.
    ''' </summary>
    Private Sub txtカラーFrom_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtカラーFrom.DoubleClick

        subタグ処理()

    End Sub

    Private Sub txtカラーFrom_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtカラーFrom.LostFocus

        ' The error flag is cleared on every exit from the box. It is set again below only when an
        ' empty entry is replaced by the configured default.
        mblnERR_On = False   '2013/02/14 Add
        ' Records Me.ActiveControl at the moment focus leaves this box, so other handlers of the
        ' form can see where focus went.
        mconCONTROL = Me.ActiveControl

        'キャンセル時、チェックを行わない
        If Me.mblnChk_Cancel = True Or txtカラーFrom.NnsErrValue = True Then
        Else

            '初期設定と検索値がない場合の処理
            If txtカラーFrom.Text = Nothing Then
                ' An empty code box is refilled with the configured initial From code, and its
                ' name is looked up right away. CInt is passed to a Long parameter and widens
                ' without loss.
                txtカラーFrom.Text = gudt項目Data(C_カラー).mlngInitFrom
                lblカラーNmFrom.Text = fncColor_Nm_Get(CInt(txtカラーFrom.Text))
                mblnERR_On = True   '2013/02/18 Add
            Else
                lblカラーNmFrom.Text = fncColor_Nm_Get(CInt(txtカラーFrom.Text))
            End If

            'ワンタッチコピー後に戻ると「FROM」の項目が消えるのでタグが抜けるタイミングでつなぎ
            If mblnFromTo Then
                ' mblnFromTo is armed by Enter in KeyDown and cleared just below. The From code
                ' and name are therefore copied into To at most once per Enter.
                txtカラーTo.Text = txtカラーFrom.Text
                lblカラーNmTo.Text = lblカラーNmFrom.Text
            End If

            'FromTo初期
            mblnFromTo = False

        End If

        'LostFocus整理フラグ初期化
        mblnChk_Cancel = False

        ' mblnChk_Cancel is reset and then set again only when this box flagged its own error. The
        ' next LostFocus handler then skips its checks instead of stacking another one.
        If txtカラーFrom.NnsErrValue = True Then
            mblnChk_Cancel = True
        End If

    End Sub
    Private Sub txtカラーTo_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtカラーTo.DoubleClick

        subタグ処理()

    End Sub

    Private Sub txtカラーTo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtカラーTo.LostFocus

        ' The To handler follows the same flag order as the From handler, then adds the
        ' range-order check below.
        mblnERR_On = False   '2013/02/14 Add
        mconCONTROL = Me.ActiveControl

        'キャンセル時、チェックを行わない
        If Me.mblnChk_Cancel = True Or txtカラーTo.NnsErrValue = True Then
        Else

            '初期設定と検索値がない場合の処理
            If txtカラーTo.Text = Nothing Then
                txtカラーTo.Text = gudt項目Data(C_カラー).mlngInitTo
                lblカラーNmTo.Text = fncColor_Nm_Get(CInt(txtカラーTo.Text))
                mblnERR_On = True   '2013/02/18 Add
            Else
                lblカラーNmTo.Text = fncColor_Nm_Get(CInt(txtカラーTo.Text))
            End If

            ' The order check runs only when gblnCOLOR_NOChk is False. For example, From 12 with
            ' To 5 moves focus back to To and sets the error flag. From 5 with To 12 clears the
            ' message line and the flag.
            If gblnCOLOR_NOChk = False Then
                If CInt(txtカラーFrom.Text) > CInt(txtカラーTo.Text) Then
                    With gobjCommDB
                        txtカラーTo.Focus()
                        ' The message text is replaced only when the lookup succeeds. Otherwise
                        ' the error display reuses whatever mcntFPstrMsg already held.
                        If .FncGET_MSG(16, 16) = True Then
                            '名称を単語にもったメッセージがない為、下記方法で組み合わせパターン_模索後 8/10()の追記
                            CntFP.mcntFPstrMsg = .mstrMsg_1
                        End If
                        ' エラー処理(有無：有り, 位置：FP, 行：1)
                        CntFP.cntsubFP_Disp(5)
                        ' エラーフラグセット
                        mblnERR_On = True

                    End With
                Else
                    ' ヘルプメッセージクリア処理(行：1)
                    CntFP.mcntFPstrMsg = ""
                    ' エラー処理(有無：無し, 位置：FP, 行：1)
                    CntFP.cntsubFP_Disp(5)
                    ' エラーフラグセット
                    mblnERR_On = False
                End If
            End If

        End If

        '整理ワード初期
        mblnChk_Cancel = False

        ' Same hand-off as in the From handler, so a flagged To box makes the next LostFocus check
        ' skip.
        If txtカラーTo.NnsErrValue = True Then
            mblnChk_Cancel = True
        End If

    End Sub

    Private Sub txtカラーFrom_KeyDown( _
        ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtカラーFrom.KeyDown

        ' Only when the color item's copy flag is 1 does Enter on a non-empty From value arm
        ' mblnFromTo. A value of "0" is excluded, so a zero code is not copied into To.
        If gudt項目Data(C_カラー).mintCopyFlag = 1 Then
            If e.KeyCode = System.Windows.Forms.Keys.Enter Then
                If txtカラーFrom.Text = Nothing Then
                    '何もしない
                ElseIf txtカラーFrom.Text = "0" Then
                    '何もしない
                Else
                    mblnFromTo = True
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' When the item's mintToTxtFlag is not 1, the Tag is written to whichever control is active,
    ''' not to the label, before the shared tag routine reads it.
    ''' </summary>
    Private Sub lblカラー_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblカラー.MouseClick

        If gudt項目Data(C_カラー).mintToTxtFlag <> 1 Then

            Me.ActiveControl.Tag = 33
            subタグ処理()

        End If

    End Sub

    '2012.06.07　ComboBoxサイズ変更
    Private Sub cboカラーFrom_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboカラーFrom.DropDown

        ' While the list is open, the combo is moved by C_Left_A and enlarged to C_ComboBoxWidth
        ' by C_ComboBoxHeight with ten visible items.
        cboカラーFrom.SetBounds(gudt項目Data(C_カラー).mintPosX + C_Left_A, gudt項目Data(C_カラー).mintPosY, C_ComboBoxWidth, C_ComboBoxHeight)
        cboカラーFrom.MaxDropDownItems = 10

    End Sub

    Private Sub cboカラーFrom_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboカラーFrom.DropDownClosed

        ' After closing, the combo shrinks back to a 20 by 20 button at the C_Left_B offset, and
        ' focus moves to the To text box.
        cboカラーFrom.SetBounds(gudt項目Data(C_カラー).mintPosX + C_Left_B, gudt項目Data(C_カラー).mintPosY, 20, 20)
        cboカラーFrom.Refresh()

        'カーソルをcboFromからTextBoxへ移す
        txtカラーTo.Focus()

    End Sub

    Private Sub cboカラーTo_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboカラーto.DropDown

        ' The To combo grows at its own C_Left_D offset, so the two opened lists do not overlap
        ' the same position.
        cboカラーto.SetBounds(gudt項目Data(C_カラー).mintPosX + C_Left_D, gudt項目Data(C_カラー).mintPosY, C_ComboBoxWidth, C_ComboBoxHeight)
        cboカラーto.MaxDropDownItems = 10

    End Sub

    Private Sub cboカラーTo_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboカラーto.DropDownClosed

        ' The To combo shrinks to 20 by 20 at C_Left_E. Focusing txtカラーTo and then calling
        ' SelectNextControl makes its LostFocus check run on the value just chosen.
        cboカラーto.SetBounds(gudt項目Data(C_カラー).mintPosX + C_Left_E, gudt項目Data(C_カラー).mintPosY, 20, 20)
        cboカラーto.Refresh()

        'カーソルをcboToからTextBoxへ移す
        txtカラーTo.Focus()

        'BLUR属性を設定"True"時はvalidation有。対象コントロールの「CausesValidation」プロパティを確認する
        Me.SelectNextControl(Me.ActiveControl, True, True, True, True)

    End Sub

    Private Sub cboカラーFrom_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboカラーFrom.SelectionChangeCommitted

        Dim drwColor As DataRow
        ' SelectedIndex is used directly as a row index, so the combo's items must be in the same
        ' order as the gdtbColor rows.
        drwColor = gdtbColor.Rows(cboカラーFrom.SelectedIndex)
        ' Formatting with "###0" writes the code without leading zeros, so a CD of 7 shows as "7"
        ' and 1234 shows as "1234".
        txtカラーFrom.Text = Format(CInt(drwColor.Item("CD")), "###0")
        lblカラーNmFrom.Text = CStr(drwColor.Item("NM"))

        'ワンタッチコピー
        If gudt項目Data(C_カラー).mintCopyFlag = 1 Then
            ' Choosing from the list copies into To at once when the copy flag is 1. This does not
            ' wait for Enter and mblnFromTo as the typed path does.
            txtカラーTo.Text = txtカラーFrom.Text
            lblカラーNmTo.Text = lblカラーNmFrom.Text
        End If

    End Sub

    Private Sub cboカラーTo_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboカラーto.SelectionChangeCommitted

        Dim drwColor As DataRow
        ' Relies on the same index-to-row order as the From combo. A To choice never copies back
        ' into From.
        drwColor = gdtbColor.Rows(cboカラーto.SelectedIndex)
        txtカラーTo.Text = Format(CInt(drwColor.Item("CD")), "###0")
        lblカラーNmTo.Text = CStr(drwColor.Item("NM"))

    End Sub
    Private Sub txtカラー名称From_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtカラー名称From.LostFocus

        ' Uses the same flag sequence as the color-code boxes, but the default is the item's
        ' string initial value and no name lookup is done.
        mblnERR_On = False   '2013/02/14 Add
        mconCONTROL = Me.ActiveControl

        'キャンセル時、チェックを行わない
        If Me.mblnChk_Cancel = True Or txtカラー名称From.NnsErrValue = True Then
        Else

            If txtカラー名称From.Text = Nothing Then
                txtカラー名称From.Text = gudt項目Data(C_カラー名称).mstrInitFrom
                mblnERR_On = True   '2013/02/18 Add
            End If

            'ワンタッチコピー
            If txtカラー名称From.Text = "" Then
            ElseIf gudt項目Data(C_カラー名称).mintCopyFlag = 1 Then
                ' With the name item's copy flag set to 1, any non-empty From name is copied into
                ' To on every focus loss. Unlike the code box, this does not need Enter.
                txtカラー名称To.Text = txtカラー名称From.Text
            End If

            'FromTo初期
            mblnFromTo = False

        End If

        'LostFocus整理フラグ初期化
        mblnChk_Cancel = False

        ' Arms mblnChk_Cancel when this box flagged its own error, matching the code boxes.
        If txtカラー名称From.NnsErrValue = True Then
            mblnChk_Cancel = True
        End If

    End Sub

#End Region

End Class
