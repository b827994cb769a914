' Handles the Home key on the print-range form by opening a lookup dialog for the current field
' and writing the chosen code and name back into that field's From/To text boxes. The caller
' passes an item number, which becomes a master index: index 14 for the staff-change item, or the
' value taken from gudt項目Data(...).mintHome for any other item. That index picks the route: the
' date check and calendar, a product lookup on gFrmMT2_Syohn_Get, or the general lookup form
' gFrmMs_Get. Before gFrmMs_Get is shown, its two InCond filters are reset and then filled from
' ranges already typed on this form, so the lookup is narrowed by related fields. After the modal
' dialog returns, mintTag (not the item number) decides which box and name label receive the
' result, and mintHomeFlag records whether the general lookup produced a value.
Partial Public Class mFrmプリント範囲
    Inherits System.Windows.Forms.Form

    '------------------------------------------------------------
    'ﾎｰﾑｷｰ押下処理
    '<<IN>>  intKoumoku  :項目№
    '------------------------------------------------------------
    Public Sub subHome_Key_Down(ByVal intKoumoku As Integer)
        ' intIdx is the master index that steers every later branch. It can be rewritten along the
        ' way: to 999 when a pre-check fails, or to 13 for the 1301–1399 group.
        Dim intIdx As Integer
        Dim Idx As Integer
        '----- <v3.0> ----->>>>>
        If intKoumoku = C_担当者変更 Then
            ' The staff-change item skips the per-item table and always uses index 14, so its
            ' lookup does not depend on that item's gudt項目Data row.
            intIdx = 14
        Else
            ' For every other item the index comes from the table row for that item number, so
            ' intKoumoku must be a valid index into gudt項目Data.
            intIdx = gudt項目Data(intKoumoku).mintHome
        End If
        '----- <<<<< <v3.0> -----
        mstrCd = ""
        ' The held code and name are cleared before any lookup, so nothing from an earlier Home
        ' press survives, even when the method exits early.
        mstrNm = ""
        ' Reset to 0 on every call and set to 1 only when gFrmMs_Get returns with a selection. A
        ' cancel, a failed pre-check, the calendar route and the product-dialog route all leave it
        ' at 0.
        mintHomeFlag = 0        'v6.0.0 ADD
        'v3.9.0 ADD START
        Idx = 0
        ' Index 900 is handled entirely here. The calendar routine runs only if FncDateCheckH
        ' accepts mintTag, and the method returns either way, so neither lookup form is touched or
        ' reset.
        If intIdx = 900 Then
            If FncDateCheckH(mintTag) Then
                subCalender_Syori()
            End If
            Exit Sub
        End If

        '検索項目設定
        With gFrmMs_Get
            ' 2013/10/09 Upd Start -------------------------------
            .mblnInCond1_Flag = False
            ' Both filter pairs on gFrmMs_Get are cleared on every pass because the same form
            ' object is reused between calls. Without this, a range set for one field would still
            ' restrict the next, unrelated lookup.
            .mstrInCond1_Name = ""
            .mlngInCond1_From = 0
            .mlngInCond1_To = 0
            ' 2013/10/09 Upd End --------------------------------

            'v3.9.0 ADD END
            Idx = 1

            ' 2013/10/09 Upd Start -------------------------------
            .mblnInCond2_Flag = False
            ' The second filter is reset the same way. In this method only the 店舗Free route fills
            ' InCond2 afterwards, so for every other index it stays empty.
            .mstrInCond2_Name = ""
            .mlngInCond2_From = 0
            .mlngInCond2_To = 0
            ' 2013/10/09 Upd End --------------------------------

            'v3.3.0 ADD START
            If intIdx = 4 Then
                '店舗
                If Not FncSyohn_Home_Chk() Then
                    ' When the store pre-check fails, 999 is stored so that the later dialog gate
                    ' (below 900, or exactly 1003) is false and no dialog opens. Nothing is shown
                    ' to the user on this path.
                    intIdx = 999
                Else
                    ' The single store number in the From box bounds both ends, e.g. "12" gives a
                    ' range of 12 to 12. CInt needs the box to hold a whole number.
                    .mlngInCond1_From = CInt(txt店舗From.Text)
                    .mlngInCond1_To = CInt(txt店舗From.Text)
                End If
            End If
            'v3.3.0 ADD END

            '部門コードの店舗マスタ抽出
            ' 2013/07/08 Upd Start --------------------------------
            If intIdx = 10 Then
                ' Index 10 is narrowed by the department range only when that item is flagged 1;
                ' otherwise the cleared filter stays and the lookup is unrestricted.
                If gudt項目Data(C_部門).mintFlag = 1 Then
                    .mblnInCond1_Flag = True
                    ' The label text, with any asterisks removed by Replace, is passed as the
                    ' filter caption.
                    .mstrInCond1_Name = Replace(lbl部門.Text, "*", "")
                    If txt部門To.Visible = False Then
                        ' A hidden To box means the item takes a single value, so From supplies
                        ' both ends. Assigning Text to these numeric fields relies on implicit
                        ' conversion.
                        .mlngInCond1_From = txt部門From.Text
                        .mlngInCond1_To = txt部門From.Text
                    Else
                        .mlngInCond1_From = txt部門From.Text
                        .mlngInCond1_To = txt部門To.Text
                    End If
                End If
            End If
            ' 2013/07/08 Upd End ----------------------------------

            If intIdx = C_店舗Free Then
                '----- <v3.0> ----->>>>>
                'MATE 商品マスタ抽出
                If (intIdx = C_店舗Free And CntHP.mcntHP_NAME(1) = C_strSyohinZaiko) Then
                    ' The repeated intIdx test is already true here, so the branch really turns on
                    ' CntHP.mcntHP_NAME(1) matching C_strSyohinZaiko. This route calls
                    ' FncSyohn_Home_Chk1 with the index and, on failure, shows a not-found message
                    ' before blocking the dialog with 999.
                    If Not FncSyohn_Home_Chk1(intIdx) Then
                        MsgBox("対象データは見つかりませんでした")
                        intIdx = 999
                    Else
                        ' gintIniMATE decides which lookup form receives the values. The same test
                        ' at the dialog gate below decides which form is actually shown.
                        If gintIniMATE = 2 Then
                            ' In MATE mode 2 only the company and store are passed to the product
                            ' lookup form, and gFrmMs_Get keeps its cleared filters.
                            With gFrmMT2_Syohn_Get
                                .mintInKaisya = gintIni会社
                                .mintInTenpo = txt店舗From.Text
                            End With
                        Else
                            '選択ヘルプ
                            If gudt項目Data(C_分類).mintFlag = 0 Then
                                ' A 分類 item flagged 0 means no classification filter. This is
                                ' expressed as the full 0–9999 span with the flag off.
                                .mblnInCond1_Flag = False
                                .mlngInCond1_From = 0
                                .mlngInCond1_To = 9999
                            Else
                                .mblnInCond1_Flag = True
                                .mstrInCond1_Name = Replace(lbl分類.Text, "*", "")
                                ' A hidden To box means a single classification, so From is copied
                                ' to both ends; "3" gives 3 to 3.
                                If txt分類To.Visible = False Then
                                    .mlngInCond1_From = CInt(txt分類From.Text)
                                    .mlngInCond1_To = CInt(txt分類From.Text)
                                Else
                                    .mlngInCond1_From = CInt(txt分類From.Text)
                                    .mlngInCond1_To = CInt(txt分類To.Text)
                                End If
                            End If

                            '2008/02/23 変更style Add start
                            If gudt項目Data(C_部門).mintFlag = 0 Then
                                ' The department filter goes into the second condition pair, so a
                                ' classification range and a department range can narrow the
                                ' product lookup together.
                                .mblnInCond2_Flag = False
                                .mlngInCond2_From = 0
                                .mlngInCond2_To = 9999
                            Else
                                .mblnInCond2_Flag = True
                                .mstrInCond2_Name = Replace(lbl部門.Text, "*", "")
                                If txt部門To.Visible = False Then
                                    ' In single-value mode, a department of 0 is widened to the
                                    ' full span: "0" gives 0 to 9999, while "12" gives 12 to 12.
                                    If CInt(txt部門From.Text) = 0 Then
                                        .mlngInCond2_From = 0
                                        .mlngInCond2_To = 9999
                                    Else
                                        .mlngInCond2_From = CInt(txt部門From.Text)
                                        .mlngInCond2_To = CInt(txt部門From.Text)
                                    End If
                                Else
                                    ' In range mode both department boxes are used exactly as
                                    ' typed, with no widening for 0.
                                    .mlngInCond2_From = CInt(txt部門From.Text)
                                    .mlngInCond2_To = CInt(txt部門To.Text)
                                End If
                            End If
                            '2008/02/23 変更style Add end
                        End If
                    End If

                Else

                    ' This branch sets up the filters exactly as the branch above does. The
                    ' differences are that its pre-check is FncSyohn_Home_Chk with no argument and
                    ' a failure is silent. Any change to the filter rules has to be made in both
                    ' branches.
                    If Not FncSyohn_Home_Chk() Then
                        intIdx = 999
                    Else
                        If gintIniMATE = 2 Then
                            With gFrmMT2_Syohn_Get
                                .mintInKaisya = gintIni会社
                                .mintInTenpo = txt店舗From.Text
                            End With
                        Else
                            If gudt項目Data(C_分類).mintFlag = 0 Then
                                .mblnInCond1_Flag = False
                                .mlngInCond1_From = 0
                                .mlngInCond1_To = 9999
                            Else
                                .mblnInCond1_Flag = True
                                .mstrInCond1_Name = Replace(lbl分類.Text, "*", "")
                                If txt分類To.Visible = False Then
                                    .mlngInCond1_From = CInt(txt分類From.Text)
                                    .mlngInCond1_To = CInt(txt分類From.Text)
                                Else
                                    .mlngInCond1_From = CInt(txt分類From.Text)
                                    .mlngInCond1_To = CInt(txt分類To.Text)
                                End If
                            End If

                            '2008/02/23 変更style Add start
                            If gudt項目Data(C_部門).mintFlag = 0 Then
                                .mblnInCond2_Flag = False
                                .mlngInCond2_From = 0
                                .mlngInCond2_To = 9999
                            Else
                                .mblnInCond2_Flag = True
                                .mstrInCond2_Name = Replace(lbl部門.Text, "*", "")
                                If txt部門To.Visible = False Then
                                    If CInt(txt部門From.Text) = 0 Then
                                        .mlngInCond2_From = 0
                                        .mlngInCond2_To = 9999
                                    Else
                                        .mlngInCond2_From = CInt(txt部門From.Text)
                                        .mlngInCond2_To = CInt(txt部門From.Text)
                                    End If
                                Else
                                    .mlngInCond2_From = CInt(txt部門From.Text)
                                    .mlngInCond2_To = CInt(txt部門To.Text)
                                End If
                            End If
                            '2008/02/23 変更style Add end
                        End If
                    End If
                End If
                '<<<<< <v3.0> -----
            End If

            '分類コード対象にしないものフラグを残しておく
            If intIdx = 30 Then
                ' Index 30 always opens the first filter, using an upper bound of 999999999
                ' instead of the 9999 used by the other open ranges.
                .mblnInCond1_Flag = False
                .mstrInCond1_Name = ""
                .mlngInCond1_From = 0
                .mlngInCond1_To = 999999999
            End If

            '追加マスタは、まとめる
            If intIdx >= 1301 And intIdx <= 1399 Then
                ' Indexes 1301 to 1399 share master 13 and are told apart by the remainder: 1305
                ' gives a sub number of 5 and an index of 13. mintInMasterSub is assigned only
                ' here in this method, so for other indexes it keeps whatever value the form
                ' already holds.
                .mintInMasterSub = intIdx Mod 100
                intIdx = 13
            End If

            'Ｆ５マスタを判断する（ＷＥＢ用でないもので）
            If Not (intIdx >= 900) Or intIdx = 1003 Then
                'マスタ設定
                .mintInMaster = intIdx
                ' This block runs only when the index is below 900 or exactly 1003. Every other
                ' value, including the 999 set by a failed pre-check, ends the method with no
                ' dialog. The master and company are written to gFrmMs_Get even when the product
                ' dialog is the one shown.
                .mintInKaisya = gintIni会社
                ' Raised before either dialog opens; nothing in this method lowers it again.
                mblnChk_Cancel = True

                'v3.3.0 ADD START
                If gintIniMATE = 2 And intIdx = C_店舗Free Then
                    ' On the MATE mode 2 product route, only the 商品 From/To tags are handled on
                    ' success, and mintHomeFlag is not set.
                    gFrmMT2_Syohn_Get.ShowDialog()
                    If gFrmMT2_Syohn_Get.mblnOutFlag = True Then
                        Select Case mintTag
                            Case C_商品F
                                ' The mask prints the code with no leading zeros and at least one
                                ' digit, so 0 shows as "0" and 4901234 as "4901234". Longer codes
                                ' are not cut.
                                txt商品From.Text = Format(gFrmMT2_Syohn_Get.mlngOutCD, "#############0")
                                lbl商品NmFrom.Text = gFrmMT2_Syohn_Get.mstrOutNM
                                If gudt項目Data(C_商品).mintCopyFlag = 1 Then
                                    txt商品To.Text = txt商品From.Text
                                    lbl商品NmTo.Text = lbl商品NmFrom.Text
                                End If
                                ' SelectNextControl with every flag True moves forward to the next
                                ' tab stop, searches inside containers, and wraps past the last
                                ' control.
                                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                            Case C_商品T
                                txt商品To.Text = Format(gFrmMT2_Syohn_Get.mlngOutCD, "#############0")
                                lbl商品NmTo.Text = gFrmMT2_Syohn_Get.mstrOutNM
                                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                        End Select
                    Else
                        ' On cancel only CntFP.cntsubFP_Disp(1) is called, and the boxes keep
                        ' their text.
                        CntFP.cntsubFP_Disp(1)
                    End If
                    '違うマスタなら
                Else
                    '部門コード店舗マスタ抽出
                    ' 2013/07/08 Upd Start --------------------------------
                    If intIdx = 5 Then
                        ' Index 5 is narrowed by the 分類 range when that item is flagged 1, using
                        ' the same single-or-range rule as the other filters.
                        If gudt項目Data(C_分類).mintFlag = 1 Then
                            .mblnInCond1_Flag = True
                            .mstrInCond1_Name = Replace(lbl分類.Text, "*", "")
                            If txt分類To.Visible = False Then
                                .mlngInCond1_From = txt分類From.Text
                                .mlngInCond1_To = txt分類From.Text
                            Else
                                ' In range mode both 分類 boxes supply the ends, converted
                                ' implicitly from their text.
                                .mlngInCond1_From = txt分類From.Text
                                .mlngInCond1_To = txt分類To.Text
                            End If
                        End If
                    End If

                    If intIdx = 6 Then
                        ' For index 6 the gintViewBunrui setting wins. When it is 1, the filter is
                        ' opened to 0–9999 even if a 大分類 range was entered; only otherwise does a
                        ' flagged 大分類 item narrow it.
                        If gintViewBunrui = 1 Then      ' 2015/07/06 Add
                            .mblnInCond1_Flag = False
                            .mstrInCond1_Name = ""
                            .mlngInCond1_From = 0
                            .mlngInCond1_To = 9999
                        ElseIf gudt項目Data(C_大分).mintFlag = 1 Then
                            .mblnInCond1_Flag = True
                            .mstrInCond1_Name = Replace(lbl大分類.Text, "*", "")

                            '2006/07/15 Add Start
                            If txt大分類To.Visible = False Then
                                ' With the To box hidden, the single 大分類 value bounds both ends of
                                ' the filter.
                                .mlngInCond1_From = txt大分類From.Text
                                .mlngInCond1_To = txt大分類From.Text
                            Else
                                .mlngInCond1_From = txt大分類From.Text
                                .mlngInCond1_To = txt大分類To.Text
                            End If
                            '2006/07/15 Add End
                        End If
                    End If
                    ' 2013/07/08 Upd End ----------------------------------
                    .ShowDialog()

                    '設定されるとこ
                    If .mblnOutFlag = True Then
                        ' ShowDialog above blocks until the lookup closes. mblnOutFlag True means
                        ' a row was chosen, and mlngOutCD, mstrOutNM and, for 品番, mstrOutCD carry
                        ' it back.
                        mintHomeFlag = 1    'v7.2.7 ADD

                        '項目に合わせて処理
                        Select Case mintTag
                            Case C_店舗F
                                ' Each From case follows one pattern: write the formatted code and
                                ' name, copy both to the To side when that item's mintCopyFlag is
                                ' 1, then move focus on. Each To case writes only its own side. A
                                ' tag with no case here writes nothing, even though mintHomeFlag
                                ' is already 1.
                                txt店舗From.Text = Format(.mlngOutCD, "####0")
                                lbl店舗NmFrom.Text = .mstrOutNM
                                If gudt項目Data(C_店舗).mintCopyFlag = 1 Then
                                    ' The copy makes a single pick fill a one-value range:
                                    ' choosing store 5 sets both From and To to 5 with the same
                                    ' name.
                                    txt店舗To.Text = txt店舗From.Text
                                    lbl店舗NmTo.Text = lbl店舗NmFrom.Text
                                End If
                                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                            Case C_店舗T
                                ' A To pick never touches the From side, so the user can end up
                                ' with To below From.
                                txt店舗To.Text = Format(.mlngOutCD, "####0")
                                lbl店舗NmTo.Text = .mstrOutNM
                                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                            Case C_大分F
                                txt大分類From.Text = Format(.mlngOutCD, "####0")
                                lbl大分類NmFrom.Text = .mstrOutNM
                                If gudt項目Data(C_大分).mintCopyFlag = 1 Then
                                    txt大分類To.Text = txt大分類From.Text
                                    lbl大分類NmTo.Text = lbl大分類NmFrom.Text
                                End If
                                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                            Case C_大分T
                                txt大分類To.Text = Format(.mlngOutCD, "####0")
                                lbl大分類NmTo.Text = .mstrOutNM
                                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                            Case C_分類F
                                txt分類From.Text = Format(.mlngOutCD, "####0")
                                lbl分類NmFrom.Text = .mstrOutNM
                                If gudt項目Data(C_分類).mintCopyFlag = 1 Then
                                    txt分類To.Text = txt分類From.Text
                                    lbl分類NmTo.Text = lbl分類NmFrom.Text
                                End If
                                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                            Case C_分類T
                                txt分類To.Text = Format(.mlngOutCD, "####0")
                                lbl分類NmTo.Text = .mstrOutNM
                                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                            Case C_部門F
                                txt部門From.Text = Format(.mlngOutCD, "####0")
                                lbl部門NmFrom.Text = .mstrOutNM
                                If gudt項目Data(C_部門).mintCopyFlag = 1 Then
                                    txt部門To.Text = txt部門From.Text
                                    lbl部門NmTo.Text = lbl部門NmFrom.Text
                                End If
                                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                            Case C_部門T
                                txt部門To.Text = Format(.mlngOutCD, "####0")
                                lbl部門NmTo.Text = .mstrOutNM
                                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                            Case C_仕入先F
                                ' The supplier mask differs in width from the others, but like
                                ' every mask here it only drops leading zeros.
                                txt仕入先From.Text = Format(.mlngOutCD, "######0")
                                lbl仕入先NmFrom.Text = .mstrOutNM
                                If gudt項目Data(C_仕入先).mintCopyFlag = 1 Then
                                    txt仕入先To.Text = txt仕入先From.Text
                                    lbl仕入先NmTo.Text = lbl仕入先NmFrom.Text
                                End If
                                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                            Case C_仕入先T
                                txt仕入先To.Text = Format(.mlngOutCD, "######0")
                                lbl仕入先NmTo.Text = .mstrOutNM
                                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                            Case C_メーカーF
                                txtメーカーFrom.Text = Format(.mlngOutCD, "#########0")
                                lblメーカーNmFrom.Text = .mstrOutNM
                                If gudt項目Data(C_メーカー).mintCopyFlag = 1 Then
                                    txtメーカーTo.Text = txtメーカーFrom.Text
                                    lblメーカーNmTo.Text = lblメーカーNmFrom.Text
                                End If
                                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                            Case C_メーカーT
                                txtメーカーTo.Text = Format(.mlngOutCD, "#########0")
                                lblメーカーNmTo.Text = .mstrOutNM
                                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                            Case C_商品F
                                ' Uses the same mask as the MATE mode 2 product route above, so
                                ' both lookups show the same product code text.
                                txt商品From.Text = Format(.mlngOutCD, "#############0")
                                lbl商品NmFrom.Text = .mstrOutNM
                                If gudt項目Data(C_商品).mintCopyFlag = 1 Then
                                    txt商品To.Text = txt商品From.Text
                                    lbl商品NmTo.Text = lbl商品NmFrom.Text
                                End If
                                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                            Case C_商品T
                                txt商品To.Text = Format(.mlngOutCD, "#############0")
                                lbl商品NmTo.Text = .mstrOutNM
                                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                            Case C_得意先F
                                txt得意先From.Text = Format(.mlngOutCD, "#############0")
                                lbl得意先NmFrom.Text = .mstrOutNM
                                If gudt項目Data(C_得意先).mintCopyFlag = 1 Then
                                    txt得意先To.Text = txt得意先From.Text
                                    lbl得意先NmTo.Text = lbl得意先NmFrom.Text
                                End If
                                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                            Case C_得意先T
                                txt得意先To.Text = Format(.mlngOutCD, "#############0")
                                lbl得意先NmTo.Text = .mstrOutNM
                                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                            Case C_担当者F
                                txt担当者From.Text = Format(.mlngOutCD, "#############0")
                                lbl担当者NmFrom.Text = .mstrOutNM
                                If gudt項目Data(C_担当者).mintCopyFlag = 1 Then
                                    txt担当者To.Text = txt担当者From.Text
                                    lbl担当者NmTo.Text = lbl担当者NmFrom.Text
                                End If
                                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                            Case C_担当者T
                                txt担当者To.Text = Format(.mlngOutCD, "#############0")
                                lbl担当者NmTo.Text = .mstrOutNM
                                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                            '2005/08/17 Add start
                            Case C_クラスF
                                txtクラスFrom.Text = Format(.mlngOutCD, "####0")
                                lblクラスNmFrom.Text = .mstrOutNM
                                If gudt項目Data(C_クラス).mintCopyFlag = 1 Then
                                    txtクラスTo.Text = txtクラスFrom.Text
                                    lblクラスNmTo.Text = lblクラスNmFrom.Text
                                End If
                                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                            Case C_クラスT
                                txtクラスTo.Text = Format(.mlngOutCD, "####0")
                                lblクラスNmTo.Text = .mstrOutNM
                                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                            '2005/08/17 Add end
                            '2006/07/15 Add Start
                            Case C_レジF
                                txtレジFrom.Text = Format(.mlngOutCD, "####0")
                                lblレジNmFrom.Text = .mstrOutNM
                                If gudt項目Data(C_レジ).mintCopyFlag = 1 Then
                                    txtレジTo.Text = txtレジFrom.Text
                                    lblレジNmTo.Text = lblレジNmFrom.Text
                                End If
                                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                            Case C_レジT
                                txtレジTo.Text = Format(.mlngOutCD, "####0")
                                lblレジNmTo.Text = .mstrOutNM
                                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                            '2006/07/15 Add End

                            Case C_品番F
                                '2004/09/03 Add -------------------------
                                ' 2005/01/06 Upd Start ----------------------------
                                If gintMakerSiire = 1 Then
                                    ' For 品番 the numeric code goes to the supplier box when
                                    ' gintMakerSiire is 1 and to the maker box otherwise. The 品番
                                    ' text itself comes from the string mstrOutCD, so one
                                    ' selection fills two fields.
                                    txt仕入先From.Text = Format(.mlngOutCD, "########0")
                                Else
                                    txtメーカーFrom.Text = Format(.mlngOutCD, "########0")
                                End If
                                txt品番From.Text = .mstrOutCD
                                ' 2005/01/06 Upd End --------------------------

                                lbl品番NmFrom.Text = .mstrOutNM
                                If gudt項目Data(C_品番).mintCopyFlag = 1 Then
                                    txt品番to.Text = txt品番From.Text
                                    lbl品番NmTo.Text = lbl品番NmFrom.Text
                                End If
                                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                                '2004/09/03 Add -------------------------

                            Case C_品番T
                                '2004/09/03 Add -------------------------
                                ' 2005/01/06 Upd Start -----------------------------------
                                If gintMakerSiire = 1 Then
                                    ' The To side uses the same supplier-or-maker split. It has no
                                    ' copy step, so the From fields are left as they were.
                                    txt仕入先To.Text = Format(.mlngOutCD, "########0")
                                Else
                                    txtメーカーTo.Text = Format(.mlngOutCD, "########0")
                                End If
                                txt品番to.Text = .mstrOutCD
                                ' 2005/01/06 Upd End -------------------------------------
                                lbl品番NmTo.Text = .mstrOutNM
                                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)

                            Case C_カラーF
                                txtカラーFrom.Text = Format(.mlngOutCD, "####0")
                                lblカラーNmFrom.Text = .mstrOutNM
                                If gudt項目Data(C_カラー).mintCopyFlag = 1 Then
                                    txtカラーTo.Text = txtカラーFrom.Text
                                    lblカラーNmTo.Text = lblカラーNmFrom.Text
                                End If
                                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                            Case C_カラーT
                                txtカラーTo.Text = Format(.mlngOutCD, "####0")
                                lblカラーNmTo.Text = .mstrOutNM
                                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                            Case C_サイズF
                                txtサイズFrom.Text = Format(.mlngOutCD, "####0")
                                lblサイズNmFrom.Text = .mstrOutNM
                                If gudt項目Data(C_サイズ).mintCopyFlag = 1 Then
                                    txtサイズTo.Text = txtサイズFrom.Text
                                    lblサイズNmTo.Text = lblサイズNmFrom.Text
                                End If
                                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                            Case C_サイズT
                                txtサイズTo.Text = Format(.mlngOutCD, "####0")
                                lblサイズNmTo.Text = .mstrOutNM
                                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)

                            '2014/03/01 add 季節
                            Case C_季節F
                                txt季節From.Text = Format(.mlngOutCD, "####0")
                                lbl季節NmFrom.Text = .mstrOutNM
                                If gudt項目Data(C_季節).mintCopyFlag = 1 Then
                                    txt季節To.Text = txt季節From.Text
                                    lbl季節NmTo.Text = lbl季節NmFrom.Text
                                End If
                                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                            Case C_季節T
                                txt季節To.Text = Format(.mlngOutCD, "####0")
                                lbl季節NmTo.Text = .mstrOutNM
                                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                            '2014/03/01 add
                            '2020/07/29 add
                            Case C_店舗１F
                                txt店舗１From.Text = Format(.mlngOutCD, "####0") 'v7.0.3 ADD
                                lbl店舗１NmFrom.Text = .mstrOutNM
                                ' 店舗１ checks its own mintCopyFlag entry, separate from the one
                                ' used for C_店舗.
                                If gudt項目Data(C_店舗１).mintCopyFlag = 1 Then
                                    txt店舗１To.Text = txt店舗１From.Text
                                    lbl店舗１NmTo.Text = lbl店舗１NmFrom.Text
                                End If
                                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                            Case C_店舗１T
                                txt店舗１To.Text = Format(.mlngOutCD, "####0") 'v7.0.3 ADD
                                lbl店舗１NmTo.Text = .mstrOutNM
                                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                            Case C_テンダーF
                                txtテンダーFrom.Text = Format(.mlngOutCD, "####0")
                                lblテンダーNmFrom.Text = .mstrOutNM
                                If gudt項目Data(C_テンダー).mintCopyFlag = 1 Then
                                    txtテンダーTo.Text = txtテンダーFrom.Text
                                    lblテンダーNmTo.Text = lblテンダーNmFrom.Text
                                End If
                                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                            Case C_テンダーT
                                txtテンダーTo.Text = Format(.mlngOutCD, "####0")
                                lblテンダーNmTo.Text = .mstrOutNM
                                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                                '2020/07/29
                            Case C_担当者変更
                                ' The staff-change case fills no text box. It passes the chosen
                                ' code to sub担当者変更 with True, then calls CntFP.cntsubFP_Disp(1),
                                ' and focus stays where it is.
                                Call sub担当者変更(.mlngOutCD, True)
                                ' 2013/07/08 Add Start ------------------------
                                CntFP.cntsubFP_Disp(1)
                            Case C_メーカーGPF
                                ' メーカーGP follows the same From pattern and checks its own copy
                                ' flag.
                                txtメーカーGPFrom.Text = Format(.mlngOutCD, "####0")
                                lblメーカーGPNmFrom.Text = .mstrOutNM
                                If gudt項目Data(C_メーカーGP).mintCopyFlag = 1 Then
                                    txtメーカーGPTo.Text = txtメーカーGPFrom.Text
                                    lblメーカーGPNmTo.Text = lblメーカーGPNmFrom.Text
                                End If
                                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)

                                ' 2013/07/08 Add End ---------------------------
                            Case C_メーカーGPT
                                Me.txtメーカーGPTo.Text = Format(.mlngOutCD, "####0")
                                lblメーカーGPNmTo.Text = .mstrOutNM
                                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                        End Select
                    Else
                        ' A cancel from gFrmMs_Get leaves every box unchanged and mintHomeFlag at
                        ' 0; only CntFP.cntsubFP_Disp(1) is called.
                        CntFP.cntsubFP_Disp(1)

                    End If

                End If

            End If
        End With
    End Sub
End Class
