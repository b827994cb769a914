' Validates and fills the From/To range inputs of the print-range form for the register, report,
' supplier, year-month, date and classification keys. On leaving a box, each LostFocus handler
' puts the gudt項目Data default into an empty box and refreshes its name label. On the To side, it
' compares From with To numerically and shows message 16/16 through CntFP when From is larger. The
' handlers share four form fields. mblnERR_On marks a substituted default or a range error.
' mblnChk_Cancel skips validation once after a control reports an error value. mconCONTROL records
' the active control. mblnFromTo is armed by a From box's KeyDown; the From LostFocus handlers
' that read it copy From into To and then clear it. A year-month change is pushed into the date
' boxes through gobj日付管理.
Imports clsCommDB
Imports clsTENPO
Imports clsDBNRI
Imports clsBUNRI
Imports clsBUMON
Imports clsREGMF
Imports clsSYSTM
Imports clsTANTO
Imports clsSIIRE
Imports clsMAKER
Imports clsSYOHN
Imports clsKMF
Imports clsCLASS

Partial Public Class mFrmプリント範囲
    Inherits System.Windows.Forms.Form


#Region "レジ"
    ''' <summary>
    ''' Leaving the register To box fills it, names it and checks that the range runs in order.
    ''' </summary>
    Private Sub txtレジTo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtレジTo.LostFocus
        '処理概要：キー情報コントロールのフォーカスが外れた時

        mblnERR_On = False 'エラーをクリア

        ' Records whichever control Me.ActiveControl reports while focus is leaving, for use
        ' elsewhere in the form.
        mconCONTROL = Me.ActiveControl

        ' Validation runs only when the previous handler did not set mblnChk_Cancel and this box
        ' reports no error value of its own.
        If mblnChk_Cancel = False And txtレジTo.NnsErrValue = False Then

            ' Called before each name lookup, in the same way the drop-down handler calls it
            ' before filling the combo.
            subgdtbRegmf_Nm_Get条件()

            If txtレジTo.Text = Nothing Then
                ' An empty box takes the configured To default, and mblnERR_On is raised so the
                ' substitution is visible to callers.
                txtレジTo.Text = gudt項目Data(C_レジ).mlngInitTo
                lblレジNmTo.Text = fncRegmf_Nm_Get(txtレジTo.Text)
                mblnERR_On = True
            Else
                lblレジNmTo.Text = fncRegmf_Nm_Get(txtレジTo.Text)
            End If

            ' When gblnREGMF_NOChk is True, the From/To comparison is skipped entirely.
            If gblnREGMF_NOChk = False Then
                'レジFromレジToチェック（いずれも入力済み）
                If CLng(txtレジFrom.Text) > CLng(txtレジTo.Text) Then
                    ' The comparison is numeric, not textual: From "10" and To "9" give 10 > 9,
                    ' which is an error, although "10" sorts before "9" as text. CLng throws if
                    ' either box holds non-digits.
                    With gobjCommDB
                        ' Focus goes back to To before the message is shown, so the user stays on
                        ' the field that must change.
                        txtレジTo.Focus()
                        ' If the message lookup fails, CntFP keeps whatever text it already held,
                        ' and that text is shown again.
                        If .FncGET_MSG(16, 16) = True Then
                            CntFP.mcntFPstrMsg = .mstrMsg_1
                        End If
                        CntFP.cntsubFP_Disp(5)
                        mblnERR_On = True
                    End With
                Else
                    ' A valid range clears any earlier range message from the display.
                    CntFP.mcntFPstrMsg = ""
                    CntFP.cntsubFP_Disp(5)
                    mblnERR_On = False
                End If
            End If

        End If

        ' Reset after use, so a skip caused by mblnChk_Cancel lasts for one handler only.
        mblnChk_Cancel = False

        ' If this box holds an error value, the next control's LostFocus validation is skipped.
        ' For example, leaving a box with a bad value sets the flag, the next box's handler skips
        ' its body and resets the flag.
        If txtレジTo.NnsErrValue = True Then
            mblnChk_Cancel = True
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Arms the From-to-To copy when the item allows copying and Enter is pressed on a non-empty
    ''' value other than "0". Text such as "00" still arms it.
    ''' </summary>
    Private Sub txtレジFrom_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtレジFrom.KeyDown
        '処理概要：キー情報コントロールキー押下時

        If gudt項目Data(C_レジ).mintCopyFlag = 1 Then
            If e.KeyCode = Keys.Enter Then
                If txtレジFrom.Text <> Nothing Then
                    If txtレジFrom.Text <> "0" Then
                        mblnFromTo = True
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Flag values 10 and 11 open free selection. Otherwise, unless the To box is locked by
    ''' mintToTxtFlag = 1, the active control is tagged 29 and subタグ処理 is run.
    ''' </summary>
    Private Sub lblレジ_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblレジ.MouseClick
        '処理概要：キー情報ラベルマウスボタンクリック

        If gudt項目Data(C_レジ).mintFlag = 10 Or gudt項目Data(C_レジ).mintFlag = 11 Then
            Subレジ自由選択()
        Else
            If gudt項目Data(C_レジ).mintToTxtFlag = 1 Then
                Exit Sub
            Else
                Me.ActiveControl.Tag = 29
                subタグ処理()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Widens the small combo to full size at its From position and caps the visible list at 10
    ''' items.
    ''' </summary>
    Private Sub cboレジFrom_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboレジFrom.DropDown
        '処理概要：コンボボックス表示
        subgdtbRegmf_Nm_Get条件()
        ' The combo is refilled from gdtbRegmf each time it opens, so its item order matches the
        ' table rows read by index below.
        subGdtbRegmf_To_cboレジ()
        cboレジFrom.SetBounds(gudt項目Data(C_レジ).mintPosX + C_Left_A, gudt項目Data(C_レジ).mintPosY, C_ComboBoxWidth, C_ComboBoxHeight)

        cboレジFrom.MaxDropDownItems = 10
    End Sub

    ''' <summary>
    ''' Shrinks the combo back to a 20x20 button at its resting offset and moves on to the To box.
    ''' </summary>
    Private Sub cboレジFrom_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboレジFrom.DropDownClosed
        '処理概要：コンボボックス非表示
        cboレジFrom.SetBounds(gudt項目Data(C_レジ).mintPosX + C_Left_B, gudt項目Data(C_レジ).mintPosY, 20, 20)
        cboレジFrom.Refresh()

        txtレジTo.Focus()
    End Sub

    ''' <summary>
    ''' Works the same way as the From combo, but is placed at the To-side offset C_Left_D.
    ''' </summary>
    Private Sub cboレジTo_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboレジTo.DropDown
        '処理概要：コンボボックス表示
        subgdtbRegmf_Nm_Get条件()
        subGdtbRegmf_To_cboレジ()
        cboレジTo.SetBounds(gudt項目Data(C_レジ).mintPosX + C_Left_D, gudt項目Data(C_レジ).mintPosY, C_ComboBoxWidth, C_ComboBoxHeight)
        cboレジTo.MaxDropDownItems = 10
    End Sub

    ''' <summary>
    ''' After shrinking the combo, focus passes through txtレジTo and then forward to the next
    ''' tab-order control, so the To box's LostFocus validation runs.
    ''' </summary>
    Private Sub cboレジTo_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboレジTo.DropDownClosed
        '処理概要：コンボボックス非表示
        cboレジTo.SetBounds(gudt項目Data(C_レジ).mintPosX + C_Left_E, gudt項目Data(C_レジ).mintPosY, 20, 20)
        cboレジTo.Refresh()

        txtレジTo.Focus()
        Me.SelectNextControl(Me.ActiveControl, True, True, True, True)

    End Sub

    ''' <summary>
    ''' Copies the chosen row's code and name into the From box and label.
    ''' </summary>
    Private Sub cboレジFrom_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboレジFrom.SelectionChangeCommitted
        '処理概要：コンボボックス値変更

        Dim drwDataRow As DataRow

        ' SelectedIndex is used directly as the row index, which holds only while the combo items
        ' are in gdtbRegmf row order.
        drwDataRow = gdtbRegmf.Rows(cboレジFrom.SelectedIndex)

        ' The format drops leading zeros but keeps at least one digit: a CD of "007" becomes "7",
        ' and 0 becomes "0".
        txtレジFrom.Text = Format(CLng(drwDataRow("CD")), "################0")
        lblレジNmFrom.Text = drwDataRow("NM")

        '項目数が１つの時、コピー
        If gudt項目Data(C_レジ).mintCopyFlag = 1 Then
            txtレジTo.Text = txtレジFrom.Text
            lblレジNmTo.Text = lblレジNmFrom.Text
        End If

    End Sub

    ''' <summary>
    ''' Writes the chosen row's code and name into the To box. No range check is made here, so the
    ''' check happens when the To box loses focus.
    ''' </summary>
    Private Sub cboレジTo_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboレジTo.SelectionChangeCommitted
        '処理概要：コンボボックス値変更

        Dim drwDataRow As DataRow

        drwDataRow = gdtbRegmf.Rows(cboレジTo.SelectedIndex)

        txtレジTo.Text = Format(CLng(drwDataRow("CD")), "################0")
        lblレジNmTo.Text = drwDataRow("NM")

    End Sub
