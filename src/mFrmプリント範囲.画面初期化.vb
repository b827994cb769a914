' Fills the print-range form from global setting arrays when sub画面初期化 is called. It first clears
' the indexed text boxes, then writes each From/To range from the item data's initial values. It
' works out default month and date ranges through gobj日付管理 and looks up display names for codes
' whose item flag is 1. Next it copies the checkbox and radio states, locks some summary options,
' and sets the starting focus. It raises Frmプリント範囲_Disp_New_Go last. gudt項目Data,
' gudtチェックボックス項目Data, gudtラジオボックス項目Data and the gint globals must already be loaded, and length
' checks on the arrays decide which later items are touched.
Partial Class mFrmプリント範囲
    Inherits System.Windows.Forms.Form

    Public Sub sub画面初期化()

        Dim intIndex As Integer         '初期化用

        For intIndex = 1 To mintMax_項目
            ' The loop clears boxes 1 through mintMax_項目 of the indexed array. Any box this method
            ' fills afterwards overwrites the cleared value.
            cntTextBox(intIndex).Text = ""
        Next intIndex

        '項目データによる画面描画
        '店舗
        If gudt項目Data(C_店舗).mintFlag > 0 Then
            ' When gintIni処理店舗 is 99999, the store range comes from the item data, and only when
            ' the flag is 1, 10 or 11. For any other value, both ends are set to that single store
            ' whatever the flag is above zero.
            If gintIni処理店舗 = 99999 Then

                If gudt項目Data(C_店舗).mintFlag = 1 Or gudt項目Data(C_店舗).mintFlag = 10 Or gudt項目Data(C_店舗).mintFlag = 11 Then

                    Me.txt店舗From.Text = gudt項目Data(C_店舗).mlngInitFrom '条件初期値設定（自動選択値）
                    Me.txt店舗To.Text = gudt項目Data(C_店舗).mlngInitTo     '条件初期値設定（自動選択値）

                    ' The name lookup parses the text just written from the Long initial value
                    ' back into an Integer.
                    Me.lbl店舗NmFrom.Text = fncTenpo_Nm_Get(CInt(Me.txt店舗From.Text))
                    Me.lbl店舗NmTo.Text = fncTenpo_Nm_Get(CInt(Me.txt店舗To.Text))
                End If
            Else
                Me.txt店舗From.Text = gintIni処理店舗 '条件初期値設定（自動選択値）
                Me.lbl店舗NmFrom.Text = fncTenpo_Nm_Get(gintIni処理店舗)
                Me.txt店舗To.Text = gintIni処理店舗   '条件初期値設定（自動選択値）
                Me.lbl店舗NmTo.Text = fncTenpo_Nm_Get(gintIni処理店舗)
            End If

        Else
            ' chk1_2 is assigned again from the checkbox data further down, so that later value is
            ' the one that remains.
            chk1_2.Checked = True
        End If

        '日付範囲の設定
        With gobj日付管理
            ' All four settings and both dates must be set before Fnc日付範囲取得 runs, because it reads
            ' them to produce mintStart年月度 and mintEnd年月度. The start and end dates are both
            ' gintSTART_Date.
            .mint週開始 = gintIni週開始曜日     '週の初めの曜日を設定
            .mint期首 = gint期首               '会計期首月を設定
            .mint締日 = gint締日               '締め日を設定
            .mintStartDate = gintSTART_Date
            .mintEndDate = gintSTART_Date
            Call .Fnc日付範囲取得()     '年月と日付の範囲を求める
            ' An initial From value of 0 means use the computed start month. Otherwise the stored
            ' value is shown, for example 202403 formatted as "2024/03".
            If CInt(gudt項目Data(C_年月).mlngInitFrom) = 0 Then
                Me.txt年月From.Text = Format$(.mintStart年月度, "0000/00")
            Else
                Me.txt年月From.Text = Format$(CInt(gudt項目Data(C_年月).mlngInitFrom), "0000/00")
            End If

            ' An initial To value of 999999 means use the computed end month instead of the stored
            ' one.
            If CInt(gudt項目Data(C_年月).mlngInitTo) = 999999 Then
                Me.txt年月To.Text = Format$(.mintEnd年月度, "0000/00")
            Else
                Me.txt年月To.Text = Format$(CInt(gudt項目Data(C_年月).mlngInitTo), "0000/00")
            End If

        End With

        If gudt項目Data(C_年月).mintFlag = 1 Then
            ' In month mode the From month is converted to a date first. The To text is copied
            ' from From only when mintToTxtFlag is 0, and that copy must happen before
            ' subEYyyyMm_To_EDate so the end date is taken from the copied month.
            Call subSYyyyMm_To_SDate()      '年月形式から日付形式に変換する
            If gudt項目Data(C_年月).mintToTxtFlag = 0 Then
                Me.txt年月To.Text = Me.txt年月From.Text
            End If
            Call subEYyyyMm_To_EDate()      '年月形式から日付形式に変換する
        Else
            ' In date mode, a From value of 0 and a To value of 99999999 both fall back to
            ' gintSTART_Date. Any other value is formatted directly, for example 20240315 as
            ' "2024/03/15".
            If CInt(gudt項目Data(C_日付).mlngInitFrom) = 0 Then
                Me.txt日付From.Text = Format$(gintSTART_Date, "0000/00/00")
            Else
                Me.txt日付From.Text = Format$(CInt(gudt項目Data(C_日付).mlngInitFrom), "0000/00/00")
            End If

            If CInt(gudt項目Data(C_日付).mlngInitTo) = 99999999 Then
                Me.txt日付To.Text = Format$(gintSTART_Date, "0000/00/00")
            Else
                Me.txt日付To.Text = Format$(CInt(gudt項目Data(C_日付).mlngInitTo), "0000/00/00")
            End If
        End If

        ' These ranges take the numeric initial values as text with no formatting, so a 0 shows as
        ' "0". Their names are filled only further down, and only where the flag is 1.
        Me.txt大分類From.Text = gudt項目Data(C_大分).mlngInitFrom
        Me.txt大分類To.Text = gudt項目Data(C_大分).mlngInitTo

        Me.txt分類From.Text = gudt項目Data(C_分類).mlngInitFrom
        Me.txt分類To.Text = gudt項目Data(C_分類).mlngInitTo

        Me.txt部門From.Text = gudt項目Data(C_部門).mlngInitFrom
        Me.txt部門To.Text = gudt項目Data(C_部門).mlngInitTo

        Me.txt仕入先From.Text = gudt項目Data(C_仕入先).mlngInitFrom
        Me.txt仕入先To.Text = gudt項目Data(C_仕入先).mlngInitTo

        Me.txtメーカーFrom.Text = gudt項目Data(C_メーカー).mlngInitFrom
        Me.txtメーカーTo.Text = gudt項目Data(C_メーカー).mlngInitTo

        Me.txt商品From.Text = gudt項目Data(C_商品).mlngInitFrom
        Me.txt商品To.Text = gudt項目Data(C_商品).mlngInitTo


        Me.txt得意先From.Text = gudt項目Data(C_得意先).mlngInitFrom
        Me.txt得意先To.Text = gudt項目Data(C_得意先).mlngInitTo

        Me.txt担当者From.Text = gudt項目Data(C_担当者).mlngInitFrom
        Me.txt担当者To.Text = gudt項目Data(C_担当者).mlngInitTo

        Me.txtクラスFrom.Text = gudt項目Data(C_クラス).mlngInitFrom
        Me.txtクラスTo.Text = gudt項目Data(C_クラス).mlngInitTo

        Me.txt委託From.Text = gudt項目Data(C_委託).mlngInitFrom
        Me.txt委託To.Text = gudt項目Data(C_委託).mlngInitTo

        Me.txtレポートFrom.Text = gudt項目Data(C_レポート).mlngInitFrom
        Me.txtレポートTo.Text = gudt項目Data(C_レポート).mlngInitTo
        Me.txtレジFrom.Text = gudt項目Data(C_レジ).mlngInitFrom
        Me.txtレジTo.Text = gudt項目Data(C_レジ).mlngInitTo

        ' 品番 is the only range here taken from the string initial values.
        Me.txt品番From.Text = gudt項目Data(C_品番).mstrInitFrom
        Me.txt品番to.Text = gudt項目Data(C_品番).mstrInitTo

        Me.txtカラーFrom.Text = gudt項目Data(C_カラー).mlngInitFrom
        Me.txtカラーTo.Text = gudt項目Data(C_カラー).mlngInitTo

        Me.txtサイズFrom.Text = gudt項目Data(C_サイズ).mlngInitFrom
        Me.txtサイズTo.Text = gudt項目Data(C_サイズ).mlngInitTo

        Me.txt季節From.Text = gudt項目Data(C_季節).mlngInitFrom
        Me.txt季節To.Text = gudt項目Data(C_季節).mlngInitTo


        ' Date-like ranges are formatted "0000/00/00". A 0 therefore shows as "0000/00/00".
        Me.txt年月日From.Text = Format$(CInt(gudt項目Data(C_年月日).mlngInitFrom), "0000/00/00")
        Me.txt年月日To.Text = Format$(CInt(gudt項目Data(C_年月日).mlngInitTo), "0000/00/00")

        '若い項目番号
        If gudt項目Data.Length > 24 Then
            ' Each length check skips items the array is too short to hold, and boxes for skipped
            ' items are not set by this method.
            Me.txt年月日５From.Text = Format$(CInt(gudt項目Data(C_年月日５).mlngInitFrom), "0000/00/00")
            Me.txt年月日５To.Text = Format$(CInt(gudt項目Data(C_年月日５).mlngInitTo), "0000/00/00")
        End If
        If gudt項目Data.Length > 21 Then
            Me.txt年月日２From.Text = Format$(CInt(gudt項目Data(C_年月日２).mlngInitFrom), "0000/00/00")
            Me.txt年月日２To.Text = Format$(CInt(gudt項目Data(C_年月日２).mlngInitTo), "0000/00/00")

            Me.txt年月日３From.Text = Format$(CInt(gudt項目Data(C_年月日３).mlngInitFrom), "0000/00/00")
            Me.txt年月日３To.Text = Format$(CInt(gudt項目Data(C_年月日３).mlngInitTo), "0000/00/00")

            Me.txt年月日４From.Text = Format$(CInt(gudt項目Data(C_年月日４).mlngInitFrom), "0000/00/00")
            Me.txt年月日４To.Text = Format$(CInt(gudt項目Data(C_年月日４).mlngInitTo), "0000/00/00")
        End If

        ' Names are looked up only when the flag is exactly 1. Otherwise the label keeps whatever
        ' text it already had.
        If gudt項目Data(C_大分).mintFlag = 1 Then
            Me.lbl大分類NmFrom.Text = fncDbnri_Nm_Get(CInt(Me.txt大分類From.Text))
            Me.lbl大分類NmTo.Text = fncDbnri_Nm_Get(CInt(Me.txt大分類To.Text))
        End If
        If gudt項目Data(C_分類).mintFlag = 1 Then
            Me.lbl分類NmFrom.Text = fncBunri_Nm_Get(CInt(Me.txt分類From.Text))
            Me.lbl分類NmTo.Text = fncBunri_Nm_Get(CInt(Me.txt分類To.Text))
        End If
        If gudt項目Data(C_部門).mintFlag = 1 Then
            Me.lbl部門NmFrom.Text = fncBumon_Nm_Get(CInt(Me.txt部門From.Text))
            Me.lbl部門NmTo.Text = fncBumon_Nm_Get(CInt(Me.txt部門To.Text))
        End If
        If gudt項目Data(C_仕入先).mintFlag = 1 Then
            Me.lbl仕入先NmFrom.Text = fncSiire_Nm_Get(CInt(Me.txt仕入先From.Text))
            Me.lbl仕入先NmTo.Text = fncSiire_Nm_Get(CInt(Me.txt仕入先To.Text))
        End If
        If gudt項目Data(C_メーカー).mintFlag = 1 Then
            Me.lblメーカーNmFrom.Text = fncMaker_Nm_Get(CInt(Me.txtメーカーFrom.Text))
            Me.lblメーカーNmTo.Text = fncMaker_Nm_Get(CInt(Me.txtメーカーTo.Text))
        End If
        If gudt項目Data(C_商品).mintFlag = 1 Then
            ' From 商品 onward the codes are parsed with CLng rather than CInt before the lookup.
            Me.lbl商品NmFrom.Text = fncSyohn_Nm_Get(CLng(Me.txt商品From.Text))
            Me.lbl商品NmTo.Text = fncSyohn_Nm_Get(CLng(Me.txt商品To.Text))
        End If
        If gudt項目Data(C_得意先).mintFlag = 1 Then
            Me.lbl得意先NmFrom.Text = fncKMF_Nm_Get(CLng(Me.txt得意先From.Text))
            Me.lbl得意先NmTo.Text = fncKMF_Nm_Get(CLng(Me.txt得意先To.Text))
        End If
        If gudt項目Data(C_担当者).mintFlag = 1 Then
            Me.lbl担当者NmFrom.Text = fncTanto_Nm_Get(CLng(Me.txt担当者From.Text))
            Me.lbl担当者NmTo.Text = fncTanto_Nm_Get(CLng(Me.txt担当者To.Text))
        End If

        If gudt項目Data(C_クラス).mintFlag = 1 Then
            Me.lblクラスNmFrom.Text = fncClass_Nm_Get(CLng(Me.txtクラスFrom.Text))
            Me.lblクラスNmTo.Text = fncClass_Nm_Get(CLng(Me.txtクラスTo.Text))
        End If

        If gudt項目Data(C_レジ).mintFlag = 1 Then
            Me.lblレジNmFrom.Text = fncRegmf_Nm_Get(CLng(Me.txtレジFrom.Text))
            Me.lblレジNmTo.Text = fncRegmf_Nm_Get(CLng(Me.txtレジTo.Text))
        End If

        ' These labels are always blanked, because no name lookup is done for these ranges here.
        Me.lbl品番NmFrom.Text = ""
        Me.lbl品番NmTo.Text = ""
        Me.lblカラーNmFrom.Text = ""
        Me.lblカラーNmTo.Text = ""
        Me.lblサイズNmFrom.Text = ""
        Me.lblサイズNmTo.Text = ""
        Me.lbl季節NmFrom.Text = ""
        Me.lbl季節NmTo.Text = ""
        '商品属性対応
        If gudt項目Data.Length > 25 AndAlso gudt項目Data(C_カラー名称).mintFlag = 1 Then
            Me.txtカラー名称From.Text = gudt項目Data(C_カラー名称).mstrInitFrom
            Me.txtカラー名称To.Text = gudt項目Data(C_カラー名称).mstrInitTo
        End If
        If gudt項目Data.Length > 26 AndAlso gudt項目Data(C_サイズ名称).mintFlag = 1 Then
            Me.txtサイズ名称From.Text = gudt項目Data(C_サイズ名称).mstrInitFrom
            Me.txtサイズ名称To.Text = gudt項目Data(C_サイズ名称).mstrInitTo
        End If

        '店舗１名称
        If gudt項目Data.Length > 27 Then

            ' The outer test for a flag above zero is followed by a narrower test, so only flags
            ' 1, 10 and 11 fill the 店舗１ range and its names.
            If gudt項目Data(C_店舗１).mintFlag > 0 Then
                If gudt項目Data(C_店舗１).mintFlag = 1 Or gudt項目Data(C_店舗１).mintFlag = 10 Or gudt項目Data(C_店舗１).mintFlag = 11 Then
                    Me.txt店舗１From.Text = gudt項目Data(C_店舗１).mlngInitFrom       '条件初期値設定（自動選択値）
                    Me.txt店舗１To.Text = gudt項目Data(C_店舗１).mlngInitTo           '条件初期値設定（自動選択値）

                    Me.lbl店舗１NmFrom.Text = fncTenpo1_Nm_Get(CInt(Me.txt店舗１From.Text))
                    Me.lbl店舗１NmTo.Text = fncTenpo1_Nm_Get(CInt(Me.txt店舗１To.Text))
                End If
            End If

        End If
        'テンダー
        If gudt項目Data.Length > 28 AndAlso gudt項目Data(C_テンダー).mintFlag = 1 Then
            ' "#0" keeps at least one digit, so 0 shows as "0". That text is then parsed back for
            ' the tender name lookup.
            Me.txtテンダーFrom.Text = Format(gudt項目Data(C_テンダー).mlngInitFrom, "#0")
            Me.txtテンダーTo.Text = Format(gudt項目Data(C_テンダー).mlngInitTo, "#0")

            Me.lblテンダーNmFrom.Text = fncTender_Nm_Get(CInt(Me.txtテンダーFrom.Text))
            Me.lblテンダーNmTo.Text = fncTender_Nm_Get(CInt(Me.txtテンダーTo.Text))

        End If

        'メーカーGP
        If gudt項目Data.Length > 29 Then
            Me.txtメーカーGPFrom.Text = gudt項目Data(C_メーカーGP).mlngInitFrom
            Me.txtメーカーGPTo.Text = gudt項目Data(C_メーカーGP).mlngInitTo
        End If
        Me.lblメーカーGPNmFrom.Text = ""
        Me.lblメーカーGPNmTo.Text = ""

        'UPDATE TIME
        If gudt項目Data.Length > 30 Then
            ' The time is shown as hours and minutes, for example 930 formatted "00:00" gives
            ' "09:30".
            Me.txtUTimeFrom.Text = Format(gudt項目Data(C_売上時刻).mlngInitFrom, "00:00")
            Me.txtUTimeTo.Text = Format(gudt項目Data(C_売上時刻).mlngInitTo, "00:00")

        End If
        Me.lblUTimeNmFrom.Text = ""
        Me.lblUTimeNmTo.Text = ""

        'チェックボックス項目のデータ取得
        Me.chk1_1.Checked = gudtチェックボックス項目Data(1).mblnchkNm1_Chk
        ' Groups 1 and 2 are always read, starting at array index 1.
        Me.chk1_2.Checked = gudtチェックボックス項目Data(1).mblnchkNm2_Chk
        Me.chk1_3.Checked = gudtチェックボックス項目Data(1).mblnchkNm3_Chk
        Me.chk1_4.Checked = gudtチェックボックス項目Data(1).mblnchkNm4_Chk
        Me.chk1_5.Checked = gudtチェックボックス項目Data(1).mblnchkNm5_Chk
        Me.chk1_6.Checked = gudtチェックボックス項目Data(1).mblnchkNm6_Chk
        Me.chk1_7.Checked = gudtチェックボックス項目Data(1).mblnchkNm7_Chk
        Me.chk1_8.Checked = gudtチェックボックス項目Data(1).mblnchkNm8_Chk
        'ラジオボックス項目のデータ取得
        Me.rbn1_1.Checked = gudtラジオボックス項目Data(1).mblnchkNm1_Chk
        Me.rbn1_2.Checked = gudtラジオボックス項目Data(1).mblnchkNm2_Chk
        Me.rbn1_3.Checked = gudtラジオボックス項目Data(1).mblnchkNm3_Chk
        Me.rbn1_4.Checked = gudtラジオボックス項目Data(1).mblnchkNm4_Chk
        Me.rbn1_5.Checked = gudtラジオボックス項目Data(1).mblnchkNm5_Chk
        Me.rbn1_6.Checked = gudtラジオボックス項目Data(1).mblnchkNm6_Chk
        Me.rbn1_7.Checked = gudtラジオボックス項目Data(1).mblnchkNm7_Chk
        Me.rbn1_8.Checked = gudtラジオボックス項目Data(1).mblnchkNm8_Chk

        'チェックボックス項目のデータ取得
        Me.chk2_1.Checked = gudtチェックボックス項目Data(2).mblnchkNm1_Chk
        Me.chk2_2.Checked = gudtチェックボックス項目Data(2).mblnchkNm2_Chk
        Me.chk2_3.Checked = gudtチェックボックス項目Data(2).mblnchkNm3_Chk
        Me.chk2_4.Checked = gudtチェックボックス項目Data(2).mblnchkNm4_Chk
        Me.chk2_5.Checked = gudtチェックボックス項目Data(2).mblnchkNm5_Chk
        Me.chk2_6.Checked = gudtチェックボックス項目Data(2).mblnchkNm6_Chk
        Me.chk2_7.Checked = gudtチェックボックス項目Data(2).mblnchkNm7_Chk
        Me.chk2_8.Checked = gudtチェックボックス項目Data(2).mblnchkNm8_Chk
        'ラジオボックス項目のデータ取得
        Me.rbn2_1.Checked = gudtラジオボックス項目Data(2).mblnchkNm1_Chk
        Me.rbn2_2.Checked = gudtラジオボックス項目Data(2).mblnchkNm2_Chk
        Me.rbn2_3.Checked = gudtラジオボックス項目Data(2).mblnchkNm3_Chk
        Me.rbn2_4.Checked = gudtラジオボックス項目Data(2).mblnchkNm4_Chk
        Me.rbn2_5.Checked = gudtラジオボックス項目Data(2).mblnchkNm5_Chk
        Me.rbn2_6.Checked = gudtラジオボックス項目Data(2).mblnchkNm6_Chk
        Me.rbn2_7.Checked = gudtラジオボックス項目Data(2).mblnchkNm7_Chk
        Me.rbn2_8.Checked = gudtラジオボックス項目Data(2).mblnchkNm8_Chk

        ' Group 3 checkboxes are read only when the array length is above 3. Group 3 radio buttons
        ' are read only when the length is exactly 4.
        If gudtチェックボックス項目Data.Length > 3 Then
            'チェックボックス項目のデータ取得
            Me.chk3_1.Checked = gudtチェックボックス項目Data(3).mblnchkNm1_Chk
            Me.chk3_2.Checked = gudtチェックボックス項目Data(3).mblnchkNm2_Chk
            Me.chk3_3.Checked = gudtチェックボックス項目Data(3).mblnchkNm3_Chk
            Me.chk3_4.Checked = gudtチェックボックス項目Data(3).mblnchkNm4_Chk
            Me.chk3_5.Checked = gudtチェックボックス項目Data(3).mblnchkNm5_Chk
            Me.chk3_6.Checked = gudtチェックボックス項目Data(3).mblnchkNm6_Chk
            Me.chk3_7.Checked = gudtチェックボックス項目Data(3).mblnchkNm7_Chk
            Me.chk3_8.Checked = gudtチェックボックス項目Data(3).mblnchkNm8_Chk
        End If

        'ラジオボックス項目のデータ取得
        If gudtラジオボックス項目Data.Length = 4 Then
            Me.rbn3_1.Checked = gudtラジオボックス項目Data(3).mblnchkNm1_Chk
            Me.rbn3_2.Checked = gudtラジオボックス項目Data(3).mblnchkNm2_Chk
            Me.rbn3_3.Checked = gudtラジオボックス項目Data(3).mblnchkNm3_Chk
            Me.rbn3_4.Checked = gudtラジオボックス項目Data(3).mblnchkNm4_Chk
            Me.rbn3_5.Checked = gudtラジオボックス項目Data(3).mblnchkNm5_Chk
            Me.rbn3_6.Checked = gudtラジオボックス項目Data(3).mblnchkNm6_Chk
            Me.rbn3_7.Checked = gudtラジオボックス項目Data(3).mblnchkNm7_Chk
            Me.rbn3_8.Checked = gudtラジオボックス項目Data(3).mblnchkNm8_Chk
        End If

        ' mcl_NotUse is hidden every time the screen is initialised.
        Me.mcl_NotUse.Visible = False

        Call subFkey_Function()

        ' The cancel flag is reset so that each display starts uncancelled.
        mblnChk_Cancel = False

        ' Focus is placed only when gintIniFocusCtrl is 0. When the store box is disabled, focus
        ' moves forward in tab order from it. Otherwise the code steps forward and then one step
        ' back from the active control.
        If gintIniFocusCtrl = 0 Then

            If Me.txt店舗From.Enabled = False Then
                Me.txt部門From.Focus()
                SelectNextControl(Me.txt店舗From, True, True, True, True)
            Else
                SelectNextControl(Me.txt店舗From, True, True, True, True)
                SelectNextControl(Me.ActiveControl, False, True, True, True)
            End If

        End If
        '合計設定の抽出方法対応
        If gudtラジオボックス項目Data(2).mintFlag = 1 Then
            ' When group 2 is flagged and the command string is not Nothing, each unchecked option
            ' from rbn2_1 to rbn2_6 is disabled, so the checked one is fixed. rbn2_7 and rbn2_8
            ' are not touched.
            If gudtCommandData(1).mstrConnand = Nothing Then
            Else
                If Me.rbn2_1.Checked = False Then Me.rbn2_1.Enabled = False
                If Me.rbn2_2.Checked = False Then Me.rbn2_2.Enabled = False
                If Me.rbn2_3.Checked = False Then Me.rbn2_3.Enabled = False
                If Me.rbn2_4.Checked = False Then Me.rbn2_4.Enabled = False
                If Me.rbn2_5.Checked = False Then Me.rbn2_5.Enabled = False
                If Me.rbn2_6.Checked = False Then Me.rbn2_6.Enabled = False
            End If
        End If

        ' Focus is placed again after the options may have been disabled. With the store box
        ' enabled it steps back from txt店舗To; otherwise it steps forward from txt店舗From.
        If gintIniFocusCtrl = 0 Then
            If Me.txt店舗From.Enabled = True Then
                SelectNextControl(Me.txt店舗To, False, True, True, True)
            Else
                SelectNextControl(Me.txt店舗From, True, True, True, True)
            End If
        End If
        ' The event is raised last, so handlers see the fully filled form.
        RaiseEvent Frmプリント範囲_Disp_New_Go()
    End Sub
End Class
