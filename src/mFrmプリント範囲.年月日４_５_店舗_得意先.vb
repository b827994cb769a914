' Handles the range fields of the print-range form: two date ranges, a store range and a customer
' range, each a From/To text box pair with an optional drop-down list and a name label. Pressing
' Enter in a From box while the field's copy flag is on sets mblnFromTo, and that box's LostFocus
' then copies its value and name into the To box and clears the flag. Each To box's LostFocus
' fills an empty value with a default and then compares From with To, showing message 16 through
' CntFP and setting mblnERR_On when From is larger. Every LostFocus handler stores the active
' control in mconCONTROL and skips its checks while mblnChk_Cancel is set or the box reports
' NnsErrValue. On exit it sets mblnChk_Cancel again from that box's NnsErrValue, so the flag
' carries into whichever LostFocus handler runs next. Names come from fncTenpo_Nm_Get and
' fnckmf_Nm_Get, and clicking a caption either starts a free-selection routine or passes a tag
' number to subタグ処理.
Option Strict Off
Option Explicit On

Imports System.Data
Imports System.Data.OleDb
Imports Oracle.DataAccess.Client

Partial Public Class mFrmプリント範囲
    Inherits System.Windows.Forms.Form

#Region "年月日４(From)入力処理"
    ''' <summary>
    ''' Double-clicking defers to subタグ処理 and changes none of this form's flags. The other
    ''' double-click and combo-click handlers in this file work the same way.
    ''' </summary>
    Private Sub txt年月日４From_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt年月日４From.DoubleClick
        Call subタグ処理()
    End Sub

    ''' <summary>
    ''' Fills a blank date with the start date and applies a pending From-to-To copy. It does no
    ''' range check; that happens when the To box loses focus.
    ''' </summary>
    Private Sub txt年月日４From_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt年月日４From.LostFocus

        mblnERR_On = False 'エラーフラグ初期化
        ' Stores the control the form reports as active at this point, for use by code outside
        ' this handler.
        mconCONTROL = Me.ActiveControl

        ' The empty Then branch skips all checks when the previous handler left mblnChk_Cancel set
        ' or this box itself flags an input error.
        If mblnChk_Cancel = True Or txt年月日４From.NnsErrValue = True Then
        Else

            If txt年月日４From.Text = vbNullString Then
                ' Format with the mask "0000/00/00" inserts slashes after the fourth and sixth
                ' digits of the eight-digit start-date number. For example, 12345678 becomes
                ' "1234/56/78".
                txt年月日４From.Text = Format(gintSTART_Date, "0000/00/00")
                ' Returns focus to this box and sets the error flag, so a blank date counts as an
                ' error even after it has been filled in.
                txt年月日４From.Focus()
                mblnERR_On = True
            Else
                mblnERR_On = False
            End If

            ' mblnFromTo is set only by this box's KeyDown handler, so the copy happens only after
            ' an Enter keypress. The name label is copied along with the value.
            If mblnFromTo = True Then
                txt年月日４To.Text = txt年月日４From.Text
                lbl年月日４NmTo.Text = lbl年月日４NmFrom.Text
            End If

            ' This reset sits inside the Else branch. If the checks are skipped, a pending copy
            ' flag survives until the next time they run.
            mblnFromTo = False

        End If

        ' Clears the cancel flag, then sets it again only if this box still reports an error. This
        ' makes the next LostFocus handler skip its checks once.
        mblnChk_Cancel = False
        If txt年月日４From.NnsErrValue = True Then mblnChk_Cancel = True


    End Sub

    Private Sub txt年月日４From_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt年月日４From.KeyDown
        ' Enter arms the copy only for a non-blank, non-zero date and only when the field's copy
        ' flag is 1. Removing the slashes turns "0000/00/00" into 0, which does not arm it.
        If gudt項目Data(C_年月日４).mintCopyFlag = 1 Then
            If e.KeyCode = Keys.Enter And txt年月日４From.Text <> vbNullString Then
                If CInt(Replace(txt年月日４From.Text, "/", "")) <> 0 Then
                    mblnFromTo = True
                End If
            End If
        End If
    End Sub
#End Region