#End Region

#Region "レポート"
    ''' <summary>
    ''' The report range has no name lookup. Leaving From only fills a default and may mirror the
    ''' value into To.
    ''' </summary>
    Private Sub txtレポートFrom_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtレポートFrom.LostFocus
        '処理概要：キー情報コントロールのフォーカスが外れた時

        mblnERR_On = False 'エラーをクリア

        mconCONTROL = Me.ActiveControl

        If mblnChk_Cancel = False And txtレポートFrom.NnsErrValue = False Then

            If txtレポートFrom.Text = Nothing Then
                txtレポートFrom.Text = gudt項目Data(C_レポート).mlngInitFrom
                mblnERR_On = True
            End If

            ' A From value of "0" is never copied into To.
            If txtレポートFrom.Text = "0" Then

            Else
                ' With the copy flag set, To follows every non-zero From directly, whether or not
                ' mblnFromTo was armed.
                If gudt項目Data(C_レポート).mintCopyFlag = 1 Then
                    txtレポートTo.Text = txtレポートFrom.Text
                End If
            End If

            ' Any pending copy request is dropped here, because the copy above has already been
            ' decided.
            mblnFromTo = False

        End If

        mblnChk_Cancel = False

        If txtレポートFrom.NnsErrValue = True Then
            mblnChk_Cancel = True
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Fills an empty report To box and checks From against To, using the same message and focus
    ''' handling as the other To boxes.
    ''' </summary>
    Private Sub txtレポートTo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtレポートTo.LostFocus
        '処理概要：キー情報コントロールのフォーカスが外れた時

        mblnERR_On = False 'エラーをクリア

        mconCONTROL = Me.ActiveControl

        If mblnChk_Cancel = False And txtレポートTo.NnsErrValue = False Then

            If txtレポートTo.Text = Nothing Then
                txtレポートTo.Text = gudt項目Data(C_レポート).mlngInitTo
                mblnERR_On = True
            End If

            'レポートFromレポートToチェック（いずれも入力済み）
            If CInt(txtレポートFrom.Text) > CInt(txtレポートTo.Text) Then
                With gobjCommDB
                    txtレポートTo.Focus()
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

        If txtレポートTo.NnsErrValue = True Then
            mblnChk_Cancel = True
            Exit Sub
        End If

    End Sub

