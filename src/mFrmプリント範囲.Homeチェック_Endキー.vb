' Checks the store range typed on this print-range form before a lookup is opened, and runs the
' department lookup dialog when the End key is handled. The three check functions read the store
' item's flags in gudt項目Data and the global gintIni処理店舗. When a check passes, it stores a store
' code in gFrmMs_Get.mintIn処理店舗 for the shared lookup form to use. SubEnd_Key_Down fills
' gFrmMs_Get's input conditions, shows it modally and copies the chosen code back into the
' department From or To box. After a category pick it calls itself again, so a second, filtered
' lookup follows.
Partial Public Class mFrmプリント範囲
    Inherits System.Windows.Forms.Form

    '共通クラス



    Private Function FncSyohn_Home_Chk() As Boolean

        ' Returns True only when the store item's mintFlag is 1 or negative and one of the two
        ' rules below holds; the typed From value is then handed to the lookup form.
        Dim blnRtn As Boolean = False

        '入力があった場合所有権チェック
        If gudt項目Data(C_店舗).mintFlag <> 0 AndAlso gudt項目Data(C_店舗).mintFlag <= 1 Then

            ' When gintIni処理店舗 is 99999 and mintToTxtFlag is nonzero, From must equal To: for
            ' example, From 12 and To 12 passes, while From 12 and To 15 returns False.
            If gintIni処理店舗 <> 99999 Or gudt項目Data(C_店舗).mintToTxtFlag = 0 Then

                blnRtn = True
                gFrmMs_Get.mintIn処理店舗 = Me.txt店舗From.Text

            ElseIf CInt(Me.txt店舗From.Text) = CInt(Me.txt店舗To.Text) Then

                gFrmMs_Get.mintIn処理店舗 = Me.txt店舗From.Text
                blnRtn = True

            End If

        End If

        Return blnRtn

    End Function

    Private Function FncSyohn_Home_Chk1(ByVal intMaster As Integer) As Boolean

        Dim blnRtn As Boolean = False                                           'アンカー用フラグ
        Dim dt As DataTable
        Dim iTemcd As Integer = 0

        '入力があった場合所有権チェック
        If gudt項目Data(C_店舗).mintFlag <> 0 AndAlso gudt項目Data(C_店舗).mintFlag <= 1 Then

            dt = New DataTable
            ' The From value is stored first so that the From-equals-To branch, which sets nothing
            ' itself, still passes it on; the other branches overwrite it with the CD of the first
            ' returned row.
            gFrmMs_Get.mintIn処理店舗 = Me.txt店舗From.Text                      'アンカー用に入力値を設定する
            '共通ルーチンを設定する 20091021
            If gintIni処理店舗 <> 99999 Or gudt項目Data(C_店舗).mintToTxtFlag = 0 Then

                'アンカーした店舗が、ベースアンカーした店舗より下階層の店舗だと、DataTableに１レコードもどってこないので、チェックしてやる 20091118
                '上階層のアクセスがDataTableもどすようにする 20091223
                If FncTENPO_DataTable_Get(dt, Me.txt店舗From.Text, Me.txt店舗To.Text) = True Then
                    ' Only the first row's CD is used; a CD of 0 makes the check fail, although
                    ' the From value set above stays on the lookup form.
                    iTemcd = dt.Rows(0).Item("CD")
                    If iTemcd <> 0 Then
                        blnRtn = True
                        gFrmMs_Get.mintIn処理店舗 = iTemcd               'アンカー用に入力値を設定する 20091219
                    End If
                End If

            ElseIf CInt(Me.txt店舗From.Text) = CInt(Me.txt店舗To.Text) Then

                blnRtn = True

            ElseIf FncTENPO_DataTable_Get(dt, Me.txt店舗From.Text, Me.txt店舗To.Text) = True Then

                ' This branch is reached when gintIni処理店舗 is 99999, mintToTxtFlag is nonzero and
                ' From differs from To; the range is then resolved through FncTENPO_DataTable_Get
                ' instead of being rejected as in FncSyohn_Home_Chk.
                iTemcd = dt.Rows(0).Item("CD")
                If iTemcd <> 0 Then
                    blnRtn = True
                    gFrmMs_Get.mintIn処理店舗 = iTemcd
                End If
            End If

        End If

        Return blnRtn

    End Function

    Private Function FncRegmf_Home_Chk() As Boolean

        ' Follows the same rules as FncSyohn_Home_Chk, except that any nonzero mintFlag qualifies,
        ' including values above 1.
        Dim blnRtn As Boolean = False

        '入力があった場合所有権チェック
        If gudt項目Data(C_店舗).mintFlag <> 0 Then

            '共通ルーチンを設定する 20091021
            If gintIni処理店舗 <> 99999 Or gudt項目Data(C_店舗).mintToTxtFlag = 0 Then

                blnRtn = True
                gFrmMs_Get.mintIn処理店舗 = Me.txt店舗From.Text

            ElseIf CInt(Me.txt店舗From.Text) = CInt(Me.txt店舗To.Text) Then

                gFrmMs_Get.mintIn処理店舗 = Me.txt店舗From.Text
                blnRtn = True

            End If

        End If

        Return blnRtn

    End Function


    Private Sub SubEnd_Key_Down()
        Dim intCd As Integer
        Dim intMaster As Integer

        ' Only the department From and To boxes select master 6; for any other tag intMaster stays
        ' 0, and entry 0's mintHome decides what happens.
        Select Case mintTag
            Case C_部門F, C_部門T
                intMaster = 6
        End Select

        ' Nothing is done unless the item's mintHome is 5.
        Select Case gudt項目Data(intMaster).mintHome
            Case 5
                Select Case mintTag
                    Case C_部門F
                        ' An empty box is set to "0" so that CInt can convert it; a code of 0 then
                        ' leads to the unfiltered lookup in the Else branch.
                        If Me.txt部門From.Text = Nothing Then
                            Me.txt部門From.Text = "0"
                        End If
                        intCd = CInt(Me.txt部門From.Text)
                    Case C_部門T
                        If Me.txt部門To.Text = Nothing Then
                            Me.txt部門To.Text = "0"
                        End If
                        intCd = CInt(Me.txt部門To.Text)
                End Select

                With gFrmMs_Get

                    .mobjCmn = gobjCommDB
                    .mcnnMate = gobjCommDB.mcnnMate

                    ' Every input of the shared lookup form is reassigned on both paths, because
                    ' the same object is reused and would otherwise keep the previous lookup's
                    ' conditions.
                    If intCd > 0 Then

                        .mblnInCond1_Flag = True                                '抽出条件１(Flag)
                        .mstrInCond1_Name = "分類:"                              '抽出条件１(名称)
                        .mlngInCond1_From = intCd                               '抽出条件１(From)
                        .mlngInCond1_To = intCd                                 '抽出条件１(To)
                        .Height = 500
                        .mblnInCond2_Flag = False                               '抽出条件２(Flag)
                        .mstrInCond2_Name = ""                                  '抽出条件２(名称)
                        .mlngInCond2_From = 0                                   '抽出条件２(From)
                        .mlngInCond2_To = 0                                     '抽出条件２(To)
                        ' Condition 1 is fixed to the single code in the box, and the master
                        ' passed is mintHome, which is 5 here.
                        .mintInMaster = gudt項目Data(intMaster).mintHome       'マスター区分
                        .mintInKaisya = gintIni会社                             '会社コード
                        mblnChk_Cancel = True                                   'マスタクラスのKEYDOWNを通さないフラグ
                        .ShowDialog()

                        If .mblnOutFlag = True Then
                            Select Case mintTag
                                Case C_部門F
                                    Me.txt部門From.Text = Format(.mlngOutCD, "###0")
                                    ' Focus moves on only after a confirmed selection; a cancelled
                                    ' dialog leaves the box and focus unchanged.
                                    SelectNextControl(Me.ActiveControl, True, True, True, True)
                                Case C_部門T
                                    Me.txt部門To.Text = Format(.mlngOutCD, "###0")
                                    SelectNextControl(Me.ActiveControl, True, True, True, True)
                            End Select

                        End If

                    Else
                        .mblnInCond1_Flag = False             '抽出条件１(Flag)
                        .mstrInCond1_Name = ""                   '抽出条件１(名称)
                        .mlngInCond1_From = 0                   '抽出条件１(From)
                        .mlngInCond1_To = 0                    '抽出条件１(To)
                        .mblnInCond2_Flag = False               '抽出条件２(Flag)
                        .mstrInCond2_Name = ""                  '抽出条件２(名称)
                        .mlngInCond2_From = 0                   '抽出条件２(From)
                        .mlngInCond2_To = 0                     '抽出条件２(To)
                        ' With no code above 0, an unfiltered master 6 list is shown first.
                        .mintInMaster = 6        'マスター区分
                        .mintInKaisya = gintIni会社             '会社コード
                        mblnChk_Cancel = True   'マスタクラスのKEYDOWNを通さないフラグ
                        .ShowDialog()

                        If .mblnOutFlag = True Then
                            Select Case mintTag
                                Case C_部門F
                                    Me.txt部門From.Text = Format(.mlngOutCD, "###0")
                                    ' Re-entering with the picked code, for example 12, takes the
                                    ' intCd > 0 path and opens the master 5 lookup limited to 12;
                                    ' its result then overwrites the box.
                                    SubEnd_Key_Down()
                                Case C_部門T
                                    Me.txt部門To.Text = Format(.mlngOutCD, "###0")
                                    SubEnd_Key_Down()
                            End Select

                        End If

                    End If

                End With         'アンカーコントロール呼出し
        End Select
    End Sub


End Class