#Region "年月日４(To)入力処理"
    ''' <summary>
    ''' Fills a blank To date with the start date and then checks that the range is not reversed.
    ''' </summary>
    Private Sub txt年月日４To_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt年月日４To.LostFocus

        mblnERR_On = False 'エラーフラグ初期化
        mconCONTROL = Me.ActiveControl

        If mblnChk_Cancel = True Or txt年月日４To.NnsErrValue = True Then
        Else

            If txt年月日４To.Text = vbNullString Then
                txt年月日４To.Text = Format(gintSTART_Date, "0000/00/00")
                txt年月日４To.Focus()
                mblnERR_On = True
            Else
                mblnERR_On = False
            End If

            ' Removing the slashes turns each date into an eight-digit integer ordered by year,
            ' then month, then day. For example, "1234/05/06" becomes 12340506, so plain integer
            ' comparison matches date order.
            If CInt(Replace(txt年月日４From.Text, "/", "")) > CInt(Replace(txt年月日４To.Text, "/", "")) Then
                With gobjCommDB
                    txt年月日４To.Focus()
                    ' The message text is replaced only when FncGET_MSG returns True. Otherwise
                    ' cntsubFP_Disp(5) shows whatever mcntFPstrMsg already holds.
                    If .FncGET_MSG(16, 16) = True Then CntFP.mcntFPstrMsg = .mstrMsg_1
                    Call CntFP.cntsubFP_Disp(5)
                    mblnERR_On = True
                End With
            Else
                ' When the range is in order, an empty message is displayed, which clears any
                ' earlier range error.
                CntFP.mcntFPstrMsg = ""
                Call CntFP.cntsubFP_Disp(5)
                mblnERR_On = False
            End If
        End If

        mblnChk_Cancel = False
        If txt年月日４To.NnsErrValue = True Then mblnChk_Cancel = True

    End Sub

    Private Sub txt年月日４to_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt年月日４To.DoubleClick
        Call subタグ処理()
    End Sub
#End Region

#Region "年月日４ラベルマウスクリック処理"
    Private Sub lbl年月日４_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lbl年月日４.MouseClick
        ' Sets the active control's Tag to 20 unless the field's mintToTxtFlag is 1. No further
        ' processing is called from here.
        If gudt項目Data(C_年月日４).mintToTxtFlag <> 1 Then
            Me.ActiveControl.Tag = 20
        End If
    End Sub
#End Region

#Region "年月日４コンボリストFromエンターキー処理"

    ''' <summary>
    ''' Clicking the From combo defers to subタグ処理.
    ''' </summary>
    Private Sub cbo年月日４From_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo年月日４From.Click
        Call subタグ処理()

    End Sub

#End Region

#Region "年月日４コンボリストToエンターキー処理"

    Private Sub cbo年月日４To_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo年月日４To.Click
        Call subタグ処理()

    End Sub
#End Region


#Region "年月日５(From)入力処理"
    Private Sub txt年月日５From_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt年月日５From.DoubleClick
        Call subタグ処理()
    End Sub

    ''' <summary>
    ''' Same steps as the 年月日４ From handler, applied to the 年月日５ controls.
    ''' </summary>
    Private Sub txt年月日５From_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt年月日５From.LostFocus

        mblnERR_On = False 'エラーフラグ初期化
        mconCONTROL = Me.ActiveControl

        If mblnChk_Cancel = True Or txt年月日５From.NnsErrValue = True Then
        Else

            If txt年月日５From.Text = vbNullString Then
                txt年月日５From.Text = Format(gintSTART_Date, "0000/00/00")
                txt年月日５From.Focus()
                mblnERR_On = True
            Else
                mblnERR_On = False
            End If

            ' Copies value and name label to the To box only after an Enter keypress armed
            ' mblnFromTo.
            If mblnFromTo = True Then
                txt年月日５To.Text = txt年月日５From.Text
                lbl年月日５NmTo.Text = lbl年月日５NmFrom.Text
            End If

            mblnFromTo = False
        End If
        mblnChk_Cancel = False
        If txt年月日５From.NnsErrValue = True Then mblnChk_Cancel = True


    End Sub

    Private Sub txt年月日５From_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt年月日５From.KeyDown
        ' Uses the 年月日５ entry of gudt項目Data for the copy flag, separately from 年月日４.
        If gudt項目Data(C_年月日５).mintCopyFlag = 1 Then
            If e.KeyCode = Keys.Enter And txt年月日５From.Text <> vbNullString Then
                If CInt(Replace(txt年月日５From.Text, "/", "")) <> 0 Then
                    mblnFromTo = True
                End If
            End If
        End If
    End Sub
#End Region

#Region "年月日５(To)入力処理"
    ''' <summary>
    ''' Same blank-fill and reversed-range check as the 年月日４ To handler.
    ''' </summary>
    Private Sub txt年月日５To_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt年月日５To.LostFocus

        mblnERR_On = False 'エラーフラグ初期化
        mconCONTROL = Me.ActiveControl

        If mblnChk_Cancel = True Or txt年月日５To.NnsErrValue = True Then
        Else

            If txt年月日５To.Text = vbNullString Then
                txt年月日５To.Text = Format(gintSTART_Date, "0000/00/00")
                txt年月日５To.Focus()
                mblnERR_On = True
            Else
                mblnERR_On = False
            End If

            ' Compares the eight-digit integer forms of From and To, as in the 年月日４ check.
            If CInt(Replace(txt年月日５From.Text, "/", "")) > CInt(Replace(txt年月日５To.Text, "/", "")) Then
                With gobjCommDB
                    txt年月日５To.Focus()
                    If .FncGET_MSG(16, 16) = True Then CntFP.mcntFPstrMsg = .mstrMsg_1
                    Call CntFP.cntsubFP_Disp(5)
                    mblnERR_On = True
                End With
            Else
                CntFP.mcntFPstrMsg = ""
                Call CntFP.cntsubFP_Disp(5)
                mblnERR_On = False
            End If

        End If
        mblnChk_Cancel = False
        If txt年月日５To.NnsErrValue = True Then mblnChk_Cancel = True


    End Sub

    Private Sub txt年月日５to_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt年月日５To.DoubleClick
        Call subタグ処理()
    End Sub