#End Region

#Region "仕入先"
    ''' <summary>
    ''' Looks up a supplier name by code. It returns "" when the item is not in lookup mode
    ''' (mintFlag other than 1) or when no row has that key.
    ''' </summary>
    Public Function fncSiire_Nm_Get(ByVal intCd As Integer) As String
        '処理概要：仕入先名を取得
        '引数　　：コード
        '戻り値　：名称

        Dim Key(0) As Object
        Dim drResult As DataRow

        fncSiire_Nm_Get = ""

        If gudt項目Data(C_仕入先).mintFlag = 1 Then


            Key(0) = intCd
            ' Rows.Find needs gdtbSiire to have a one-column primary key, matching the one-element
            ' Key array.
            drResult = gdtbSiire.Rows.Find(Key)

            If drResult Is Nothing = False Then
                fncSiire_Nm_Get = drResult("NM").ToString
            End If

        End If

    End Function
    Private Sub txt仕入先From_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt仕入先From.DoubleClick
        '処理概要：キー情報コントロールのダブルクリック

        subタグ処理()

    End Sub

    ''' <summary>
    ''' Leaving supplier From fills or names the box and, when mblnFromTo is armed, mirrors both
    ''' code and name into To.
    ''' </summary>
    Private Sub txt仕入先From_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt仕入先From.LostFocus
        '処理概要：キー情報コントロールのフォーカスが外れた時

        mblnERR_On = False 'エラーをクリア

        mconCONTROL = Me.ActiveControl

        If mblnChk_Cancel = False And txt仕入先From.NnsErrValue = False Then

            If txt仕入先From.Text = Nothing Then
                txt仕入先From.Text = gudt項目Data(C_仕入先).mlngInitFrom

                ' A default value is named, but the TxtIn event is not raised for it, unlike a
                ' typed value.
                lbl仕入先NmFrom.Text = fncSiire_Nm_Get(txt仕入先From.Text)

                mblnERR_On = True
            Else
                lbl仕入先NmFrom.Text = fncSiire_Nm_Get(txt仕入先From.Text)

                ' Raises TxtIn with 13, the same value that the supplier combo selection raises.
                RaiseEvent Frmプリント範囲_TxtIn(13)

            End If
            If mblnFromTo = True Then
                txt仕入先To.Text = txt仕入先From.Text
                lbl仕入先NmTo.Text = lbl仕入先NmFrom.Text
            End If

        End If

        ' Cleared outside the validation block, so an armed copy is discarded even when validation
        ' was skipped.
        mblnFromTo = False

        mblnChk_Cancel = False

        If txt仕入先From.NnsErrValue = True Then
            mblnChk_Cancel = True
            Exit Sub
        End If

    End Sub

    Private Sub txt仕入先To_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt仕入先To.DoubleClick
        '処理概要：キー情報コントロールのダブルクリック

        subタグ処理()

    End Sub

    ''' <summary>
    ''' Leaving supplier To fills or names the box, then runs the numeric From/To order check.
    ''' </summary>
    Private Sub txt仕入先To_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt仕入先To.LostFocus
        '処理概要：キー情報コントロールのフォーカスが外れた時

        mblnERR_On = False 'エラーをクリア

        mconCONTROL = Me.ActiveControl

        If mblnChk_Cancel = False And txt仕入先To.NnsErrValue = False Then

            If txt仕入先To.Text = Nothing Then
                txt仕入先To.Text = gudt項目Data(C_仕入先).mlngInitTo
                lbl仕入先NmTo.Text = fncSiire_Nm_Get(txt仕入先To.Text)
                mblnERR_On = True
            Else
                lbl仕入先NmTo.Text = fncSiire_Nm_Get(txt仕入先To.Text)
            End If

            '仕入先FromTo（いずれも入力済み）
            If CInt(txt仕入先From.Text) > CInt(txt仕入先To.Text) Then
                With gobjCommDB
                    txt仕入先To.Focus()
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

        If txt仕入先To.NnsErrValue = True Then
            mblnChk_Cancel = True
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' The supplier copy is armed by Home as well as Enter, with the same non-empty and non-"0"
    ''' conditions.
    ''' </summary>
    Private Sub txt仕入先From_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt仕入先From.KeyDown
        '処理概要：キー情報コントロールキー押下時
        If gudt項目Data(C_仕入先).mintCopyFlag = 1 Then
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Home Then
                If txt仕入先From.Text <> Nothing Then
                    If txt仕入先From.Text <> "0" Then
                        mblnFromTo = True

                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Runs free selection for flags 10 and 11. Otherwise it tags the control 13 only while the To
    ''' box is not locked.
    ''' </summary>
    Private Sub lbl仕入先_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lbl仕入先.MouseClick
        '処理概要：キー情報ラベルマウスボタンクリック

        If gudt項目Data(C_仕入先).mintFlag = 10 Or gudt項目Data(C_仕入先).mintFlag = 11 Then
            Sub仕入先自由選択()

        Else
            If gudt項目Data(C_仕入先).mintToTxtFlag = 0 Then
                Me.ActiveControl.Tag = 13
                subタグ処理()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Unlike the register combo, gdtbSiire is not reloaded before opening, so the list reflects
    ''' the table as it was last filled.
    ''' </summary>
    Private Sub cbo仕入先From_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo仕入先from.DropDown
        '処理概要：コンボボックス表示

        cbo仕入先from.SetBounds(gudt項目Data(C_仕入先).mintPosX + C_Left_A, gudt項目Data(C_仕入先).mintPosY, C_ComboBoxWidth, C_ComboBoxHeight)
        cbo仕入先from.MaxDropDownItems = 10
    End Sub

    ''' <summary>
    ''' Restores the 20x20 resting size and moves focus to the supplier To box.
    ''' </summary>
    Private Sub cbo仕入先From_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo仕入先from.DropDownClosed
        '処理概要：コンボボックス非表示

        cbo仕入先from.SetBounds(gudt項目Data(C_仕入先).mintPosX + C_Left_B, gudt項目Data(C_仕入先).mintPosY, 20, 20)
        cbo仕入先from.Refresh()

        txt仕入先To.Focus()

    End Sub
    Private Sub cbo仕入先To_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo仕入先To.DropDown
        '処理概要：コンボボックス表示

        cbo仕入先To.SetBounds(gudt項目Data(C_仕入先).mintPosX + C_Left_D, gudt項目Data(C_仕入先).mintPosY, C_ComboBoxWidth, C_ComboBoxHeight)
        cbo仕入先To.MaxDropDownItems = 10
    End Sub

    ''' <summary>
    ''' Shrinks the combo, then steps from the To box to the next control in tab order, so To's
    ''' validation runs.
    ''' </summary>
    Private Sub cbo仕入先To_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo仕入先To.DropDownClosed
        '処理概要：コンボボックス非表示

        cbo仕入先To.SetBounds(gudt項目Data(C_仕入先).mintPosX + C_Left_E, gudt項目Data(C_仕入先).mintPosY, 20, 20)
        cbo仕入先To.Refresh()

        txt仕入先To.Focus()

        Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
    End Sub

    ''' <summary>
    ''' Fills From from the chosen gdtbSiire row, assuming that combo items follow the table's row
    ''' order.
    ''' </summary>
    Private Sub cbo仕入先From_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo仕入先from.SelectionChangeCommitted
        '処理概要：コンボボックス値変更

        Dim drwDataRow As DataRow

        drwDataRow = gdtbSiire.Rows(cbo仕入先from.SelectedIndex)

        ' "###0" drops leading zeros: a CD of "0042" shows as "42".
        txt仕入先From.Text = Format(CInt(drwDataRow("CD")), "###0")
        lbl仕入先NmFrom.Text = drwDataRow("NM")


        RaiseEvent Frmプリント範囲_TxtIn(13)

        '項目数が１つの時、コピー
        If gudt項目Data(C_仕入先).mintCopyFlag = 1 Then
            txt仕入先To.Text = txt仕入先From.Text
            lbl仕入先NmTo.Text = lbl仕入先NmFrom.Text
        End If
    End Sub

    ''' <summary>
    ''' Fills To from the chosen row and returns focus to the To box so it will be validated on
    ''' leaving.
    ''' </summary>
    Private Sub cbo仕入先To_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo仕入先To.SelectionChangeCommitted
        '処理概要：コンボボックス値変更

        Dim drwDataRow As DataRow

        drwDataRow = gdtbSiire.Rows(cbo仕入先To.SelectedIndex)

        txt仕入先To.Text = Format(CInt(drwDataRow("CD")), "###0")
        lbl仕入先NmTo.Text = drwDataRow("NM")

        txt仕入先To.Focus()

    End Sub

