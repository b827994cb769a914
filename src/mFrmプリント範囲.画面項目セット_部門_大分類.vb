' Handles the print-range form's item layouts and its department and major-classification From/To
' entry. Free or continuous selection items replace their From/To boxes with one wide name label
' and an editable free box. Code boxes look up names in the cached gdtbBumon and gdtbDbnri tables,
' fill blank boxes with the item's defaults from gudt項目Data, and range-check To against From.
' KeyDown arms mblnFromTo, and the following From LostFocus consumes it to copy From into To. When
' a box ends with NnsErrValue set, mblnChk_Cancel makes the next LostFocus skip its checks once,
' and a major-classification From value can cascade into the classification and department From
' boxes.
Option Strict Off
Option Explicit On

Partial Public Class mFrmプリント範囲
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Only the four store controls and the From name label are changed, and only for flags 10 and
    ''' 11; the free box is not touched here.
    ''' </summary>
    Private Sub Sub画面項目セット店舗_Sub()

        With gudt項目Data(C_店舗)
            ' Store item is entry 1 of gudt項目Data. Only flags 10 and 11 (free or continuous
            ' selection) swap the From/To controls for one wide name label; other flags leave the
            ' layout as is.
            '自由選択、連続選択
            If .mintFlag = 10 Or .mintFlag = 11 Then
                txt店舗From.Visible = False
                cbo店舗From.Visible = False
                lbl店舗NmFrom.Visible = False
                lbl店舗NmTo.Visible = False

                '名称ラベル表示
                lbl店舗NmFrom.Top = .mintPosY
                ' C_Left_A is the same offset the From combo uses while dropped down, so the name
                ' label takes over the From entry area at the item's own row.
                lbl店舗NmFrom.Left = .mintPosX + C_Left_A
                lbl店舗NmFrom.Width = 438
                lbl店舗NmFrom.Height = 50
                ' Top-left alignment keeps a long name list readable from its first character
                ' inside the fixed 438 by 50 box.
                lbl店舗NmFrom.TextAlign = System.Drawing.ContentAlignment.TopLeft

                lbl店舗NmFrom.Visible = True
            End If


        End With

    End Sub
    ''' <summary>
    ''' Same flag-dependent layout as the store item, but the free box below is enabled for every
    ''' flag value.
    ''' </summary>
    Private Sub Sub画面項目セット店舗１_Sub()

        With gudt項目Data(C_店舗１)
            '自由選択、連続選択
            If .mintFlag = 10 Or .mintFlag = 11 Then
                txt店舗１From.Visible = False
                cbo店舗１from.Visible = False
                lbl店舗１NmFrom.Visible = False
                lbl店舗１NmTo.Visible = False

                '名称ラベル表示
                lbl店舗１NmFrom.Top = .mintPosY
                lbl店舗１NmFrom.Left = .mintPosX + C_Left_A
                lbl店舗１NmFrom.Width = 438
                lbl店舗１NmFrom.Height = 50
                lbl店舗１NmFrom.TextAlign = System.Drawing.ContentAlignment.TopLeft

                lbl店舗１NmFrom.Visible = True
            End If
            ' Runs outside the flag test, so the free box is visible, editable and in the tab
            ' order even when flag is neither 10 nor 11.
            txt店舗１Free.Visible = True
            txt店舗１Free.ReadOnly = False
            txt店舗１Free.TabStop = True
        End With

    End Sub

    ''' <summary>
    ''' No flag is tested: calling this always switches the department item to the single-label
    ''' layout, so the caller must decide when it applies.
    ''' </summary>
    Private Sub Sub画面項目セット部門_Sub()

        With gudt項目Data(C_部門)
            txt部門From.Visible = False
            cbo部門From.Visible = False
            lbl部門NmFrom.Visible = False
            lbl部門NmTo.Visible = False
            '名称ラベル表示
            lbl部門NmFrom.Top = .mintPosY
            lbl部門NmFrom.Left = .mintPosX + C_Left_A
            lbl部門NmFrom.Width = 438
            lbl部門NmFrom.Height = 50
            lbl部門NmFrom.TextAlign = System.Drawing.ContentAlignment.TopLeft
            lbl部門NmFrom.Visible = True

            ' The free box must be visible and a tab stop because Sub部門自由選択 moves focus onward
            ' starting from this box.
            txt部門Free.Visible = True
            txt部門Free.ReadOnly = False
            txt部門Free.TabStop = True
        End With

    End Sub
    ''' <summary>
    ''' Same unconditional layout as the department item, positioned from the gudt項目Data entry for
    ''' this item.
    ''' </summary>
    Private Sub Sub画面項目セット仕入先_Sub()

        With gudt項目Data(C_仕入先)
            txt仕入先From.Visible = False
            cbo仕入先from.Visible = False
            lbl仕入先NmFrom.Visible = False
            lbl仕入先NmTo.Visible = False
            '名称ラベル表示
            lbl仕入先NmFrom.Top = .mintPosY
            lbl仕入先NmFrom.Left = .mintPosX + C_Left_A
            lbl仕入先NmFrom.Width = 438
            lbl仕入先NmFrom.Height = 50
            lbl仕入先NmFrom.TextAlign = System.Drawing.ContentAlignment.TopLeft
            lbl仕入先NmFrom.Visible = True

            txt仕入先Free.Visible = True
            txt仕入先Free.ReadOnly = False
            txt仕入先Free.TabStop = True
        End With

    End Sub
    ''' <summary>
    ''' Same unconditional single-label layout, using this item's stored X and Y position.
    ''' </summary>
    Private Sub Sub画面項目セットメーカー_Sub()

        With gudt項目Data(C_メーカー)
            txtメーカーFrom.Visible = False
            cboメーカーFrom.Visible = False
            lblメーカーNmFrom.Visible = False
            lblメーカーNmTo.Visible = False

            '名称ラベル表示
            lblメーカーNmFrom.Top = .mintPosY
            lblメーカーNmFrom.Left = .mintPosX + C_Left_A
            lblメーカーNmFrom.Width = 438
            lblメーカーNmFrom.Height = 50
            lblメーカーNmFrom.TextAlign = System.Drawing.ContentAlignment.TopLeft
            lblメーカーNmFrom.Visible = True

            txtメーカーFree.Visible = True
            txtメーカーFree.ReadOnly = False
            txtメーカーFree.TabStop = True
        End With

    End Sub
    Private Sub Sub画面項目セット季節_Sub()

        With gudt項目Data(C_季節)
            txt季節From.Visible = False
            cbo季節From.Visible = False
            lbl季節NmFrom.Visible = False
            lbl季節NmTo.Visible = False
            '名称ラベル表示
            lbl季節NmFrom.Top = .mintPosY
            lbl季節NmFrom.Left = .mintPosX + C_Left_A
            lbl季節NmFrom.Width = 438
            lbl季節NmFrom.Height = 50
            lbl季節NmFrom.TextAlign = System.Drawing.ContentAlignment.TopLeft
            lbl季節NmFrom.Visible = True

            txt季節Free.Visible = True
            txt季節Free.ReadOnly = False
            txt季節Free.TabStop = True
        End With



    End Sub
    Private Sub Sub画面項目セット得意先_Sub()

        With gudt項目Data(C_得意先)
            txt得意先From.Visible = False
            cbo得意先From.Visible = False
            lbl得意先NmFrom.Visible = False
            lbl得意先NmTo.Visible = False
            '名称ラベル表示
            lbl得意先NmFrom.Top = .mintPosY
            lbl得意先NmFrom.Left = .mintPosX + C_Left_A
            lbl得意先NmFrom.Width = 438
            lbl得意先NmFrom.Height = 50
            lbl得意先NmFrom.TextAlign = System.Drawing.ContentAlignment.TopLeft
            lbl得意先NmFrom.Visible = True

            txt得意先Free.Visible = True
            txt得意先Free.ReadOnly = False
            txt得意先Free.TabStop = True
        End With

    End Sub
    Private Sub Sub画面項目セット担当者_Sub()

        With gudt項目Data(C_担当者)
            txt担当者From.Visible = False
            cbo担当者From.Visible = False
            lbl担当者NmFrom.Visible = False
            lbl担当者NmTo.Visible = False
            '名称ラベル表示
            lbl担当者NmFrom.Top = .mintPosY
            lbl担当者NmFrom.Left = .mintPosX + C_Left_A
            lbl担当者NmFrom.Width = 438
            lbl担当者NmFrom.Height = 50
            lbl担当者NmFrom.TextAlign = System.Drawing.ContentAlignment.TopLeft
            lbl担当者NmFrom.Visible = True

            txt担当者Free.Visible = True
            txt担当者Free.ReadOnly = False
            txt担当者Free.TabStop = True
        End With

    End Sub
    Private Sub Sub画面項目セット品番_Sub()

        With gudt項目Data(C_品番)
            txt品番From.Visible = False
            cbo品番From.Visible = False
            lbl品番NmFrom.Visible = False
            lbl品番NmTo.Visible = False
            '名称ラベル表示
            lbl品番NmFrom.Top = .mintPosY
            lbl品番NmFrom.Left = .mintPosX + C_Left_A
            lbl品番NmFrom.Width = 438
            lbl品番NmFrom.Height = 50
            lbl品番NmFrom.TextAlign = System.Drawing.ContentAlignment.TopLeft
            lbl品番NmFrom.Visible = True

            txt品番Free.Visible = True
            txt品番Free.ReadOnly = False
            txt品番Free.TabStop = True
        End With

    End Sub
    Private Sub Sub画面項目セットレジ_Sub()

        With gudt項目Data(C_レジ)
            txtレジFrom.Visible = False
            cboレジFrom.Visible = False
            lblレジNmFrom.Visible = False
            lblレジNmTo.Visible = False
            '名称ラベル表示
            lblレジNmFrom.Top = .mintPosY
            lblレジNmFrom.Left = .mintPosX + C_Left_A
            lblレジNmFrom.Width = 438
            lblレジNmFrom.Height = 50
            lblレジNmFrom.TextAlign = System.Drawing.ContentAlignment.TopLeft
            lblレジNmFrom.Visible = True

            txtレジFree.Visible = True
            txtレジFree.ReadOnly = False
            txtレジFree.TabStop = True
        End With

    End Sub
    ''' <summary>
    ''' The combo here is named with a capital C; the layout steps match the other items.
    ''' </summary>
    Private Sub Sub画面項目セット商品_Sub()

        With gudt項目Data(C_商品)
            txt商品From.Visible = False
            Cbo商品From.Visible = False
            lbl商品NmFrom.Visible = False
            lbl商品NmTo.Visible = False
            '名称ラベル表示
            lbl商品NmFrom.Top = .mintPosY
            lbl商品NmFrom.Left = .mintPosX + C_Left_A
            lbl商品NmFrom.Width = 438
            lbl商品NmFrom.Height = 50
            lbl商品NmFrom.TextAlign = System.Drawing.ContentAlignment.TopLeft
            lbl商品NmFrom.Visible = True

            txt商品Free.Visible = True
            txt商品Free.ReadOnly = False
            txt商品Free.TabStop = True
        End With

    End Sub
    Private Sub Sub画面項目セットテンダー_Sub()

        With gudt項目Data(C_テンダー)
            txtテンダーFrom.Visible = False
            cboテンダーFrom.Visible = False
            lblテンダーNmFrom.Visible = False
            lblテンダーNmTo.Visible = False
            '名称ラベル表示
            lblテンダーNmFrom.Top = .mintPosY
            lblテンダーNmFrom.Left = .mintPosX + C_Left_A
            lblテンダーNmFrom.Width = 438
            lblテンダーNmFrom.Height = 50
            lblテンダーNmFrom.TextAlign = System.Drawing.ContentAlignment.TopLeft
            lblテンダーNmFrom.Visible = True

            txtテンダーFree.Visible = True
            txtテンダーFree.ReadOnly = False
            txtテンダーFree.TabStop = True
        End With

    End Sub


    '********************************************************************************
    '   機能      : 部門名を返します(引数：部門コード)
    '   返り値    : String    部門名
    '   機能説明  : 
    '   備考      : なし
    '********************************************************************************
    Function fncBumon_Nm_Get(ByVal intCd As Integer) As String
        ' The name is looked up by primary key, so gdtbBumon must have a one-column primary key
        ' that matches the code passed in.
        Dim r As DataRow
        Dim robjIDX(0) As Object

        fncBumon_Nm_Get = ""
        ' When the department item is switched off (flag zero or negative) no lookup is made and
        ' the caller gets an empty name.
        If gudt項目Data(C_部門).mintFlag <= 0 Then Exit Function

        'インデックスに探しているマスタKEY値を設定
        robjIDX(0) = intCd

        ' Rows.Find takes the key values as an object array; robjIDX holds the single key value.
        r = gdtbBumon.Rows.Find(robjIDX)    '該当データがなかった場合はNothingが返る
        If (r Is Nothing) Then
            fncBumon_Nm_Get = ""
        Else
            ' The NM column text is returned; a code with no row in the table returns an empty
            ' name instead of raising an error.
            fncBumon_Nm_Get = CStr(r("NM").ToString)
        End If

        Exit Function

    End Function

    Private Sub txt部門From_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt部門From.DoubleClick
        'タグ設定・外部プロシージャコール
        subタグ処理()
    End Sub

    Private Sub txt部門From_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt部門From.LostFocus

        ' The error flag starts cleared on every exit from the box and is set again below only
        ' when a default was filled in.
        mblnERR_On = False      '転送処理　再処理用
        mconCONTROL = Me.ActiveControl '転送先コントロール退避


        '包括チェック
        If Not ((mblnChk_Cancel = True) Or txt部門From.NnsErrValue = True) Then

            ' In VB an empty Text compares equal to Nothing, so a blank box counts as unset and
            ' receives the default.
            If Me.txt部門From.Text = Nothing Then
                ' For example, with mlngInitFrom 1 a blank From box becomes "1" and its name label
                ' shows the name found for code 1.
                Me.txt部門From.Text = CStr(gudt項目Data(C_部門).mlngInitFrom) '初期値設定
                Me.lbl部門NmFrom.Text = fncBumon_Nm_Get(CInt(Me.txt部門From.Text))
                ' Setting the flag after filling a default marks this exit for reprocessing by
                ' other code in the class that reads mblnERR_On.
                mblnERR_On = True  '転送処理　再処理用
            Else
                Me.lbl部門NmFrom.Text = fncBumon_Nm_Get(CInt(Me.txt部門From.Text))
            End If

            ' mblnFromTo is only set by txt部門From_KeyDown, so To copies both code and name only
            ' when Enter or Home was pressed with a usable code.
            If mblnFromTo = True Then
                Me.txt部門To.Text = Me.txt部門From.Text
                Me.lbl部門NmTo.Text = Me.lbl部門NmFrom.Text
            End If
        End If

        ' Cleared whether or not the checks ran, so a copy request lasts for one exit from the
        ' From box only.
        mblnFromTo = False
        mblnChk_Cancel = False
        ' When the box itself reports an input error, the next LostFocus handler skips its default
        ' and range logic once and then clears this flag.
        If txt部門From.NnsErrValue = True Then mblnChk_Cancel = True     '包括チェック
        Exit Sub

    End Sub

    Private Sub txt部門To_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt部門To.DoubleClick
        'タグ設定・外部プロシージャコール
        subタグ処理()
    End Sub


    Private Sub txt部門To_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt部門To.LostFocus

        ' Same reprocessing and skip rules as the From handler, plus the From/To order check.
        mblnERR_On = False      '転送処理　再処理用
        mconCONTROL = Me.ActiveControl '転送先コントロール退避


        '包括チェック
        If Not ((mblnChk_Cancel = True) Or txt部門To.NnsErrValue = True) Then

            If Me.txt部門To.Text = Nothing Then
                ' The To default comes from mlngInitTo, so a blank To gets the upper end of the
                ' default range rather than a copy of From.
                Me.txt部門To.Text = CStr(gudt項目Data(C_部門).mlngInitTo) '初期値設定
                Me.lbl部門NmTo.Text = fncBumon_Nm_Get(CInt(Me.txt部門To.Text))
                mblnERR_On = True  '転送処理　再処理用
            Else
                Me.lbl部門NmTo.Text = fncBumon_Nm_Get(CInt(Me.txt部門To.Text))
            End If

            ' Both boxes are read as integers; for example From 5 and To 3 fails the check and
            ' focus goes back to To.
            If CInt(Me.txt部門From.Text) > CInt(Me.txt部門To.Text) Then

                With gobjCommDB
                    Me.txt部門To.Focus()

                    ' Message 16,16 supplies the range error text only if the lookup succeeds; the
                    ' display call runs either way and may show the previous text.
                    If .FncGET_MSG(16, 16) = True Then      '範囲チェックエラー
                        CntFP.mcntFPstrMsg = .mstrMsg_1
                    End If
                    CntFP.cntsubFP_Disp(5)
                    mblnERR_On = True      '転送処理　再処理用
                End With
            Else
                ' A valid range clears the message area, which removes any error left by an
                ' earlier failed check.
                CntFP.mcntFPstrMsg = ""          'メッセージクリア
                CntFP.cntsubFP_Disp(5)
                mblnERR_On = False      '転送処理　再処理用
            End If
        End If

        ' Reset after the checks so that a cancel set by a previous box applies to only one
        ' handler.
        mblnChk_Cancel = False
        If txt部門To.NnsErrValue = True Then mblnChk_Cancel = True     '包括チェック
        Exit Sub

    End Sub

    Private Sub txt部門From_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt部門From.KeyDown
        If gudt項目Data(C_部門).mintCopyFlag = 1 Then
            ' Only Enter or Home arms the copy, and only when the item's copy flag is 1.
            If (e.KeyCode = System.Windows.Forms.Keys.Enter) Or (e.KeyCode = System.Windows.Forms.Keys.Home) Then
                ' An empty box or the code "0" never requests a copy, so neither is pushed into
                ' the To box.
                If Me.txt部門From.Text = Nothing Then Exit Sub
                If Me.txt部門From.Text = "0" Then Exit Sub
                mblnFromTo = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' For flags 10 and 11 a label click opens the selection dialog; otherwise, when the To box is
    ''' not used, tag 11 is set on the active control and subタグ処理 acts on it.
    ''' </summary>
    Private Sub lbl部門_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lbl部門.MouseClick

        If gudt項目Data(C_部門).mintFlag = 10 Or gudt項目Data(C_部門).mintFlag = 11 Then
            Sub部門自由選択()
        ElseIf gudt項目Data(C_部門).mintToTxtFlag = 0 Then
            '項目名クリック時、指定コンボボックスのドロップダウンリストオープン
            Me.ActiveControl.Tag = 11
            subタグ処理()
        End If

    End Sub

    Private Sub cbo部門From_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo部門From.DropDown

        ' While the list is open the combo is widened to full combo size at the From position so
        ' the item names can be read.
        cbo部門From.SetBounds(gudt項目Data(C_部門).mintPosX + C_Left_A, gudt項目Data(C_部門).mintPosY, C_ComboBoxWidth, C_ComboBoxHeight)
        ' At most 10 rows are shown before the list scrolls.
        cbo部門From.MaxDropDownItems = 10   'ドロップダウンリスト行数セット

    End Sub

    Private Sub cbo部門From_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo部門From.DropDownClosed

        ' When closed the combo shrinks to a 20 by 20 button at offset C_Left_B, beside the From
        ' box.
        cbo部門From.SetBounds(gudt項目Data(C_部門).mintPosX + C_Left_B, gudt項目Data(C_部門).mintPosY, 20, 20)
        cbo部門From.Refresh()

        ' Focus goes to the To box so entry continues with the upper end of the range.
        Me.txt部門To.Focus()

    End Sub

    Private Sub cbo部門To_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo部門To.DropDown

        ' The To combo opens at C_Left_D so it covers the To side of the row rather than the From
        ' side.
        cbo部門To.SetBounds(gudt項目Data(C_部門).mintPosX + C_Left_D, gudt項目Data(C_部門).mintPosY, C_ComboBoxWidth, C_ComboBoxHeight)
        cbo部門To.MaxDropDownItems = 10


    End Sub

    Private Sub cbo部門To_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo部門To.DropDownClosed

        ' Shrunk back to a 20 by 20 button at C_Left_E next to the To box.
        cbo部門To.SetBounds(gudt項目Data(C_部門).mintPosX + C_Left_E, gudt項目Data(C_部門).mintPosY, 20, 20)
        cbo部門To.Refresh()

        Me.txt部門To.Focus()
        ' Focus is placed on To first so that SelectNextControl moves on to the next tab stop
        ' after it, wrapping at the end of the form.
        Me.SelectNextControl(Me.ActiveControl, True, True, True, True)

    End Sub

    Private Sub cbo部門From_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo部門From.SelectionChangeCommitted

        Dim r As DataRow
        ' The selected index is used directly as a row index, so the combo items must be in the
        ' same order as the rows of gdtbBumon.
        r = gdtbBumon.Rows(cbo部門From.SelectedIndex)
        ' The format writes the code without padding: CD 7 becomes "7" and CD 1234 becomes "1234".
        Me.txt部門From.Text = Format(CInt(r("CD")), "###0")   '部門コード設定
        Me.lbl部門NmFrom.Text = r("NM")     '部門名称設定

        ' With the copy flag on, picking a From item fills To at once, without waiting for a
        ' LostFocus.
        If gudt項目Data(C_部門).mintCopyFlag = 1 Then
            Me.txt部門To.Text = Me.txt部門From.Text
            Me.lbl部門NmTo.Text = Me.lbl部門NmFrom.Text
        End If

    End Sub

    ''' <summary>
    ''' Same index-to-row mapping as the From combo, but nothing is copied back to From.
    ''' </summary>
    Private Sub cbo部門To_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo部門To.SelectionChangeCommitted

        Dim r As DataRow
        r = gdtbBumon.Rows(cbo部門To.SelectedIndex)
        Me.txt部門To.Text = Format(CInt(r("CD")), "###0")   '部門コード設定
        Me.lbl部門NmTo.Text = r("NM")     '部門名称設定

    End Sub

    ''' <summary>
    ''' Opens gFrm部門選択 for flags 10 and 11 and writes the chosen department names into the From name
    ''' label.
    ''' </summary>
    Sub Sub部門自由選択()

        Dim i As Integer
        Dim strCD As String
        Dim strNM As String


        If gudt項目Data(C_部門).mintFlag = 10 Or gudt項目Data(C_部門).mintFlag = 11 Then


            With gFrm部門選択
                ' The dialog is given this form's shared database object, so it works through the
                ' same connection and message lookups.
                .gobjcommDB = gobjCommDB

                .mint部門選択 = gudt項目Data(C_部門).mintFlag
                ' The item caption is passed without its "*" and ":" characters; for example
                ' "*部門:" becomes "部門".
                .mstr名称 = Replace(Replace(lbl部門.Text, "*", ""), ":", "")

                ' The classification range is passed only when the classification item has flag 1;
                ' otherwise the dialog's group fields are left as they were.
                If gudt項目Data(C_分類).mintFlag = 1 Then
                    ' Val reads the leading number and gives 0 for an empty box, so CInt never
                    ' receives non-numeric text here.
                    .mintGroup_S = CInt(Val(Me.txt分類From.Text))

                    If gudt項目Data(C_分類).mintToTxtFlag = 0 Then
                        ' With no To box on the classification item, the single From code is used
                        ' as both ends of the group range.
                        .mintGroup_E = CInt(Val(Me.txt分類From.Text))
                    Else
                        .mintGroup_E = CInt(Val(Me.txt分類To.Text))
                    End If

                End If
                ' The department range sent to the dialog is always the item's default range, not
                ' what is typed in the boxes.
                .mintBumon_S = CInt(gudt項目Data(C_部門).mlngInitFrom)
                .mintBumon_E = CInt(gudt項目Data(C_部門).mlngInitTo)


                ' Set on the shared object before the modal dialog opens, so it applies while the
                ' dialog is running.
                .gobjcommDB.mbln起動終了No_Log = True

                ' ShowDialog blocks until the selection form closes, so the results below are read
                ' only after the user has finished.
                .ShowDialog()

                ' Results are used only when the dialog reports output; otherwise the label keeps
                ' its previous text.
                If .mblnOutFlag = True Then
                    strCD = ""
                    strNM = ""

                    ' Entries 0 to mintBumon_Max - 1 are scanned, and only those with blnBSEL set
                    ' are collected.
                    For i = 0 To .mintBumon_Max - 1
                        If .mudtBUMON_SET(i).blnBSEL = True Then
                            ' Each chosen entry adds its code and trimmed name plus a comma, so
                            ' choosing codes 3 and 12 gives "3,12," with a trailing comma.
                            strCD = strCD & Format(.mudtBUMON_SET(i).intCd, "####0") & ","
                            strNM = strNM & .mudtBUMON_SET(i).strBNM.Trim & ","
                        End If
                    Next i

                    ' Only the name list is shown, in the wide label built by Sub画面項目セット部門_Sub.
                    Me.lbl部門NmFrom.Text = strNM
                End If

                '次のコントロールへフォーカスセット
                SelectNextControl(Me.txt部門Free, True, True, True, True)

            End With

        End If

    End Sub


    '********************************************************************************
    '   機能      : 大分類名を返します(引数：大分類コード)
    '   返り値    : String    大分類名
    '   機能説明  : 
    '   備考      : なし
    '********************************************************************************
    Function fncDbnri_Nm_Get(ByVal intCd As Integer) As String
        ' Same keyed lookup as fncBumon_Nm_Get, but against gdtbDbnri.
        Dim r As DataRow
        Dim robjIDX(0) As Object

        fncDbnri_Nm_Get = ""
        ' Names are looked up only when the major-classification flag is exactly 1; any other
        ' value returns an empty name.
        If gudt項目Data(C_大分).mintFlag = 1 Then
            'インデックスに探しているマスタKEY値を設定
            robjIDX(0) = intCd

            ' gdtbDbnri must have a one-column primary key for Rows.Find to match the code.
            r = gdtbDbnri.Rows.Find(robjIDX)    '該当データがなかった場合はNothingが返る
            If Not (r Is Nothing) Then
                fncDbnri_Nm_Get = CStr(r("NM").ToString)
            End If
        End If

        Exit Function

    End Function


    Private Sub txt大分類From_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt大分類From.DoubleClick
        'タグ設定・外部プロシージャコール
        subタグ処理()
    End Sub

    ''' <summary>
    ''' Follows the department From handler, adding the cascade into classification and department.
    ''' </summary>
    Private Sub txt大分類From_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt大分類From.LostFocus

        mblnERR_On = False      '転送処理　再処理用
        mconCONTROL = Me.ActiveControl '転送先コントロール退避


        '包括チェック
        If Not ((mblnChk_Cancel = True) Or txt大分類From.NnsErrValue = True) Then

            If Me.txt大分類From.Text = Nothing Then
                ' A blank box gets mlngInitFrom, and in that case no cascade runs for the default.
                Me.txt大分類From.Text = CStr(gudt項目Data(C_大分).mlngInitFrom) '初期値設定
                Me.lbl大分類NmFrom.Text = fncDbnri_Nm_Get(CInt(Me.txt大分類From.Text))
                mblnERR_On = True  '転送処理　再処理用
            Else
                Me.lbl大分類NmFrom.Text = fncDbnri_Nm_Get(CInt(Me.txt大分類From.Text))

                ' Only type 0 cascades from a typed major code; types 1 and 2 and any other value
                ' leave the classification and department boxes as they are.
                Select Case gintBumonAutoDispType
                    Case 0
                        Call SubDBNRI_To_BUNRI_From()
                    Case 1
                    Case 2
                    Case Else
                End Select
            End If

            ' mblnFromTo is armed only by Enter in txt大分類From_KeyDown, so the To box receives the
            ' From code and name without a fresh lookup.
            If mblnFromTo = True Then
                Me.txt大分類To.Text = Me.txt大分類From.Text
                Me.lbl大分類NmTo.Text = Me.lbl大分類NmFrom.Text
            End If

            ' Cleared only when the checks ran; if they were skipped, an armed copy request stays
            ' for a later exit from this box.
            mblnFromTo = False
        End If

        mblnChk_Cancel = False
        ' A box-level input error makes the next LostFocus handler skip its checks once.
        If txt大分類From.NnsErrValue = True Then mblnChk_Cancel = True     '包括チェック
        Exit Sub

    End Sub

    Private Sub txt大分類To_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt大分類To.DoubleClick
        'タグ設定・外部プロシージャコール
        subタグ処理()
    End Sub


    Private Sub txt大分類To_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt大分類To.LostFocus

        mblnERR_On = False      '転送処理　再処理用
        mconCONTROL = Me.ActiveControl '転送先コントロール退避


        '包括チェック
        If Not ((mblnChk_Cancel = True) Or txt大分類To.NnsErrValue = True) Then

            ' A blank To box receives mlngInitTo and the name for that code.
            If Me.txt大分類To.Text = Nothing Then
                Me.txt大分類To.Text = CStr(gudt項目Data(C_大分).mlngInitTo) '初期値設定
                Me.lbl大分類NmTo.Text = fncDbnri_Nm_Get(CInt(Me.txt大分類To.Text))
                mblnERR_On = True  '転送処理　再処理用
            Else
                Me.lbl大分類NmTo.Text = fncDbnri_Nm_Get(CInt(Me.txt大分類To.Text))
            End If

            ' For example, From 4 with To 2 is rejected; focus returns to To and the range message
            ' is shown.
            If CInt(Me.txt大分類From.Text) > CInt(Me.txt大分類To.Text) Then

                With gobjCommDB
                    Me.txt大分類To.Focus()

                    If .FncGET_MSG(16, 16) = True Then      '範囲チェックエラー
                        CntFP.mcntFPstrMsg = .mstrMsg_1
                    End If
                    CntFP.cntsubFP_Disp(5)
                    mblnERR_On = True      '転送処理　再処理用
                End With
            Else
                ' The To-side cascade runs only for type 0 and only when the range is valid.
                Select Case gintBumonAutoDispType
                    Case 0
                        Call SubDBNRI_To_BUNRI_To()
                    Case 1
                        '対象項目から外す
                    Case 2
                        '対象項目から外す
                    Case Else
                End Select

                ' On success the message area is cleared and the error flag is reset.
                CntFP.mcntFPstrMsg = ""          'メッセージクリア
                CntFP.cntsubFP_Disp(5)
                mblnERR_On = False      '転送処理　再処理用
            End If
        End If

        mblnChk_Cancel = False
        If txt大分類To.NnsErrValue = True Then mblnChk_Cancel = True     '包括チェック
        Exit Sub

    End Sub

    ''' <summary>
    ''' The major-classification copy is armed only by Enter, unlike the department box, which also
    ''' accepts Home.
    ''' </summary>
    Private Sub txt大分類From_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt大分類From.KeyDown
        If gudt項目Data(C_大分).mintCopyFlag = 1 Then
            If e.KeyCode = System.Windows.Forms.Keys.Enter Then
                If Me.txt大分類From.Text = Nothing Then Exit Sub
                If Me.txt大分類From.Text = "0" Then Exit Sub
                mblnFromTo = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' When the item has no To box (flag other than 1), the click sets tag 7 on the active control
    ''' and passes it to subタグ処理.
    ''' </summary>
    Private Sub lbl大分類_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lbl大分類.MouseClick

        '項目名クリック時、指定コンボボックスのドロップダウンリストオープン
        If gudt項目Data(C_大分).mintToTxtFlag <> 1 Then Me.ActiveControl.Tag = 7 : subタグ処理()

    End Sub

    Private Sub cbo大分類From_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo大分類From.DropDown

        ' Widened at the From position while the list is open, as for the department combo.
        cbo大分類From.SetBounds(gudt項目Data(C_大分).mintPosX + C_Left_A, gudt項目Data(C_大分).mintPosY, C_ComboBoxWidth, C_ComboBoxHeight)
        cbo大分類From.MaxDropDownItems = 10   'ドロップダウンリスト行数セット

    End Sub

    Private Sub cbo大分類From_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo大分類From.DropDownClosed


        ' Shrunk back to a 20 by 20 button at offset C_Left_B once the list closes.
        cbo大分類From.SetBounds(gudt項目Data(C_大分).mintPosX + C_Left_B, gudt項目Data(C_大分).mintPosY, 20, 20)
        cbo大分類From.Refresh()

        ' Focus moves to the To box after a From pick.
        Me.txt大分類To.Focus()

    End Sub

    Private Sub cbo大分類To_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo大分類To.DropDown

        ' The To combo opens over the To side of the row at offset C_Left_D.
        cbo大分類To.SetBounds(gudt項目Data(C_大分).mintPosX + C_Left_D, gudt項目Data(C_大分).mintPosY, C_ComboBoxWidth, C_ComboBoxHeight)
        cbo大分類To.MaxDropDownItems = 10


    End Sub

    Private Sub cbo大分類To_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo大分類To.DropDownClosed


        cbo大分類To.SetBounds(gudt項目Data(C_大分).mintPosX + C_Left_E, gudt項目Data(C_大分).mintPosY, 20, 20)
        cbo大分類To.Refresh()

        Me.txt大分類To.Focus()
        ' Focus is set on To so that tabbing moves past it to the next control.
        Me.SelectNextControl(Me.ActiveControl, True, True, True, True)

    End Sub

    Private Sub cbo大分類From_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo大分類From.SelectionChangeCommitted

        Dim r As DataRow
        ' The combo items must follow the row order of gdtbDbnri, because SelectedIndex is used as
        ' the row index.
        r = gdtbDbnri.Rows(cbo大分類From.SelectedIndex)
        Me.txt大分類From.Text = Format(CInt(r("CD")), "###0")   '大分類コード設定
        Me.lbl大分類NmFrom.Text = r("NM")     '大分類名称設定
        ' Runs whatever gintBumonAutoDispType holds, unlike the LostFocus path, and before the
        ' copy to To.
        Call SubDBNRI_To_BUNRI_From()


        ' The copied To value does not call the To cascade; only the To combo and
        ' txt大分類To_LostFocus do that.
        If gudt項目Data(C_大分).mintCopyFlag = 1 Then
            Me.txt大分類To.Text = Me.txt大分類From.Text
            Me.lbl大分類NmTo.Text = Me.lbl大分類NmFrom.Text
        End If

    End Sub

    Private Sub cbo大分類To_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo大分類To.SelectionChangeCommitted

        Dim r As DataRow
        r = gdtbDbnri.Rows(cbo大分類To.SelectedIndex)
        Me.txt大分類To.Text = Format(CInt(r("CD")), "###0")   '大分類コード設定
        Me.lbl大分類NmTo.Text = r("NM")     '大分類名称設定
        ' Picking a To item always cascades, with no range check against From.
        Call SubDBNRI_To_BUNRI_To()

    End Sub

    '大分類から分類・部門を自動設定
    Private Sub SubDBNRI_To_BUNRI_From()

        Dim work_group As Integer


        ' Code 0 stops the cascade, so classification and department keep their current values.
        If CInt(Me.txt大分類From.Text) <> 0 Then

            ' A negative result means no classification was found, and nothing is written.
            work_group = gobjBunri.FncDBNRI_From_Get(gintIni会社, CInt(Me.txt大分類From.Text))
            If work_group >= 0 Then
                ' With "#0" a group of 5 becomes "5"; the name comes from fncBunri_Nm_Get.
                Me.txt分類From.Text = Format(work_group, "#0")
                Me.lbl分類NmFrom.Text = fncBunri_Nm_Get(work_group)
                ' The department lookup reads back the classification box just written, so major
                ' 2, then group 5, then department 12 fills txt部門From with "12".
                work_group = gobjBumon.FncBUNRI_From_Get(gintIni会社, CInt(Me.txt分類From.Text))
                If work_group >= 0 Then
                    ' The department box and name are set only when the second lookup also returns
                    ' zero or more.
                    Me.txt部門From.Text = Format(work_group, "#0")
                    Me.lbl部門NmFrom.Text = fncBumon_Nm_Get(work_group)
                End If
            End If
        End If

    End Sub
End Class