#End Region

#Region "年月日５ラベルマウスクリック処理"
    Private Sub lbl年月日５_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lbl年月日５.MouseClick
        ' Sets Tag 20 on the active control when mintToTxtFlag is not 1, as in the 年月日４ label
        ' handler.
        If gudt項目Data(C_年月日５).mintToTxtFlag <> 1 Then
            Me.ActiveControl.Tag = 20
        End If
    End Sub
#End Region

#Region "年月日５コンボリストFromエンターキー処理"

    Private Sub cbo年月日５From_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo年月日５From.Click
        Call subタグ処理()

    End Sub

#End Region

#Region "年月日５コンボリストToエンターキー処理"

    Private Sub cbo年月日５To_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo年月日５To.Click
        Call subタグ処理()

    End Sub
#End Region

    ''' <summary>
    ''' Returns the store name for a code, or an empty string when no list is loaded, the source
    ''' type is unrecognised or the code is absent.
    ''' </summary>
    Public Function fncTenpo_Nm_Get(ByVal intCd As Integer) As String

        Dim obj(0) As Object
        Dim dr As DataRow = Nothing

        fncTenpo_Nm_Get = ""

        With gudt項目Data(C_店舗)

            ' mintFlag 0 or below means no store list was loaded, so the result stays empty.
            If .mintFlag > 0 Then 'コンボセット無しはスルー

                ' Rows.Find takes an array of key values. A one-element array matches a
                ' single-column primary key on the store table.
                obj(0) = intCd

                ' mintHome chooses the table: 3 uses gdtbTenpo and 1003 uses gdtbTenpoS. Any other
                ' value leaves dr as Nothing, and the result stays empty.
                Select Case .mintHome
                    Case 3      '項目設定テーブルの店舗参照先が１～２の時

                        dr = gdtbTenpo.Rows.Find(obj)
                    Case 1003       '項目設定テーブルの店舗参照先が１０１～１０２ 

                        dr = gdtbTenpoS.Rows.Find(obj)
                End Select

                ' If the code is not found, the empty result set at the start is returned.
                If Not dr Is Nothing Then
                    fncTenpo_Nm_Get = dr("NM").ToString()
                End If

            End If
        End With

    End Function


#Region "店舗１From入力処理"
    Private Sub txt店舗From_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt店舗From.DoubleClick
        Call subタグ処理()
    End Sub
    ''' <summary>
    ''' Fills a blank store code with the configured initial From value and refreshes the name
    ''' label. It applies a pending copy but does no range check.
    ''' </summary>
    Private Sub txt店舗From_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt店舗From.LostFocus

        mblnERR_On = False 'エラーフラグ初期化
        mconCONTROL = Me.ActiveControl

        If mblnChk_Cancel = True Or txt店舗From.NnsErrValue = True Then
        Else

            If txt店舗From.Text = vbNullString Then
                ' Unlike the date boxes, a blank store From is refilled and flagged as an error,
                ' but focus is not forced back to it.
                txt店舗From.Text = gudt項目Data(C_店舗).mlngInitFrom
                lbl店舗NmFrom.Text = fncTenpo_Nm_Get(txt店舗From.Text)
                mblnERR_On = True
            Else
                ' The name is looked up from the text; an unknown code leaves the label blank.
                lbl店舗NmFrom.Text = fncTenpo_Nm_Get(txt店舗From.Text)
            End If

            ' Copies code and name into the To box when Enter armed the copy.
            If mblnFromTo = True Then
                txt店舗To.Text = txt店舗From.Text
                lbl店舗NmTo.Text = lbl店舗NmFrom.Text
            End If

        End If
        ' This reset sits outside the check block, so a pending copy is dropped even when the
        ' checks are skipped. The date handlers behave differently.
        mblnFromTo = False

        mblnChk_Cancel = False
        If txt店舗From.NnsErrValue = True Then mblnChk_Cancel = True

    End Sub

#End Region