#End Region

#Region "年月"

    Private Sub txt年月From_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt年月From.DoubleClick
        '処理概要：キー情報コントロールのダブルクリック

        subタグ処理()

    End Sub

    ''' <summary>
    ''' Normalizes the year-month From value and derives the date range from it.
    ''' </summary>
    Private Sub txt年月From_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt年月From.LostFocus
        '処理概要：キー情報コントロールのフォーカスが外れた時

        mblnERR_On = False 'エラーをクリア
        mconCONTROL = Me.ActiveControl

        If mblnChk_Cancel = False And txt年月From.NnsErrValue = False Then

            If txt年月From.Text = Nothing Then
                ' The default is the year-month part of gintSTART_Date: 20240315 / 100 gives
                ' 202403.15, Int gives 202403, and the result is "2024/03".
                txt年月From.Text = Format$(Int(gintSTART_Date / 100), "0000/00")

                txt年月From.Focus()
                mblnERR_On = True

            Else

                ' While the To box is unlocked (flag 0), To mirrors From before normalization, and
                ' it is set again below after normalization.
                If gudt項目Data(C_年月).mintToTxtFlag = 0 Then
                    txt年月To.Text = txt年月From.Text
                End If
                mblnERR_On = False
            End If

            ' Short input is completed from the current year by FncDate_Disp; for example, "3"
            ' typed in 2024 becomes "2024/03".
            txt年月From.Text = FncDate_Disp(Replace(txt年月From.Text, "/", ""))

            ' Reads both year-month boxes, so To must already hold a number here.
            Call subSYyyyMm_To_SDate()

            ' Copies the normalized From into the unlocked To box and recomputes the end date.
            If gudt項目Data(C_年月).mintToTxtFlag = 0 Then
                txt年月To.Text = txt年月From.Text
                subEYyyyMm_To_EDate()
            End If

            If mblnFromTo = True Then
                txt年月To.Text = txt年月From.Text
                lbl年月NmTo.Text = lbl年月NmFrom.Text
            End If

            mblnFromTo = False

        End If

        mblnChk_Cancel = False

        If txt年月From.NnsErrValue = True Then
            mblnChk_Cancel = True
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Arms the copy only when the value, with day 01 appended, forms a valid date.
    ''' </summary>
    Private Sub txt年月From_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt年月From.KeyDown
        '処理概要：キー情報コントロールキー押下時

        If gudt項目Data(C_年月).mintCopyFlag = 1 Then
            If e.KeyCode = Keys.Enter Then
                If txt年月From.Text <> Nothing Then
                    ' Removing "/" and appending day 01 turns "1234/05" into "1234/05/01" for
                    ' IsDate, so only a valid year-month arms the copy. CInt throws if the rest is
                    ' not numeric.
                    If IsDate(Format(CInt(Replace(txt年月From.Text, "/", "")) * 100 + 1, "0000/00/00")) = True Then
                        mblnFromTo = True
                    End If
                End If
            End If
        End If

    End Sub

    Private Sub txt年月to_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt年月To.DoubleClick
        '処理概要：キー情報コントロールのダブルクリック

        subタグ処理()

    End Sub

    ''' <summary>
    ''' Normalizes the To year-month, recomputes the end date, then checks that From does not exceed
    ''' To.
    ''' </summary>
    Private Sub txt年月To_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt年月To.LostFocus
        '処理概要：キー情報コントロールのフォーカスが外れた時

        mblnERR_On = False 'エラーをクリア
        mconCONTROL = Me.ActiveControl

        If mblnChk_Cancel = False And txt年月To.NnsErrValue = False Then

            If txt年月To.Text = Nothing Then
                txt年月To.Text = Format$(Int(gintSTART_Date / 100), "0000/00")

                txt年月To.Focus()
                mblnERR_On = True
            Else
                mblnERR_On = False
            End If

            txt年月To.Text = FncDate_Disp(Replace(txt年月To.Text, "/", ""))
            subEYyyyMm_To_EDate()

            ' With the slash removed, the values are six-digit yyyymm numbers, so a numeric
            ' comparison matches calendar order: 202312 < 202401.
            If CInt(Replace(txt年月From.Text, "/", "")) > CInt(Replace(txt年月To.Text, "/", "")) Then
                With gobjCommDB

                    txt年月To.Focus()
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

        If txt年月To.NnsErrValue = True Then
            mblnChk_Cancel = True
            Exit Sub
        End If

    End Sub
    ''' <summary>
    ''' Tags the active control 3 unless the To box is locked. No further processing happens here.
    ''' </summary>
    Private Sub lbl年月_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lbl年月.MouseClick
        '処理概要：キー情報ラベルマウスボタンクリック
        If gudt項目Data(C_年月).mintToTxtFlag = 1 Then
            Exit Sub
        Else
            Me.ActiveControl.Tag = 3
        End If

    End Sub

    ''' <summary>
    ''' A click on either year-month combo runs subタグ処理, using whatever Tag the active control
    ''' currently holds.
    ''' </summary>
    Private Sub cbo年月From_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo年月From.Click
        '処理概要：コンボボックス表示
        subタグ処理()
    End Sub
    Private Sub cbo年月To_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo年月To.Click
        '処理概要：コンボボックス表示
        subタグ処理()
    End Sub
    ''' <summary>
    ''' Sends both year-month values to gobj日付管理 and shows the start date it computes as
    ''' "0000/00/00" in the date From box.
    ''' </summary>
    Public Sub subSYyyyMm_To_SDate()
        '処理概要：年月シートから開始値に変換
        '開らく日付日のセット

        gobj日付管理.mintStart年月度 = CInt(Replace(txt年月From.Text, "/", ""))
        gobj日付管理.mintEnd年月度 = CInt(Replace(txt年月To.Text, "/", ""))

        ' Fnc年月範囲取得 fills mintStart月日付 and mintEnd月日付 from the two year-month fields set above.
        ' Those fields must be set first.
        Call gobj日付管理.Fnc年月範囲取得()

        txt日付From.Text = Format$(gobj日付管理.mintStart月日付, "0000/00/00")
        txt日付From.Refresh()

    End Sub

    ''' <summary>
    ''' Works like subSYyyyMm_To_SDate but writes the computed end date into the date To box.
    ''' </summary>
    Public Sub subEYyyyMm_To_EDate()
        '処理概要：年月シートから終了値に変換
        '開らく日付日のセット

        gobj日付管理.mintStart年月度 = CInt(Replace(txt年月From.Text, "/", ""))
        gobj日付管理.mintEnd年月度 = CInt(Replace(txt年月To.Text, "/", ""))

        Call gobj日付管理.Fnc年月範囲取得()

        txt日付To.Text = Format$(gobj日付管理.mintEnd月日付, "0000/00/00")
        txt日付To.Refresh()

    End Sub

    ''' <summary>
    ''' Completes a slash-free year-month from the current year and returns it as "yyyy/MM".
    ''' </summary>
    Private Function FncDate_Disp(ByVal strInDate As String) As String
        '処理概要：日付変換
        'パラメタ：strInData  変換したい日付
        '復帰値　：FncDate_Disp 変換後の日付

        Dim intYyyyMM As Integer
        Dim strSysDate As String

        FncDate_Disp = ""

        ' Only the year part of this string is used to complete short input.
        strSysDate = Format(Now, "yyyy/MM")

        If strInDate = "" Then
            FncDate_Disp = strSysDate
        Else
            Select Case Len(strInDate)
                ' For 1 or 2 digits, the current year is placed in front: in 2024, "3" gives
                ' 202403.
                Case 1, 2
                    intYyyyMM = CInt(strSysDate.Substring(0, 4)) * 100 + CInt(strInDate)
                ' For 3 or 4 digits, the century is placed in front: "2403" gives 20*10000 + 2403
                ' = 202403.
                Case 3, 4
                    intYyyyMM = CInt(strSysDate.Substring(0, 2)) * 10000 + CInt(strInDate)
                ' For 5 digits, only the first digit of the year is placed in front: "02403" gives
                ' 2*100000 + 2403 = 202403.
                Case 5
                    intYyyyMM = CInt(strSysDate.Substring(0, 1)) * 100000 + CInt(strInDate)
                Case 6
                    intYyyyMM = CInt(strInDate)
                ' Input longer than six digits leaves intYyyyMM at 0, which formats as "0000/00".
                ' CInt throws on non-digits.
                Case Else
            End Select
        End If

        ' The numeric format inserts the slash literally: 202403 becomes "2024/03".
        FncDate_Disp = Format(intYyyyMM, "0000/00")

    End Function

#End Region

#Region "日付"

    Private Sub txt日付From_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt日付From.DoubleClick
        '処理概要：キー情報コントロールのダブルクリック

        subタグ処理()

    End Sub

    ''' <summary>
    ''' Leaving date From fills a default and handles an armed copy into To. There is no range check
    ''' on this side.
    ''' </summary>
    Private Sub txt日付From_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt日付From.LostFocus
        '処理概要：キー情報コントロールのフォーカスが外れた時

        mblnERR_On = False 'エラーをクリア

        mconCONTROL = Me.ActiveControl

        If mblnChk_Cancel = False And txt日付From.NnsErrValue = False Then

            If txt日付From.Text = Nothing Then
                ' The default is gintSTART_Date in full: 20240315 becomes "2024/03/15".
                txt日付From.Text = Format$(gintSTART_Date, "0000/00/00")

                txt日付From.Focus()
                mblnERR_On = True
            Else
                mblnERR_On = False
            End If

            ' The armed copy mirrors both the date and its label into the To side.
            If mblnFromTo = True Then
                txt日付To.Text = txt日付From.Text
                lbl日付NmTo.Text = lbl日付NmFrom.Text
            End If

            mblnFromTo = False

        End If

        mblnChk_Cancel = False

        If txt日付From.NnsErrValue = True Then
            mblnChk_Cancel = True
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Arms the date copy when the slash-free value is non-zero; CInt throws on text that is not
    ''' numeric.
    ''' </summary>
    Private Sub txt日付From_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt日付From.KeyDown
        '処理概要：キー情報コントロールキー押下時

        If gudt項目Data(C_日付).mintCopyFlag = 1 Then
            If e.KeyCode = Keys.Enter Then
                If txt日付From.Text <> Nothing Then
                    If CInt(Replace(txt日付From.Text, "/", "")) <> 0 Then
                        mblnFromTo = True
                    End If
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Leaving date To fills a default, then compares the two dates as eight-digit yyyymmdd
    ''' numbers.
    ''' </summary>
    Private Sub txt日付To_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt日付To.LostFocus
        '処理概要：キー情報コントロールのフォーカスが外れた時

        mblnERR_On = False 'エラーをクリア

        mconCONTROL = Me.ActiveControl

        If mblnChk_Cancel = False And txt日付To.NnsErrValue = False Then

            If txt日付To.Text = Nothing Then
                txt日付To.Text = Format$(gintSTART_Date, "0000/00/00")

                txt日付To.Focus()
                mblnERR_On = True

            Else
                mblnERR_On = False

            End If

            ' Fixed-width digits keep numeric order equal to date order: 20240131 < 20240201.
            If CInt(Replace(txt日付From.Text, "/", "")) > CInt(Replace(txt日付To.Text, "/", "")) Then
                With gobjCommDB

                    txt日付To.Focus()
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

        If txt日付To.NnsErrValue = True Then
            mblnChk_Cancel = True
            Exit Sub
        End If

    End Sub
    Private Sub txt日付to_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt日付To.DoubleClick
        '処理概要：キー情報コントロールのダブルクリック

        subタグ処理()

    End Sub

    ''' <summary>
    ''' Tags the active control 5 unless the date To box is locked by mintToTxtFlag = 1.
    ''' </summary>
    Private Sub lbl日付_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lbl日付.MouseClick
        '処理概要：キー情報ラベルマウスボタンクリック

        If gudt項目Data(C_日付).mintToTxtFlag = 1 Then
            Exit Sub
        Else
            Me.ActiveControl.Tag = 5
        End If

    End Sub

    ''' <summary>
    ''' Opening either date combo runs subタグ処理 for the currently active control.
    ''' </summary>
    Private Sub cbo日付From_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo日付From.Click
        '処理概要：コンボボックス表示
        subタグ処理()
    End Sub
    Private Sub cbo日付To_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo日付To.Click
        '処理概要：コンボボックス表示
        subタグ処理()
    End Sub
#End Region


#Region "分類"

    ''' <summary>
    ''' Works like fncSiire_Nm_Get against gdtbBunri: it returns "" unless the item is in lookup
    ''' mode and the key is found.
    ''' </summary>
    Public Function fncBunri_Nm_Get(ByVal intCd As Integer) As String
        '処理概要：コード名を取得
        '引数　　：分類コード
        '戻り値　：名称

        Dim Key(0) As Object
        Dim drResult As DataRow

        fncBunri_Nm_Get = ""

        If gudt項目Data(C_分類).mintFlag = 1 Then

            Key(0) = intCd
            ' Find requires a single-column primary key on gdtbBunri.
            drResult = gdtbBunri.Rows.Find(Key)

            If drResult Is Nothing = False Then
                fncBunri_Nm_Get = drResult("NM").ToString
            End If
        End If

    End Function
    ''' <summary>
    ''' Double-clicking the classification From box runs subタグ処理 for the active control.
    ''' </summary>
    Private Sub txt分類From_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt分類From.DoubleClick
        '処理概要：キー情報コントロールのダブルクリック

        subタグ処理()

    End Sub

#End Region

End Class
