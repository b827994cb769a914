' Handles entry of From/To print-range pairs on the range form: 分類, 商品, 委託, and two date pairs
' (年月日２, 年月日３). Each LostFocus handler follows the same flow. It clears mblnERR_On, records
' Me.ActiveControl in mconCONTROL, and does nothing more when mblnChk_Cancel or the box's
' NnsErrValue is set. Otherwise it fills an empty box with a default from gudt項目Data or
' gintSTART_Date, shows a looked-up name where one exists, and on the To side checks From ≤ To,
' reporting message (16,16) through CntFP when it is not. A KeyDown on a From box can set
' mblnFromTo so the following From LostFocus copies the value into To. Combo boxes widen while
' their list is open, shrink to a 20x20 button when closed, and write the picked row's CD and NM
' into the matching text box and label.
Option Explicit On

Imports Microsoft.VisualBasic.FileIO.FileSystem

Partial Public Class mFrmプリント範囲
    Inherits System.Windows.Forms.Form

    '----------------------------------------------------------------------------------
    '   分類
    '----------------------------------------------------------------------------------
    '//========================================================================
    '//  コントロール名  :txt分類From
    '//  機能            :
    '//  引数            :
    '//  戻り値          :
    '//========================================================================
    Private Sub txt分類From_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt分類From.LostFocus

        ' Every leave of the box starts with no error flagged. Only the default-fill path below
        ' raises mblnERR_On again.
        mblnERR_On = False
        mconCONTROL = Me.ActiveControl

        ' `Or` evaluates both operands. Either condition skips all defaulting, lookup and copying;
        ' only the flag bookkeeping at the end still runs.
        If mblnChk_Cancel = True Or Me.txt分類From.NnsErrValue = True Then
            '---------------------------------------------
            '   中止ボタンがクリックされたときの処理
            '---------------------------------------------
        Else
            ' An empty box is given the configured From default. That Long value becomes the box
            ' text through an implicit conversion. The box is also marked as an error, because it
            ' was left blank.
            If Me.txt分類From.Text = "" Then
                '---------------------------------------------
                '   初期値を表示
                '---------------------------------------------
                Me.txt分類From.Text = gudt項目Data(C_分類).mlngInitFrom

                Me.lbl分類NmFrom.Text = fncBunri_Nm_Get(Me.txt分類From.Text)

                '未入力が認められないとき
                mblnERR_On = True
            Else
                Me.lbl分類NmFrom.Text = fncBunri_Nm_Get(Me.txt分類From.Text)

                ' Only mode 0 fills the 部門 From pair from this 分類 code. Modes 1 and 2, and any
                ' other value, leave 部門 alone. The empty/default path above never reaches this
                ' Select.
                Select Case gintBumonAutoDispType
                    Case 0
                        Call SubBUNRI_To_BUMON_From()
                    Case 1, 2

                End Select

            End If

            ' mblnFromTo is raised by txt分類From_KeyDown. For example, with the copy flag at 1,
            ' typing 12 and pressing Enter leaves To showing 12 and the same name label.
            If mblnFromTo = True Then
                Me.txt分類To.Text = Me.txt分類From.Text
                Me.lbl分類NmTo.Text = Me.lbl分類NmFrom.Text
            End If
        End If
        ' The flag is cleared on every path, including the cancel path, so a copy request never
        ' carries over to a later leave of the box.
        mblnFromTo = False

        ' The shared cancel flag is reset and then raised again only when this box reports
        ' NnsErrValue. The next handler that checks it skips its own work.
        mblnChk_Cancel = False
        If Me.txt分類From.NnsErrValue = True Then mblnChk_Cancel = True

    End Sub
    '//========================================================================
    '//  コントロール名  :txt分類To
    '//  機能            :
    '//  引数            :
    '//  戻り値          :
    '//========================================================================
    Private Sub txt分類To_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt分類To.DoubleClick

        ' No Tag is set here, so subタグ処理 runs with whatever Tag the active control already
        ' carries.
        Call subタグ処理()

    End Sub
    '//========================================================================
    '//  コントロール名  :txt分類To
    '//  機能            :
    '//  引数            :
    '//  戻り値          :
    '//========================================================================
    Private Sub txt分類To_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt分類To.LostFocus

        ' The To handler repeats the From bookkeeping, then adds the range check below.
        mblnERR_On = False
        mconCONTROL = Me.ActiveControl

        If mblnChk_Cancel = True Or Me.txt分類To.NnsErrValue = True Then
            '---------------------------------------------
            '   中止ボタンがクリックされたときの処理
            '---------------------------------------------
        Else
            ' A blank To box takes mlngInitTo and is flagged as an error. A From ≤ To result
            ' further down sets mblnERR_On back to False, so the flag only survives when the range
            ' check also fails.
            If Me.txt分類To.Text = "" Then
                '---------------------------------------------
                '   初期値
                '---------------------------------------------
                Me.txt分類To.Text = gudt項目Data(C_分類).mlngInitTo
                Me.lbl分類NmTo.Text = fncBunri_Nm_Get(Me.txt分類To.Text)

                '未入力が認められないとき
                mblnERR_On = True
            Else
                Me.lbl分類NmTo.Text = fncBunri_Nm_Get(Me.txt分類To.Text)
            End If

            ' Both sides are compared as integers, not as strings. For example, From 120 and To 35
            ' is rejected because 120 > 35, whereas a text comparison would put "120" before "35".
            ' Both boxes must hold text that CInt can convert.
            If CInt(Me.txt分類From.Text) > CInt(Me.txt分類To.Text) Then
                With gobjCommDB
                    ' Focus returns to the To box. The message text is replaced only when
                    ' FncGET_MSG(16, 16) returns True; otherwise CntFP keeps its previous text,
                    ' but cntsubFP_Disp(5) is still called.
                    Me.txt分類To.Focus()
                    If .FncGET_MSG(16, 16) Then
                        CntFP.mcntFPstrMsg = .mstrMsg_1
                    End If
                    Call CntFP.cntsubFP_Disp(5)
                    mblnERR_On = True
                End With
            Else
                ' The 部門 To auto-fill runs only when the range is valid and the mode is 0.
                Select Case gintBumonAutoDispType
                    Case 0
                        Call SubBUNRI_To_BUMON_To()
                    Case 1

                    Case 2

                End Select

                ' A valid range clears the CntFP message area and the error flag, even if the box
                ' was just filled with its default.
                CntFP.mcntFPstrMsg = ""
                Call CntFP.cntsubFP_Disp(5)
                mblnERR_On = False
            End If
        End If


        mblnChk_Cancel = False

        ' Raises the shared cancel flag again when the To box reports NnsErrValue, as the From
        ' handler does.
        If Me.txt分類To.NnsErrValue = True Then mblnChk_Cancel = True

    End Sub
    '//========================================================================
    '//  コントロール名  :txt分類FROM
    '//  機能            :
    '//  引数            :
    '//  戻り値          :
    '//========================================================================
    Private Sub txt分類From_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt分類From.KeyDown

        ' A copy request needs copy flag 1 and either Enter or Home. The blank and "0" branches
        ' deliberately do nothing. The test is on the text, so "00" still sets the flag.
        If gudt項目Data(C_分類).mintCopyFlag = 1 Then
            If (e.KeyCode = System.Windows.Forms.Keys.Enter) Or (e.KeyCode = System.Windows.Forms.Keys.Home) Then
                '   複写フラグが１（ON）のとき
                '   コントロールがTextBox1で,かつ、テキストが空でも「0」でもないとき
                If Me.txt分類From.Text = "" Then
                ElseIf Me.txt分類From.Text = "0" Then
                Else
                    mblnFromTo = True
                End If
            End If
        End If

    End Sub
    '//========================================================================
    '//  コントロール名  :LBラベル
    '//  機能            :
    '//  引数            :
    '//  戻り値          :
    '//========================================================================
    Private Sub lbl分類_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lbl分類.MouseClick

        ' Labels are not selectable in WinForms, so Me.ActiveControl is whichever control holds
        ' focus when the label is clicked. Tag 9 is placed on that control, not on the label. A
        ' mintToTxtFlag of 1 makes the click do nothing.
        If gudt項目Data(C_分類).mintToTxtFlag = 1 Then      '.mintToTxtFlagが1のとき
        Else                                          '.mintToTxtFlagが1でない
            Me.ActiveControl.Tag = 9                   'タグフラグの設定
            Call subタグ処理() '*9
        End If

    End Sub
    '//========================================================================
    '//  コントロール名  :cbo分類From
    '//  機能            :
    '//  引数            :
    '//  戻り値          :
    '//========================================================================
    Private Sub cbo分類From_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo分類From.DropDown

        ' While the list is open, the combo moves to the C_Left_A offset at full width and height
        ' and shows up to 10 rows.
        cbo分類From.SetBounds((gudt項目Data(C_分類).mintPosX + C_Left_A), gudt項目Data(C_分類).mintPosY, C_ComboBoxWidth, C_ComboBoxHeight)
        cbo分類From.MaxDropDownItems = 10

    End Sub
    '//========================================================================
    '//  コントロール名  :cbo分類From
    '//  機能            :
    '//  引数            :
    '//  戻り値          :
    '//========================================================================
    Private Sub cbo分類From_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo分類From.DropDownClosed

        ' Once closed, the combo returns to the C_Left_B offset as a 20x20 button. It is redrawn
        ' and focus passes to the 分類 To box.
        cbo分類From.SetBounds((gudt項目Data(C_分類).mintPosX + C_Left_B), gudt項目Data(C_分類).mintPosY, 20, 20)

        cbo分類From.Refresh()

        Me.txt分類To.Focus()

    End Sub
    '//========================================================================
    '//  コントロール名  :cbo分類To
    '//  機能            :
    '//  引数            :
    '//  戻り値          :
    '//========================================================================
    Private Sub cbo分類To_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo分類To.DropDown

        ' The To combo uses the C_Left_D offset when open and C_Left_E when closed, mirroring the
        ' From combo.
        cbo分類To.SetBounds((gudt項目Data(C_分類).mintPosX + C_Left_D), gudt項目Data(C_分類).mintPosY, C_ComboBoxWidth, C_ComboBoxHeight)
        cbo分類To.MaxDropDownItems = 10

    End Sub
    '//========================================================================
    '//  コントロール名  :cbo分類To
    '//  機能            :
    '//  引数            :
    '//  戻り値          :
    '//========================================================================
    Private Sub cbo分類To_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo分類To.DropDownClosed

        cbo分類To.SetBounds((gudt項目Data(C_分類).mintPosX + C_Left_E), gudt項目Data(C_分類).mintPosY, 20, 20)

        cbo分類To.Refresh()

        ' Focusing the combo first makes it the active control, so SelectNextControl moves forward
        ' (with wrap) to the tab stop after it.
        Me.cbo分類To.Focus()

        Me.SelectNextControl(Me.ActiveControl, True, True, True, True)

    End Sub
    '//========================================================================
    '//  コントロール名  :cbo分類From
    '//  機能            :
    '//  引数            :
    '//  戻り値          :
    '//========================================================================
    Private Sub cbo分類From_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo分類From.SelectionChangeCommitted

        Dim drwPrnt As DataRow

        ' SelectedIndex is used directly as a row index into gdtbBunri, so the combo items must be
        ' in the same order as the table rows.
        drwPrnt = gdtbBunri.Rows(cbo分類From.SelectedIndex)

        ' "###0" prints the code with no padding: CD 7 becomes "7" and CD 0 becomes "0".
        Me.txt分類From.Text = Format(CInt(drwPrnt("CD")), "###0")
        Me.lbl分類NmFrom.Text = CStr(drwPrnt("NM"))

        ' Unlike the text-box path, this call does not depend on gintBumonAutoDispType.
        Call SubBUNRI_To_BUMON_From()

        ' With the copy flag on, a combo pick copies to To at once, without the Enter/KeyDown
        ' step.
        If gudt項目Data(C_分類).mintCopyFlag = 1 Then      '.mintCopyFlagが1のとき
            Me.txt分類To.Text = Me.txt分類From.Text
            Me.lbl分類NmTo.Text = Me.lbl分類NmFrom.Text
        End If

    End Sub
    '//========================================================================
    '//  コントロール名  :cbo分類To
    '//  機能            :
    '//  引数            :
    '//  戻り値          :
    '//========================================================================
    Private Sub cbo分類To_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo分類To.SelectionChangeCommitted

        Dim drwPrnt As DataRow

        drwPrnt = gdtbBunri.Rows(cbo分類To.SelectedIndex)

        Me.txt分類To.Text = Format(CInt(drwPrnt("CD")), "###0")
        Me.lbl分類NmTo.Text = CStr(drwPrnt("NM"))

        ' The combo path fills 部門 To regardless of mode and does not recheck From ≤ To.
        Call SubBUNRI_To_BUMON_To()

    End Sub
    '//========================================================================
    '//  機能            :項目 分類 から 部門を自動表示
    '//  引数            :
    '//  戻り値          :
    '//========================================================================
    Private Sub SubBUNRI_To_BUMON_From()
        Dim intBUMON_CD As Integer

        ' A 分類 From of 0 skips the lookup. A negative code from FncBUNRI_From_Get leaves both 部門
        ' From controls unchanged. For example, 分類 15 returning 3 writes "3" and the name for code
        ' 3.
        If CInt(Me.txt分類From.Text) <> 0 Then
            intBUMON_CD = gobjBumon.FncBUNRI_From_Get(gintIni会社, CInt(Me.txt分類From.Text))
            If 0 <= intBUMON_CD Then
                Me.txt部門From.Text = Format(intBUMON_CD, "#0")
                Me.lbl部門NmFrom.Text = fncBumon_Nm_Get(intBUMON_CD)
            End If
        End If

    End Sub
    '//========================================================================
    '//  機能            :項目 分類 から 部門を自動表示
    '//  引数            :
    '//  戻り値          :
    '//========================================================================
    Private Sub SubBUNRI_To_BUMON_To()
        Dim intBUMON_CD As Integer

        ' The To side skips the lookup when 分類 To is 9999 rather than 0. A negative result again
        ' leaves 部門 To unchanged.
        If CInt(Me.txt分類To.Text) <> 9999 Then
            intBUMON_CD = gobjBumon.FncBUNRI_To_Get(gintIni会社, CInt(Me.txt分類To.Text))
            If 0 <= intBUMON_CD Then
                Me.txt部門To.Text = Format(intBUMON_CD, "#0")
                Me.lbl部門NmTo.Text = fncBumon_Nm_Get(intBUMON_CD)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Returns the product name for lngCd through the shared gobjSyohn object, or "" when its
    ''' lookup fails. The path depends on gintIni処理店舗. When it is 99999, the path then depends on
    ''' the 店舗 range and on CntHP.mcntHP_NAME(1). For any other value, the From store is used.
    ''' </summary>
    Public Function fncSyohn_Nm_Get(ByVal lngCd As Long) As String

        ' Starting from "" means every branch whose check returns False yields an empty name.
        fncSyohn_Nm_Get = ""

        With gobjSyohn

            ' The company is always taken from gintIni会社. Each branch then sets a store and a code
            ' before calling a check.
            .mintKaisya = gintIni会社

            If gintIni処理店舗 = 99999 Then

                ' A single-store lookup needs both an equal From and To store and
                ' gudt項目Data(C_店舗).mintFlag = 1.
                If CInt(txt店舗From.Text) = CInt(txt店舗To.Text) And _
                    gudt項目Data(C_店舗).mintFlag = 1 Then

                    ' The single-store case uses the From store, which equals the To store here.
                    .mintTenpo = CInt(txt店舗From.Text)
                    .mlngCd = lngCd
                    If .fncSyohn_Check() = True Then
                        fncSyohn_Nm_Get = .mstrSyohn_Name
                    End If

                Else
                    ' In the range case, the lookup depends on whether entry 1 of
                    ' CntHP.mcntHP_NAME equals C_strSyohinZaiko.
                    If CntHP.mcntHP_NAME(1) = C_strSyohinZaiko Then
                        ' The From store is set first, so it stays in use when the table lookup
                        ' fails or yields store 0.
                        .mintTenpo = CInt(Me.txt店舗From.Text)

                        Dim intTENPO_CD As Integer = 0
                        Dim drwTenpo_DataTable As New DataTable

                        ' When FncTENPO_DataTable_Get returns True for the From–To range, the CD
                        ' of the first row replaces the store unless it is 0. For example, a range
                        ' of 1 to 50 whose first row has CD 3 makes mintTenpo 3.
                        If Me.FncTENPO_DataTable_Get(drwTenpo_DataTable, CInt(txt店舗From.Text), CInt(txt店舗To.Text)) = True Then
                            intTENPO_CD = CInt(drwTenpo_DataTable.Rows(0).Item("CD"))
                            If intTENPO_CD <> 0 Then
                                .mintTenpo = intTENPO_CD
                            End If
                        End If

                        .mlngCd = lngCd
                        If .fncSyohn_Check() = True Then
                            fncSyohn_Nm_Get = .mstrSyohn_Name
                        End If
                    Else
                        ' The other range case clears the product array, asks for entry 0 with
                        ' store 0, and reads the name from mudtSYOHN(0) rather than
                        ' mstrSyohn_Name.
                        Call .sub商品_Clear_All()
                        .mudtSYOHN(0).mintKAISYA = gintIni会社
                        .mudtSYOHN(0).mintTENPO = 0
                        .mudtSYOHN(0).mlngCD = lngCd
                        If .fnc商品_get = True Then
                            fncSyohn_Nm_Get = .mudtSYOHN(0).mstrNM
                        End If
                    End If

                End If

            Else

                ' With any store setting other than 99999, the name is always looked up in the
                ' From store.
                .mintTenpo = CInt(Me.txt店舗From.Text)

                .mlngCd = lngCd
                If .fncSyohn_Check() = True Then
                    fncSyohn_Nm_Get = .mstrSyohn_Name
                End If
            End If

        End With
    End Function
    '//========================================================================
    '//  コントロール名  :txt商品From
    '//  機能            :
    '//  引数            :
    '//  戻り値          :
    '//========================================================================
    Private Sub txt商品From_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt商品From.DoubleClick

        Call subタグ処理()

    End Sub
    '//========================================================================
    '//  コントロール名  :txt商品From
    '//  機能            :
    '//  引数            :
    '//  戻り値          :
    '//========================================================================
    Private Sub txt商品From_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt商品From.LostFocus

        ' The 商品 handlers follow the 分類 pattern. Codes are converted with CLng because product
        ' codes can exceed the Integer range.
        mblnERR_On = False
        mconCONTROL = Me.ActiveControl

        If mblnChk_Cancel = True Or Me.txt商品From.NnsErrValue = True Then
            '---------------------------------------------
            '   中止ボタンがクリックされたときの処理
            '---------------------------------------------
        Else
            If Me.txt商品From.Text = "" Then
                '---------------------------------------------
                '   初期値を表示
                '---------------------------------------------
                Me.txt商品From.Text = gudt項目Data(C_商品).mlngInitFrom

                Me.lbl商品NmFrom.Text = fncSyohn_Nm_Get(CLng(txt商品From.Text))

                '未入力が認められないとき
                mblnERR_On = True
            Else
                ' Only a typed code is stored in gobjJAN管理.mlngInJAN. The message area is cleared
                ' before the name lookup.
                gobjJAN管理.mlngInJAN = CLng(Me.txt商品From.Text)
                CntFP.mcntFPstrMsg = ""
                Call CntFP.cntsubFP_Disp(5)
                Me.lbl商品NmFrom.Text = fncSyohn_Nm_Get(CLng(Me.txt商品From.Text))

            End If

            ' Copy request from txt商品From_KeyDown: the code and its name go to the To pair.
            If mblnFromTo = True Then
                Me.txt商品To.Text = Me.txt商品From.Text
                Me.lbl商品NmTo.Text = Me.lbl商品NmFrom.Text
            End If
            ' Here the flag is cleared inside the Else. On the cancel path, a pending copy request
            ' stays set for the next leave.
            mblnFromTo = False
        End If

        mblnChk_Cancel = False
        If Me.txt商品From.NnsErrValue = True Then mblnChk_Cancel = True

    End Sub
    '//========================================================================
    '//  コントロール名  :txt商品To
    '//  機能            :
    '//  引数            :
    '//  戻り値          :
    '//========================================================================
    Private Sub txt商品To_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt商品To.DoubleClick

        Call subタグ処理()

    End Sub
    '//========================================================================
    '//  コントロール名  :txt商品To
    '//  機能            :
    '//  引数            :
    '//  戻り値          :
    '//========================================================================
    Private Sub txt商品To_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt商品To.LostFocus

        mblnERR_On = False
        mconCONTROL = Me.ActiveControl

        If mblnChk_Cancel = True Or Me.txt商品To.NnsErrValue = True Then
            '---------------------------------------------
            '   中止ボタンがクリックされたときの処理
            '---------------------------------------------
        Else
            If Me.txt商品To.Text = "" Then
                '---------------------------------------------
                '   初期値
                '---------------------------------------------
                Me.txt商品To.Text = gudt項目Data(C_商品).mlngInitTo

                Me.lbl商品NmTo.Text = fncSyohn_Nm_Get(CLng(txt商品To.Text))

                '未入力が認められないとき
                mblnERR_On = True
            Else
                gobjJAN管理.mlngInJAN = CLng(Me.txt商品To.Text)
                CntFP.mcntFPstrMsg = ""
                Call CntFP.cntsubFP_Disp(5)

                Me.lbl商品NmTo.Text = fncSyohn_Nm_Get(CLng(Me.txt商品To.Text))
            End If

            ' The range check uses Long values. For example, From 4901 and To 120 fails because
            ' 4901 > 120.
            If CLng(txt商品From.Text) > CLng(txt商品To.Text) Then
                With gobjCommDB
                    Me.txt商品To.Focus()
                    If .FncGET_MSG(16, 16) Then
                        CntFP.mcntFPstrMsg = .mstrMsg_1
                    End If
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

        If Me.txt商品To.NnsErrValue = True Then mblnChk_Cancel = True

    End Sub
    '//========================================================================
    '//  コントロール名  :txt商品From
    '//  機能            :
    '//  引数            :
    '//  戻り値          :
    '//========================================================================
    Private Sub txt商品From_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt商品From.KeyDown

        ' For 商品, only Enter raises a copy request; Home does not, unlike 分類.
        If gudt項目Data(C_商品).mintCopyFlag = 1 Then
            If e.KeyCode = System.Windows.Forms.Keys.Enter Then
                '   複写フラグが１（ON）のとき
                '   コントロールがTextBox1で,かつ、テキストが空でも「0」でもないとき
                If Me.txt商品From.Text = "" Then
                ElseIf Me.txt商品From.Text = "0" Then
                Else
                    mblnFromTo = True
                End If
            End If
        End If

    End Sub
    '//========================================================================
    '//  コントロール名  :LBラベル
    '//  機能            :
    '//  引数            :
    '//  戻り値          :
    '//========================================================================
    Private Sub lbl商品_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lbl商品.MouseClick

        ' An item flag of 10 opens Sub商品自由選択 instead of the Tag path. Otherwise a mintToTxtFlag of
        ' 1 does nothing, and any other value puts Tag 17 on the focused control before subタグ処理.
        If gudt項目Data(C_商品).mintFlag = 10 Then 'FromだけON
            Call Sub商品自由選択()
        ElseIf gudt項目Data(C_商品).mintToTxtFlag = 1 Then      '.mintToTxtFlagが1のとき
        Else                                          '.mintToTxtFlagが1でない
            Me.ActiveControl.Tag = 17                   'タグフラグの設定
            Call subタグ処理() '*17
        End If

    End Sub
    '//========================================================================
    '//  コントロール名  :cbo商品From
    '//  機能            :
    '//  引数            :
    '//  戻り値          :
    '//========================================================================
    Private Sub cbo商品From_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cbo商品From.DropDown

        ' Each time the list opens, these two calls run before the combo is resized, so the list
        ' is rebuilt on every drop-down rather than once.
        Call subgdtbSyohn_Nm_Get条件()
        Call subGdtbSyohn_To_cbo商品()
        Cbo商品From.SetBounds((gudt項目Data(C_商品).mintPosX + C_Left_A), gudt項目Data(C_商品).mintPosY, C_ComboBoxWidth, C_ComboBoxHeight)
        Cbo商品From.MaxDropDownItems = 10

    End Sub
    '//========================================================================
    '//  コントロール名  :Cbo商品From
    '//  機能            :
    '//  引数            :
    '//  戻り値          :
    '//========================================================================
    Private Sub cbo商品From_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cbo商品From.DropDownClosed

        ' After closing, the combo shrinks to its button and focus moves to the 商品 To box.
        Cbo商品From.SetBounds((gudt項目Data(C_商品).mintPosX + C_Left_B), gudt項目Data(C_商品).mintPosY, 20, 20)
        Cbo商品From.Refresh()
        Me.txt商品To.Focus()

    End Sub
    '//========================================================================
    '//  コントロール名  :Cbo商品To
    '//  機能            :
    '//  引数            :
    '//  戻り値          :
    '//========================================================================
    Private Sub cbo商品To_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo商品To.DropDown
        ' The To combo runs the same two calls on every drop-down, then opens at the C_Left_D
        ' offset.
        Call subgdtbSyohn_Nm_Get条件()
        Call subGdtbSyohn_To_cbo商品()
        cbo商品To.SetBounds((gudt項目Data(C_商品).mintPosX + C_Left_D), gudt項目Data(C_商品).mintPosY, C_ComboBoxWidth, C_ComboBoxHeight)
        cbo商品To.MaxDropDownItems = 10
    End Sub
    '//========================================================================
    '//  コントロール名  :Cbo商品To
    '//  機能            :
    '//  引数            :
    '//  戻り値          :
    '//========================================================================
    Private Sub cbo商品To_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo商品To.DropDownClosed

        cbo商品To.SetBounds((gudt項目Data(C_商品).mintPosX + C_Left_E), gudt項目Data(C_商品).mintPosY, 20, 20)
        cbo商品To.Refresh()
        ' This close handler focuses the 商品 To text box, not the combo. SelectNextControl
        ' therefore moves to the tab stop after that text box.
        Me.txt商品To.Focus()

        SelectNextControl(Me.ActiveControl, True, True, True, True)

    End Sub
    '//========================================================================
    '//  コントロール名  :Cbo商品From
    '//  機能            :
    '//  引数            :
    '//  戻り値          :
    '//========================================================================
    Private Sub cbo商品From_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cbo商品From.SelectionChangeCommitted

        Dim drwPrnt As DataRow

        ' A SelectedIndex of -1 (nothing picked) writes nothing. Otherwise the index is used
        ' directly as a row of gdtbSyohn.
        If Cbo商品From.SelectedIndex >= 0 Then

            drwPrnt = gdtbSyohn.Rows(Cbo商品From.SelectedIndex)

            ' The format has 16 optional digits and one forced digit, so up to 17 digits print
            ' without padding. For example, 4901234567890 prints as is and 0 prints "0".
            Me.txt商品From.Text = Format(CLng(drwPrnt("CD")), _
                "################0")
            Me.lbl商品NmFrom.Text = CStr(drwPrnt("NM"))

            If gudt項目Data(C_商品).mintCopyFlag = 1 Then      '.mintCopyFlagが1のとき
                Me.txt商品To.Text = Me.txt商品From.Text
                ' With the copy flag on, the picked product is copied to To straight away.
                Me.lbl商品NmTo.Text = Me.lbl商品NmFrom.Text
            End If
        End If

    End Sub
    '//========================================================================
    '//  コントロール名  :Cbo商品To
    '//  機能            :
    '//  引数            :
    '//  戻り値          :
    '//========================================================================
    Private Sub cbo商品To_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo商品To.SelectionChangeCommitted

        Dim drwPrnt As DataRow

        If cbo商品To.SelectedIndex >= 0 Then

            drwPrnt = gdtbSyohn.Rows(cbo商品To.SelectedIndex)

            ' The To pick is written without a From ≤ To check; that check happens only in
            ' txt商品To_LostFocus.
            Me.txt商品To.Text = Format(CLng(drwPrnt("CD")), _
                "################0")
            Me.lbl商品NmTo.Text = CStr(drwPrnt("NM"))
        End If

    End Sub

    '//========================================================================
    '//  コントロール名  :txt委託From
    '//  機能            :
    '//  引数            :
    '//  戻り値          :
    '//========================================================================
    Private Sub txt委託From_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt委託From.LostFocus

        ' 委託 has no name label and no KeyDown handler. Copying to To is decided here on every
        ' leave.
        mblnERR_On = False
        mconCONTROL = Me.ActiveControl

        If mblnChk_Cancel = True Or Me.txt委託From.NnsErrValue = True Then
            '---------------------------------------------
            '   中止ボタンがクリックされたときの処理
            '---------------------------------------------
        Else
            ' A blank box takes mlngInitFrom and is flagged as an error. Processing continues to
            ' the copy step with that default.
            If Me.txt委託From.Text = "" Then
                '---------------------------------------------
                '   初期値を表示
                '---------------------------------------------
                Me.txt委託From.Text = gudt項目Data(C_委託).mlngInitFrom

                '未入力が認められないとき
                mblnERR_On = True
            End If

            ' A value of 0 is never copied. Any other value is copied to 委託 To whenever the copy
            ' flag is 1, without Enter being needed.
            If CInt(Me.txt委託From.Text) = 0 Then
            Else
                If gudt項目Data(C_委託).mintCopyFlag = 1 Then      '.mintCopyFlagが1のとき
                    Me.txt委託To.Text = Me.txt委託From.Text
                End If
            End If

            ' mblnFromTo is cleared only on the non-cancel path. Nothing in the 委託 handlers sets
            ' it.
            mblnFromTo = False
        End If

        mblnChk_Cancel = False
        If Me.txt委託From.NnsErrValue = True Then mblnChk_Cancel = True

    End Sub
    '//========================================================================
    '//  コントロール名  :txt委託To
    '//  機能            :
    '//  引数            :
    '//  戻り値          :
    '//========================================================================
    Private Sub txt委託To_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt委託To.LostFocus

        mblnERR_On = False
        mconCONTROL = Me.ActiveControl

        If mblnChk_Cancel = True Or Me.txt委託To.NnsErrValue = True Then
            '---------------------------------------------
            '   中止ボタンがクリックされたときの処理
            '---------------------------------------------
        Else
            If Me.txt委託To.Text = "" Then
                '---------------------------------------------
                '   初期値
                '---------------------------------------------
                Me.txt委託To.Text = gudt項目Data(C_委託).mlngInitTo

                '未入力が認められないとき
                mblnERR_On = True
            End If

            ' This is an integer range check like the 分類 one: From > To refocuses To and shows
            ' message (16,16).
            If CInt(txt委託From.Text) > CInt(txt委託To.Text) Then
                With gobjCommDB
                    Me.txt委託To.Focus()
                    If .FncGET_MSG(16, 16) Then
                        CntFP.mcntFPstrMsg = .mstrMsg_1
                    End If
                    Call CntFP.cntsubFP_Disp(5)
                    mblnERR_On = True
                End With
            Else
                CntFP.mcntFPstrMsg = ""
                Call CntFP.cntsubFP_Disp(5)
                mblnERR_On = False
            End If
        End If

        ' Same cancel-flag handoff as the other To boxes.
        mblnChk_Cancel = False

        If Me.txt委託To.NnsErrValue = True Then mblnChk_Cancel = True

    End Sub

    '//========================================================================
    '//  コントロール名  :txt年月日２From
    '//  機能            :
    '//  引数            :
    '//  戻り値          :
    '//========================================================================
    Private Sub txt年月日２From_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt年月日２From.DoubleClick

        Call subタグ処理()

    End Sub
    '//========================================================================
    '//  コントロール名  :txt年月日２From
    '//  機能            :
    '//  引数            :
    '//  戻り値          :
    '//========================================================================
    Private Sub txt年月日２From_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt年月日２From.LostFocus

        ' The 年月日２ handlers follow the same pattern. Dates are held as "0000/00/00" text, not as
        ' Date values.
        mblnERR_On = False
        mconCONTROL = Me.ActiveControl

        If mblnChk_Cancel = True Or Me.txt年月日２From.NnsErrValue = True Then
            '---------------------------------------------
            '   中止ボタンがクリックされたときの処理
            '---------------------------------------------
        Else
            If Me.txt年月日２From.Text = "" Then
                '---------------------------------------------
                '   初期値を表示
                '---------------------------------------------
                Me.txt年月日２From.Text = Format(gintSTART_Date, "0000/00/00")

                ' Focus is pulled back to the From box after defaulting, so the shown default has
                ' to be confirmed by leaving the box again.
                Me.txt年月日２From.Focus()

                '未入力が認められないとき
                mblnERR_On = True
            Else
                mblnERR_On = False
            End If

            ' The copy also carries the From name label to the To label.
            If mblnFromTo = True Then
                Me.txt年月日２To.Text = Me.txt年月日２From.Text
                Me.lbl年月日２NmTo.Text = Me.lbl年月日２NmFrom.Text
            End If
            mblnFromTo = False

        End If

        mblnChk_Cancel = False

        If Me.txt年月日２From.NnsErrValue = True Then mblnChk_Cancel = True

    End Sub
    '//========================================================================
    '//  コントロール名  :txt年月日２From
    '//  機能            :
    '//  引数            :
    '//  戻り値          :
    '//========================================================================
    Private Sub txt年月日２From_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt年月日２From.KeyDown

        ' Slashes are removed before the zero test, so "0000/00/00" counts as zero and raises no
        ' copy request.
        If gudt項目Data(C_年月日２).mintCopyFlag = 1 Then
            If e.KeyCode = System.Windows.Forms.Keys.Enter Then
                '   複写フラグが１（ON）のとき
                '   コントロールがTextBox1で,かつ、テキストが空でも「0」でもないとき
                If Me.txt年月日２From.Text = "" Then
                ElseIf CInt(Replace(Me.txt年月日２From.Text, "/", "")) = 0 Then

                Else
                    mblnFromTo = True
                End If
            End If
        End If

    End Sub
    '//========================================================================
    '//  コントロール名  :txt年月日２To
    '//  機能            :
    '//  引数            :
    '//  戻り値          :
    '//========================================================================
    Private Sub txt年月日２To_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt年月日２To.LostFocus

        mblnERR_On = False
        mconCONTROL = Me.ActiveControl

        If mblnChk_Cancel = True Or Me.txt年月日２To.NnsErrValue = True Then
            '---------------------------------------------
            '   中止ボタンがクリックされたときの処理
            '---------------------------------------------
        Else
            ' A blank To takes the same gintSTART_Date default as From, then focus returns to the
            ' To box.
            If Me.txt年月日２To.Text = "" Then
                '---------------------------------------------
                '   初期値
                '---------------------------------------------
                Me.txt年月日２To.Text = Format(gintSTART_Date, "0000/00/00")
                Me.txt年月日２To.Focus()

                '未入力が認められないとき
                mblnERR_On = True
            Else
                mblnERR_On = False
            End If

            ' After removing slashes, year-first text becomes an 8-digit integer whose order
            ' follows year, then month, then day. For example, "1235/01/01" compares as 12350101,
            ' which is larger than "1234/12/31" as 12341231.
            If CInt(Replace(Me.txt年月日２From.Text, "/", "")) > CInt(Replace(Me.txt年月日２To.Text, "/", "")) Then
                With gobjCommDB
                    Me.txt年月日２To.Focus()
                    If .FncGET_MSG(16, 16) Then
                        CntFP.mcntFPstrMsg = .mstrMsg_1
                    End If
                    Call CntFP.cntsubFP_Disp(5)
                    mblnERR_On = True
                End With
            Else
                CntFP.mcntFPstrMsg = ""
                Call CntFP.cntsubFP_Disp(5)
                ' A valid range clears the error even when To was just defaulted.
                mblnERR_On = False
            End If

        End If

        mblnChk_Cancel = False

        If Me.txt年月日２To.NnsErrValue = True Then mblnChk_Cancel = True

    End Sub
    '//========================================================================
    '//  コントロール名  :txt年月日２to
    '//  機能            :
    '//  引数            :
    '//  戻り値          :
    '//========================================================================
    Private Sub txt年月日２to_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt年月日２To.DoubleClick

        ' The To double-click uses the same subタグ処理 path as the From double-click.
        Call subタグ処理()

    End Sub
    '//========================================================================
    '//  コントロール名  :LBラベル
    '//  機能            :
    '//  引数            :
    '//  戻り値          :
    '//========================================================================
    Private Sub lbl年月日２_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lbl年月日２.MouseClick
        '//========================================
        '// プリント範囲
        '//========================================
        With gudt項目Data(C_年月日２)
            ' This label click only puts Tag 20 on the focused control; it does not call subタグ処理.
            ' The cbo年月日２ Click handlers below make that call.
            If .mintToTxtFlag = 1 Then      '.mintToTxtFlagが1のとき
            Else                                          '.mintToTxtFlagが1でない
                Me.ActiveControl.Tag = 20                   'タグフラグの設定
            End If
        End With

    End Sub
    '//========================================================================
    '//  コントロール名  :cbo年月日２From
    '//  機能            :
    '//  引数            :
    '//  戻り値          :
    '//========================================================================
    Private Sub cbo年月日２From_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo年月日２From.Click

        ' Both date combos run subタグ処理 on a plain click, not on a list selection.
        Call subタグ処理() '*20

    End Sub
    '//========================================================================
    '//  コントロール名  :cbo年月日２To
    '//  機能            :
    '//  引数            :
    '//  戻り値          :
    '//========================================================================
    Private Sub cbo年月日２To_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo年月日２To.Click

        Call subタグ処理() '*20

    End Sub


    '//========================================================================
    '//  コントロール名  :txt年月日３From
    '//  機能            :
    '//  引数            :
    '//  戻り値          :
    '//========================================================================
    Private Sub txt年月日３From_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt年月日３From.DoubleClick

        Call subタグ処理()

    End Sub

    ''' <summary>
    ''' 年月日３ mirrors 年月日２, using its own controls and the C_年月日３ item settings.
    ''' </summary>
    Private Sub txt年月日３From_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt年月日３From.LostFocus

        mblnERR_On = False
        mconCONTROL = Me.ActiveControl

        If mblnChk_Cancel = True Or Me.txt年月日３From.NnsErrValue = True Then
            '---------------------------------------------
            '   中止ボタンがクリックされたときの処理
            '---------------------------------------------
        Else
            If Me.txt年月日３From.Text = "" Then
                '---------------------------------------------
                '   初期値を表示
                '---------------------------------------------
                Me.txt年月日３From.Text = Format(gintSTART_Date, "0000/00/00")

                Me.txt年月日３From.Focus()

                '未入力が認められないとき
                mblnERR_On = True
            Else
                mblnERR_On = False
            End If

            ' mblnFromTo comes from txt年月日３From_KeyDown. The name label is copied along with the
            ' date text.
            If mblnFromTo = True Then
                Me.txt年月日３To.Text = Me.txt年月日３From.Text
                Me.lbl年月日３NmTo.Text = Me.lbl年月日３NmFrom.Text
            End If
            mblnFromTo = False

        End If

        mblnChk_Cancel = False

        If Me.txt年月日３From.NnsErrValue = True Then mblnChk_Cancel = True

    End Sub
    '//========================================================================
    '//  コントロール名  :txt年月日３From
    '//  機能            :
    '//  引数            :
    '//  戻り値          :
    '//========================================================================
    Private Sub txt年月日３From_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt年月日３From.KeyDown

        ' Same rules as 年月日２: Enter only, with a slash-stripped zero treated as empty.
        If gudt項目Data(C_年月日３).mintCopyFlag = 1 Then
            If e.KeyCode = System.Windows.Forms.Keys.Enter Then
                '   複写フラグが１（ON）のとき
                '   コントロールがTextBox1で,かつ、テキストが空でも「0」でもないとき
                If Me.txt年月日３From.Text = "" Then
                ElseIf CInt(Replace(Me.txt年月日３From.Text, "/", "")) = 0 Then

                Else
                    mblnFromTo = True
                End If
            End If
        End If

    End Sub
    '//========================================================================
    '//  コントロール名  :txt年月日３To
    '//  機能            :
    '//  引数            :
    '//  戻り値          :
    '//========================================================================
    Private Sub txt年月日３To_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt年月日３To.LostFocus

        mblnERR_On = False
        mconCONTROL = Me.ActiveControl

        If mblnChk_Cancel = True Or Me.txt年月日３To.NnsErrValue = True Then
            '---------------------------------------------
            '   中止ボタンがクリックされたときの処理
            '---------------------------------------------
        Else
            ' A blank To is defaulted, refocused and flagged, but the range check below can clear
            ' the flag.
            If Me.txt年月日３To.Text = "" Then
                '---------------------------------------------
                '   初期値
                '---------------------------------------------
                Me.txt年月日３To.Text = Format(gintSTART_Date, "0000/00/00")
                Me.txt年月日３To.Focus()

                '未入力が認められないとき
                mblnERR_On = True
            Else
                mblnERR_On = False
            End If

            ' Same slash-stripped 8-digit comparison as 年月日２, so the order follows year, then
            ' month, then day.
            If CInt(Replace(Me.txt年月日３From.Text, "/", "")) > CInt(Replace(Me.txt年月日３To.Text, "/", "")) Then
                With gobjCommDB
                    Me.txt年月日３To.Focus()
                    If .FncGET_MSG(16, 16) Then
                        CntFP.mcntFPstrMsg = .mstrMsg_1
                    End If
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

        ' Raises the shared cancel flag when this To box reports NnsErrValue.
        If Me.txt年月日３To.NnsErrValue = True Then mblnChk_Cancel = True

    End Sub
    '//========================================================================
    '//  コントロール名  :txt年月日３to
    '//  機能            :
    '//  引数            :
    '//  戻り値          :
    '//========================================================================
    Private Sub txt年月日３to_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt年月日３To.DoubleClick

        ' The double-click delegates to subタグ処理 with the control's current Tag.
        Call subタグ処理()

    End Sub
    '//========================================================================
    '//  コントロール名  :LBラベル
    '//  機能            :
    '//  引数            :
    '//  戻り値          :
    '//========================================================================
    Private Sub lbl年月日３_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lbl年月日３.MouseClick
        '//========================================
        '// プリント範囲
        '//========================================
        With gudt項目Data(C_年月日３)
            If .mintToTxtFlag = 1 Then      '.mintToTxtFlagが1のとき
            Else                                          '.mintToTxtFlagが1でない
                ' This label uses the same Tag value 20 as the 年月日２ label and likewise does not
                ' call subタグ処理 itself.
                Me.ActiveControl.Tag = 20                   'タグフラグの設定
            End If
        End With
    End Sub
    '//========================================================================
    '//  コントロール名  :cbo年月日３From
    '//  機能            :
    '//  引数            :
    '//  戻り値          :
    '//========================================================================
    Private Sub cbo年月日３From_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo年月日３From.Click

        ' Clicking either 年月日３ combo runs subタグ処理, as the 年月日２ combos do.
        Call subタグ処理() '*20

    End Sub
    '//========================================================================
    '//  コントロール名  :cbo年月日３To
    '//  機能            :
    '//  引数            :
    '//  戻り値          :
    '//========================================================================
    Private Sub cbo年月日３To_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo年月日３To.Click

        Call subタグ処理() '*20

    End Sub
End Class