#Region "店舗１To入力処理"
    Private Sub txt店舗To_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt店舗To.DoubleClick
        Call subタグ処理()
    End Sub
    ''' <summary>
    ''' Fills a blank To code with the initial To value, refreshes its name and, unless
    ''' gblnTENPO_NOChk is set, rejects a From code above the To code.
    ''' </summary>
    Private Sub txt店舗To_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt店舗To.LostFocus

        mblnERR_On = False 'エラーフラグ初期化
        mconCONTROL = Me.ActiveControl

        If mblnChk_Cancel = True Or txt店舗To.NnsErrValue = True Then
        Else

            If txt店舗To.Text = vbNullString Then
                ' A blank To code is replaced with mlngInitTo, focus is returned and the error
                ' flag is set.
                txt店舗To.Text = gudt項目Data(C_店舗).mlngInitTo
                lbl店舗NmTo.Text = fncTenpo_Nm_Get(txt店舗To.Text)
                txt店舗To.Focus()
                mblnERR_On = True
            Else
                lbl店舗NmTo.Text = fncTenpo_Nm_Get(txt店舗To.Text)
            End If

            ' When gblnTENPO_NOChk is True, any order of From and To is accepted and no message is
            ' shown or cleared.
            If gblnTENPO_NOChk = False Then

                ' Compares the codes as integers. For example, "9" and "10" compare as 9 and 10,
                ' not as text.
                If CInt(txt店舗From.Text) > CInt(txt店舗To.Text) Then
                    With gobjCommDB
                        txt店舗To.Focus()
                        If .FncGET_MSG(16, 16) = True Then CntFP.mcntFPstrMsg = .mstrMsg_1
                        Call CntFP.cntsubFP_Disp(5)
                        mblnERR_On = True
                    End With
                Else
                    CntFP.mcntFPstrMsg = ""
                    Call CntFP.cntsubFP_Disp(5)
                    mblnERR_On = False
                End If

            End If

        End If

        mblnChk_Cancel = False
        If txt店舗To.NnsErrValue = True Then mblnChk_Cancel = True

    End Sub
    ''' <summary>
    ''' Arms the From-to-To copy on Enter when the copy flag is on and the box is neither blank nor
    ''' exactly the text "0".
    ''' </summary>
    Private Sub txt店舗From_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt店舗From.KeyDown
        'コピーフラグオンなら
        If gudt項目Data(C_店舗).mintCopyFlag = 1 Then

            If e.KeyCode = Keys.Enter Then
                If txt店舗From.Text = vbNullString Then Exit Sub
                ' Only the literal text "0" is excluded. Other forms of zero, such as "00", still
                ' arm the copy.
                If txt店舗From.Text <> "0" Then
                    mblnFromTo = True
                End If
            End If
        End If
    End Sub
#End Region

#Region "店舗１ラベルマウスクリック処理"
    Private Sub lbl店舗_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lbl店舗.MouseClick
        ' Clicking the store caption does anything only when gintIni処理店舗 equals 99999.
        If gintIni処理店舗 = 99999 Then


            'コンボセット１０、１１の時（自由選択）
            If gudt項目Data(C_店舗).mintFlag = 10 Or gudt項目Data(C_店舗).mintFlag = 11 Then
                ' mintFlag 10 or 11 opens the free-selection dialog instead of the tag route.
                Sub店舗自由選択()
            Else
                If gudt項目Data(C_店舗).mintToTxtFlag = 0 Then

                    ' Tag 1 on the active control is set before subタグ処理 runs, so that routine sees
                    ' this value.
                    Me.ActiveControl.Tag = 1
                    Call subタグ処理()
                End If
            End If
        End If
    End Sub
#End Region

#Region "店舗１コンボリストサイズセット（Fromドロップダウンオープン時）"
    Private Sub cbo店舗From_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo店舗From.DropDown
        ' While the list is open, the combo is widened to the standard combo size at its own
        ' offset, and at most 10 items are shown at once.
        cbo店舗From.SetBounds(gudt項目Data(C_店舗).mintPosX + C_Left_A, gudt項目Data(C_店舗).mintPosY, C_ComboBoxWidth, C_ComboBoxHeight)
        cbo店舗From.MaxDropDownItems = 10
    End Sub
#End Region

#Region "店舗１コンボリストサイズセット（Fromドロップダウン終了時）"
    Private Sub cbo店舗From_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo店舗From.DropDownClosed
        ' When the list closes, the combo shrinks back to a 20 by 20 button at offset C_Left_B and
        ' is redrawn.
        cbo店舗From.SetBounds(gudt項目Data(C_店舗).mintPosX + C_Left_B, gudt項目Data(C_店舗).mintPosY, 20, 20)
        cbo店舗From.Refresh()

        ' After a From choice, focus moves to the To box.
        txt店舗To.Focus()

    End Sub
#End Region

#Region "店舗１コンボリストサイズセット（Toドロップダウンオープン時）"

    Private Sub cbo店舗To_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo店舗To.DropDown
        ' The To combo opens at offset C_Left_D with the same size and item limit as the From
        ' combo.
        cbo店舗To.SetBounds(gudt項目Data(C_店舗).mintPosX + C_Left_D, gudt項目Data(C_店舗).mintPosY, C_ComboBoxWidth, C_ComboBoxHeight)
        cbo店舗To.MaxDropDownItems = 10
    End Sub
#End Region

#Region "店舗１コンボリストサイズセット（Toドロップダウン終了時）"
    Private Sub cbo店舗To_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo店舗To.DropDownClosed
        ' The closed To combo goes back to a 20 by 20 button at offset C_Left_E.
        cbo店舗To.SetBounds(gudt項目Data(C_店舗).mintPosX + C_Left_E, gudt項目Data(C_店舗).mintPosY, 20, 20)
        cbo店舗To.Refresh()

        txt店舗To.Focus()
        ' Focus goes to the To box first, and SelectNextControl then moves on past it. The result
        ' is that a To choice leaves the range field entirely.
        Call Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
    End Sub
#End Region

#Region "店舗１コンボリストFromエンターキー処理"

    ''' <summary>
    ''' Takes the chosen store from the row at the combo's selected index, so the combo items must
    ''' be in the same order as the table rows.
    ''' </summary>
    Private Sub cbo店舗From_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo店舗From.SelectionChangeCommitted
        Dim dr As DataRow = Nothing

        Select Case gudt項目Data(C_店舗).mintHome
            Case 3       '項目設定テーブルの店舗参照先が１～２の時

                ' mintHome picks the same table that fncTenpo_Nm_Get searches: 3 uses gdtbTenpo
                ' and 1003 uses gdtbTenpoS.
                dr = gdtbTenpo.Rows(cbo店舗From.SelectedIndex)
            Case 1003       '項目設定テーブルの店舗参照先が１０１～１０２ 

                dr = gdtbTenpoS.Rows(cbo店舗From.SelectedIndex)
        End Select

        ' The "####0" mask prints the code without leading zeros. For example, a CD of 7 gives
        ' "7".
        txt店舗From.Text = Format(CInt(dr("CD")), "####0")
        lbl店舗NmFrom.Text = dr("NM")

        ' With the copy flag on, a list choice copies into the To box straight away, with no Enter
        ' keypress needed.
        If gudt項目Data(C_店舗).mintCopyFlag = 1 Then
            txt店舗To.Text = txt店舗From.Text
            lbl店舗NmTo.Text = lbl店舗NmFrom.Text
        End If
    End Sub

#End Region

#Region "店舗１コンボリストToエンターキー処理"

    ''' <summary>
    ''' Sets only the To code and name from the chosen row. No range check runs here.
    ''' </summary>
    Private Sub cbo店舗To_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo店舗To.SelectionChangeCommitted
        Dim dr As DataRow = Nothing

        Select Case gudt項目Data(C_店舗).mintHome
            Case 3       '項目設定テーブルの店舗参照先が１～２の時

                dr = gdtbTenpo.Rows(cbo店舗To.SelectedIndex)
            Case 1003       '項目設定テーブルの店舗参照先が１０１～１０２ 

                dr = gdtbTenpoS.Rows(cbo店舗To.SelectedIndex)
        End Select

        txt店舗To.Text = Format(CInt(dr("CD")), "####0")
        lbl店舗NmTo.Text = dr("NM")

    End Sub
#End Region


    Private Sub txt店舗From_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt店舗From.KeyPress

    End Sub

    ''' <summary>
    ''' Sets up the shared store-selection dialog, shows it modally and, if it was confirmed, lists
    ''' the chosen store names in the From name label.
    ''' </summary>
    Public Sub Sub店舗自由選択()

        With gFrm店舗選択
            '初期化
            .gobjcommDB = gobjCommDB
            '検索対象店舗
            .mint店舗選択 = gudt項目Data(C_店舗).mintFlag
            '項目名称
            .mstr名称 = Replace(Replace(lbl店舗.Text, "*", ""), ":", "")
            '前回店舗With
            .mintTenpo_S = gudt項目Data(C_店舗).mlngInitFrom
            ' The dialog receives the configured initial range as its starting selection, along
            ' with the database object and the caption text without "*" or ":".
            .mintTenpo_E = gudt項目Data(C_店舗).mlngInitTo
            ' The flag is set on the database object just passed to the dialog, before ShowDialog
            ' runs.
            .gobjcommDB.mbln起動終了No_Log = True

            '店舗コンボセット
            .ShowDialog()

            '***********************************
            'OKボタンクリック時・・・戻り値セット
            '***********************************
            If .mblnOutFlag Then
                Dim strCd As String = ""
                Dim strNm As String = ""
                Dim inti As Integer


                ' Only the first mintTenpo_Max entries of mudtTENPO_SET are scanned, and only
                ' those marked blnTSEL are collected.
                For inti = 0 To .mintTenpo_Max - 1

                    If .mudtTENPO_SET(inti).blnTSEL = True Then
                        ' Each selected entry is added with a trailing comma. For example,
                        ' choosing codes 3 and 12 builds "3,12,". Names are trimmed and joined the
                        ' same way.
                        strCd = strCd & (Format(.mudtTENPO_SET(inti).intCd, "####0")) & ","
                        strNm = strNm & (.mudtTENPO_SET(inti).strTNM.Trim) & ","
                    End If
                Next

                ' Only the joined names are placed on the form, in lbl店舗NmFrom. If nothing was
                ' selected, the label becomes empty.
                lbl店舗NmFrom.Text = strNm
            Else


            End If
            ' Focus moves to the control after txt店舗Free whether the dialog was confirmed or
            ' cancelled.
            Me.SelectNextControl(txt店舗Free, True, True, True, True)
        End With
    End Sub
    ''' <summary>
    ''' Does the same as Sub店舗自由選択, but for the 店舗１ field, using gFrm店舗１選択, the C_店舗１ settings and
    ''' the 店舗１ labels.
    ''' </summary>
    Public Sub Sub店舗１自由選択()

        With gFrm店舗１選択
            '初期化
            .gobjcommDB = gobjCommDB
            '検索対象店舗
            .mint店舗選択 = gudt項目Data(C_店舗１).mintFlag
            '項目名称
            .mstr名称 = Replace(Replace(lbl店舗１.Text, "*", ""), ":", "")
            '前回店舗With
            .mintTenpo_S = gudt項目Data(C_店舗１).mlngInitFrom
            .mintTenpo_E = gudt項目Data(C_店舗１).mlngInitTo
            .gobjcommDB.mbln起動終了No_Log = True

            '店舗コンボセット
            .ShowDialog()

            '***********************************
            'OKボタンクリック時・・・戻り値セット
            '***********************************
            If .mblnOutFlag Then
                Dim strCd As String = ""
                Dim strNm As String = ""
                Dim inti As Integer


                For inti = 0 To .mintTenpo_Max - 1

                    If .mudtTENPO_SET(inti).blnTSEL = True Then
                        strCd = strCd & (Format(.mudtTENPO_SET(inti).intCd, "####0")) & ","
                        strNm = strNm & (.mudtTENPO_SET(inti).strTNM.Trim) & ","
                    End If
                Next

                lbl店舗１NmFrom.Text = strNm
            Else


            End If
            Me.SelectNextControl(txt店舗１Free, True, True, True, True)
        End With
    End Sub

    ''' <summary>
    ''' Returns the customer name for a code. When gintIniKmfCbo is 1 it asks gobjKmf; otherwise it
    ''' searches the loaded gdtbKmf table.
    ''' </summary>
    Public Function fnckmf_Nm_Get(ByVal lngCd As Long) As String

        Dim obj(0) As Object
        Dim dr As DataRow

        fnckmf_Nm_Get = ""

        ' The gobjKmf route sets the company and code first and reads the name only when
        ' fncKmf_Check returns True.
        If gintIniKmfCbo = 1 Then
            With gobjKmf
                .mintKaisya = gintIni会社
                .mlngCd = lngCd
                If .fncKmf_Check = True Then
                    fnckmf_Nm_Get = .mstrKmf_Name
                Else
                    fnckmf_Nm_Get = ""
                End If
            End With
        Else
            ' The table route runs only when the customer mintFlag is exactly 1, unlike the store
            ' lookup, which accepts any positive flag.
            If gudt項目Data(C_得意先).mintFlag = 1 Then 'コンボセット無しはスルー

                obj(0) = lngCd
                ' Rows.Find searches on the table's primary key. A missing code leaves the empty
                ' result in place.
                dr = gdtbKmf.Rows.Find(obj)
                If Not dr Is Nothing Then
                    fnckmf_Nm_Get = dr("NM").ToString()
                End If
            End If
        End If

    End Function
#Region "得意先From入力処理"
    Private Sub txt得意先From_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt得意先From.DoubleClick
        Call subタグ処理()
    End Sub
    ''' <summary>
    ''' Fills a blank customer code with the initial From value. A changed code can be converted
    ''' through the customer-label object before its name is looked up and Frmプリント範囲_TxtIn(19) is
    ''' raised.
    ''' </summary>
    Private Sub txt得意先From_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt得意先From.LostFocus

        mblnERR_On = False 'エラーフラグ初期化
        mconCONTROL = Me.ActiveControl

        If mblnChk_Cancel = True Or txt得意先From.NnsErrValue = True Then
        Else

            If txt得意先From.Text = vbNullString Then
                ' A blank code gets the initial value and its name and is flagged as an error.
                ' Focus is not returned to the box.
                txt得意先From.Text = gudt項目Data(C_得意先).mlngInitFrom
                lbl得意先NmFrom.Text = fnckmf_Nm_Get(txt得意先From.Text)
                mblnERR_On = True
            Else
                ' Conversion is tried only when the text differs from the initial value, a label
                ' code is configured (intKYAKU_Lable_CD > 0) and intKYAKU_EDIT_FLG is 0.
                If txt得意先From.Text <> CStr(gudt項目Data(C_得意先).mlngInitFrom) Then
                    If intKYAKU_Lable_CD > 0 Then
                        If intKYAKU_EDIT_FLG = 0 Then
                            With gobj顧客JAN
                                .mblnJAN_Check = True
                                ' Val reads leading digits and stops at the first character it
                                ' cannot parse. For example, "123X" gives 123.
                                .mlngInJAN = Val(txt得意先From.Text)
                                .mintKYAKU_Label_CD = intKYAKU_Lable_CD
                                If .Fnc顧客ラベル処理() = True Then
                                    ' When Fnc顧客ラベル処理 succeeds, the text is replaced by mlngOutJAN
                                    ' written without leading zeros, and that converted code is
                                    ' the one looked up below.
                                    txt得意先From.Text = Format(.mlngOutJAN, "#0")
                                End If
                            End With
                        End If
                    End If
                End If
                lbl得意先NmFrom.Text = fnckmf_Nm_Get(txt得意先From.Text)
                ' The event is raised only for non-blank input, after the name label has been
                ' refreshed.
                RaiseEvent Frmプリント範囲_TxtIn(19)
            End If

            ' Copies the final code, after any conversion, and its name into the To box.
            If mblnFromTo = True Then
                txt得意先To.Text = txt得意先From.Text
                lbl得意先NmTo.Text = lbl得意先NmFrom.Text
            End If
            mblnFromTo = False

        End If
        mblnChk_Cancel = False
        If txt得意先From.NnsErrValue = True Then
            mblnChk_Cancel = True
        End If

    End Sub

#End Region

#Region "得意先To入力処理"
    Private Sub txt得意先To_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt得意先To.DoubleClick
        Call subタグ処理()
    End Sub
    ''' <summary>
    ''' Fills a blank To code, applies the same optional label conversion and then rejects a range
    ''' whose From code is larger.
    ''' </summary>
    Private Sub txt得意先To_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt得意先To.LostFocus

        mblnERR_On = False 'エラーフラグ初期化
        mconCONTROL = Me.ActiveControl

        If mblnChk_Cancel = True Or txt得意先To.NnsErrValue = True Then
        Else

            If txt得意先To.Text = vbNullString Then
                txt得意先To.Text = gudt項目Data(C_得意先).mlngInitTo
                lbl得意先NmTo.Text = fnckmf_Nm_Get(txt得意先To.Text)
                mblnERR_On = True
            Else
                ' Conversion is tried only when the text differs from mlngInitTo, under the same
                ' label-code and edit-flag conditions as the From box. No TxtIn event is raised
                ' for the To box.
                If txt得意先To.Text <> CStr(gudt項目Data(C_得意先).mlngInitTo) Then
                    If intKYAKU_Lable_CD > 0 Then
                        If intKYAKU_EDIT_FLG = 0 Then
                            With gobj顧客JAN
                                .mblnJAN_Check = True
                                .mlngInJAN = Val(txt得意先To.Text)
                                .mintKYAKU_Label_CD = intKYAKU_Lable_CD
                                If .Fnc顧客ラベル処理() = True Then
                                    txt得意先To.Text = Format(.mlngOutJAN, "#0")
                                End If
                            End With
                        End If
                    End If
                End If
                lbl得意先NmTo.Text = fnckmf_Nm_Get(txt得意先To.Text)
            End If

            ' CLng allows customer codes too large for Integer. The check always runs here, unlike
            ' the store check, which gblnTENPO_NOChk can switch off.
            If CLng(txt得意先From.Text) > CLng(txt得意先To.Text) Then
                With gobjCommDB
                    txt得意先To.Focus()
                    If .FncGET_MSG(16, 16) = True Then CntFP.mcntFPstrMsg = .mstrMsg_1
                    Call CntFP.cntsubFP_Disp(5)
                    mblnERR_On = True
                End With
            Else
                CntFP.mcntFPstrMsg = ""
                Call CntFP.cntsubFP_Disp(5)
                mblnERR_On = False
            End If

        End If
        mblnChk_Cancel = False
        If txt得意先To.NnsErrValue = True Then
            mblnChk_Cancel = True
        End If

    End Sub
    ''' <summary>
    ''' Arms the From-to-To copy on Enter, under the same rules as the store field: copy flag 1 and
    ''' text neither blank nor exactly "0".
    ''' </summary>
    Private Sub txt得意先From_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt得意先From.KeyDown

        If gudt項目Data(C_得意先).mintCopyFlag = 1 Then
            If e.KeyCode = Keys.Enter Then
                If txt得意先From.Text = vbNullString Then Exit Sub
                If txt得意先From.Text <> "0" Then
                    mblnFromTo = True
                End If
            End If
        End If
    End Sub
#End Region

#Region "得意先ラベルマウスクリック処理"
    ''' <summary>
    ''' Clicking the customer caption is not gated by gintIni処理店舗. mintFlag 10 or 11 calls
    ''' Sub得意先自由選択.
    ''' </summary>
    Private Sub lbl得意先_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lbl得意先.MouseClick
        If gudt項目Data(C_得意先).mintFlag = 10 Or gudt項目Data(C_得意先).mintFlag = 11 Then

            Sub得意先自由選択()
        Else
            If gudt項目Data(C_得意先).mintToTxtFlag = 0 Then

                ' Otherwise, when mintToTxtFlag is 0, Tag 19 is set on the active control before
                ' subタグ処理 runs.
                Me.ActiveControl.Tag = 19
                Call subタグ処理()
            End If
        End If
    End Sub
#End Region

#Region "得意先コンボリストサイズセット（Fromドロップダウンオープン時）"
    Private Sub cbo得意先From_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo得意先From.DropDown
        ' Widens the customer combo to the standard combo size while it is open, using the
        ' customer field's position.
        cbo得意先From.SetBounds(gudt項目Data(C_得意先).mintPosX + C_Left_A, gudt項目Data(C_得意先).mintPosY, C_ComboBoxWidth, C_ComboBoxHeight)
        cbo得意先From.MaxDropDownItems = 10
    End Sub
#End Region

#Region "得意先コンボリストサイズセット（Fromドロップダウン終了時）"
    Private Sub cbo得意先From_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo得意先From.DropDownClosed
        ' When the list closes, the combo shrinks back to a 20 by 20 button and focus moves to the
        ' To box.
        cbo得意先From.SetBounds(gudt項目Data(C_得意先).mintPosX + C_Left_B, gudt項目Data(C_得意先).mintPosY, 20, 20)
        cbo得意先From.Refresh()

        txt得意先To.Focus()

    End Sub
#End Region

#Region "得意先コンボリストサイズセット（Toドロップダウンオープン時）"

    Private Sub cbo得意先To_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo得意先to.DropDown
        cbo得意先to.SetBounds(gudt項目Data(C_得意先).mintPosX + C_Left_D, gudt項目Data(C_得意先).mintPosY, C_ComboBoxWidth, C_ComboBoxHeight)
        cbo得意先to.MaxDropDownItems = 10
    End Sub
#End Region

#Region "得意先コンボリストサイズセット（Toドロップダウン終了時）"
    Private Sub cbo得意先To_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo得意先to.DropDownClosed
        ' The closed To combo shrinks back, and focus then moves past the To box, as in the store
        ' To combo.
        cbo得意先to.SetBounds(gudt項目Data(C_得意先).mintPosX + C_Left_E, gudt項目Data(C_得意先).mintPosY, 20, 20)
        cbo得意先to.Refresh()

        txt得意先To.Focus()
        Call Me.SelectNextControl(Me.ActiveControl, True, True, True, True)

    End Sub
#End Region

#Region "得意先コンボリストFromエンターキー処理"

    Private Sub cbo得意先From_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo得意先From.SelectionChangeCommitted
        ' The selected index is used as a row index into gdtbKmf, so the combo items must be in
        ' the same order as the table rows.
        Dim dr As DataRow = gdtbKmf.Rows(cbo得意先From.SelectedIndex)

        ' The 17-place mask prints the code without leading zeros. For example, a CD of 42 gives
        ' "42".
        txt得意先From.Text = Format(CLng(dr("CD")), "################0")
        lbl得意先NmFrom.Text = dr("NM")

        ' Raises the same TxtIn(19) event as typing a customer code in the From box.
        RaiseEvent Frmプリント範囲_TxtIn(19)

        ' With the copy flag on, the list choice is copied to the To box immediately.
        If gudt項目Data(C_得意先).mintCopyFlag = 1 Then
            txt得意先To.Text = txt得意先From.Text
            lbl得意先NmTo.Text = lbl得意先NmFrom.Text
        End If

    End Sub

#End Region

#Region "得意先コンボリストToエンターキー処理"

    ''' <summary>
    ''' Sets only the To code and name from the chosen row. No event is raised and no range check
    ''' runs.
    ''' </summary>
    Private Sub cbo得意先To_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo得意先to.SelectionChangeCommitted
        Dim dr As DataRow = gdtbKmf.Rows(cbo得意先to.SelectedIndex)

        txt得意先To.Text = Format(CLng(dr("CD")), "################0")
        lbl得意先NmTo.Text = dr("NM")

    End Sub
#End Region

End Class
