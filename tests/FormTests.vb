Imports System.Reflection
Imports Frmプリント範囲

''' <summary>
''' The dialog opened as the example does: its layout, the code and text ranges with names from the
''' masters (company 1 of db/data.sql), and the public look-ups for callers.
''' </summary>
Public Class FormTests

    ''' <summary>
    ''' The order message the panel shows when a From value is above its To value.
    ''' </summary>
    Private Const C_MSG16 As String = "開始が終了より大きくなっています。"

    ''' <summary>A user's pick of item intIndex in a combo list (SelectionChangeCommitted).</summary>
    Private Shared Sub Pick(ByVal cbo As ComboBox, ByVal intIndex As Integer)
        ' Setting SelectedIndex alone does not raise SelectionChangeCommitted, which WinForms
        ' raises only for user changes. The protected method is therefore invoked by reflection,
        ' and DoEvents lets queued work finish before the assertions.
        cbo.SelectedIndex = intIndex
        GetType(ComboBox).GetMethod("OnSelectionChangeCommitted", BindingFlags.NonPublic Or BindingFlags.Instance).
            Invoke(cbo, New Object() {EventArgs.Empty})
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub The_dialog_opens_from_the_callers_item_table()
        Dim lstEvents As New List(Of String)
        Dim frm As mFrmプリント範囲 = TestForm.Open(Sub(f)
                                                   ' The handlers are added in the Open callback,
                                                   ' before the dialog appears, so both events are
                                                   ' recorded in the order they are raised.
                                                   AddHandler f.Frmプリント範囲_Disp_New_Go, Sub() lstEvents.Add("Disp_New_Go")
                                                   AddHandler f.Frmプリント範囲_ShownGo, Sub() lstEvents.Add("ShownGo")
                                               End Sub)
        Try
            Assert.Equal({"Disp_New_Go", "ShownGo"}, lstEvents)
            '行は表の位置に：１列目の先頭が店舗、２列目の先頭がサイズ
            Assert.Equal("店舗", frm.lbl店舗.Text)
            ' Layout: captions start at x 10, the text box sits 152 to the right, the second
            ' column starts at x 620, and the name label sits 28 below its row.
            Assert.Equal(New Point(10, 40), frm.lbl店舗.Location)
            Assert.Equal(New Point(10 + 152, 40), frm.txt店舗From.Location)
            Assert.Equal(New Point(620, 40), frm.lblサイズ.Location)
            Assert.Equal(40 + 28, frm.lbl店舗NmFrom.Top)
            '既定値と備考
            Assert.Equal({"0", "9999"}, {frm.txt店舗From.Text, frm.txt店舗To.Text})
            ' An empty text-range To defaults to zzzzzzzzzz.
            Assert.Equal("zzzzzzzzzz", frm.txtカラー名称To.Text)
            Assert.Equal("帳票名の範囲を入力してください", frm.lblレポートNote.Text)
            Assert.True(frm.lblレポートNote.Visible)
            'マスターの名称でコンボが埋まる
            Assert.Equal(4, frm.cbo店舗From.Items.Count)
            Assert.Equal(2, frm.cbo店舗１From.Items.Count)
            Assert.Equal(3, frm.cboカラーFrom.Items.Count)
            'チェック・ラジオのグループ
            Assert.Equal("合計行", frm.chk1_1.Text)
            Assert.True(frm.chk1_1.Checked)
            Assert.Equal("プリンター", frm.rbn1_1.Text)
            Assert.True(frm.rbn1_1.Checked)
            'ヘッダー（担当者名は担当者マスターから）
            Assert.Equal("売上日報", frm.CntHP.mcntHP_NAME(2))
            ' Slot 9 of the header holds the person's name read from the person master.
            Assert.Equal("山田 太郎", frm.CntHP.mcntHP_NAME(9))
        Finally
            frm.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Every code row (the example's free selections 仕入先, 季節, テンダー turned into ranges): a typed
    ''' code shows its name, From above To puts the order message on the panel, and mending To clears it.
    ''' </summary>
    <Fact>
    Public Sub Each_code_row_names_typed_codes_and_flags_a_reversed_range()
        Dim frm As mFrmプリント範囲 = TestForm.Open(Sub(f)
                                                   For Each i As Integer In {7, 19, 28}
                                                       ' Flag 1 turns item rows 7, 19 and 28, free
                                                       ' selections by default, into code ranges, so they
                                                       ' can be checked like the others.
                                                       f.gudt項目Data(i).mintFlag = 1
                                                   Next
                                               End Sub)
        Try
            Leave(frm.txt店舗From, "1", frm.txt店舗To)     'レジは店舗が１店のとき
            Leave(frm.txt店舗To, "1", frm.txt委託From)
            ' From box, To box, their name labels, the higher code and name, the lower code and name
            Dim rows As Object(,) = {
                {frm.txt店舗１From, frm.txt店舗１To, frm.lbl店舗１NmFrom, frm.lbl店舗１NmTo, "2", "駅前店", "1", "本店"},
                {frm.txt大分類From, frm.txt大分類To, frm.lbl大分類NmFrom, frm.lbl大分類NmTo, "2", "食品", "1", "衣料"},
                {frm.txt分類From, frm.txt分類To, frm.lbl分類NmFrom, frm.lbl分類NmTo, "20", "生鮮", "11", "婦人服"},
                {frm.txt部門From, frm.txt部門To, frm.lbl部門NmFrom, frm.lbl部門NmTo, "201", "青果", "111", "ワンピース"},
                {frm.txt仕入先From, frm.txt仕入先To, frm.lbl仕入先NmFrom, frm.lbl仕入先NmTo, "300", "名古屋繊維", "200", "大阪物産"},
                {frm.txtメーカーFrom, frm.txtメーカーTo, frm.lblメーカーNmFrom, frm.lblメーカーNmTo, "30", "北海食品", "20", "川崎製菓"},
                {frm.txtメーカーGPFrom, frm.txtメーカーGPTo, frm.lblメーカーGPNmFrom, frm.lblメーカーGPNmTo, "2", "食品メーカー", "1", "衣料メーカー"},
                {frm.txt商品From, frm.txt商品To, frm.lbl商品NmFrom, frm.lbl商品NmTo, "4901234567931", "チーズケーキ", "4901234567924", "りんご"},
                {frm.txt得意先From, frm.txt得意先To, frm.lbl得意先NmFrom, frm.lbl得意先NmTo, "1003", "上田医院", "1002", "井上工務店"},
                {frm.txt担当者From, frm.txt担当者To, frm.lbl担当者NmFrom, frm.lbl担当者NmTo, "3", "鈴木 一郎", "2", "佐藤 花子"},
                {frm.txtクラスFrom, frm.txtクラスTo, frm.lblクラスNmFrom, frm.lblクラスNmTo, "3", "社員", "2", "会員"},
                {frm.txtレジFrom, frm.txtレジTo, frm.lblレジNmFrom, frm.lblレジNmTo, "2", "本店２号機", "1", "本店１号機"},
                {frm.txtカラーFrom, frm.txtカラーTo, frm.lblカラーNmFrom, frm.lblカラーNmTo, "3", "紺", "1", "白"},
                {frm.txtサイズFrom, frm.txtサイズTo, frm.lblサイズNmFrom, frm.lblサイズNmTo, "3", "Ｌ", "1", "Ｓ"},
                {frm.txt季節From, frm.txt季節To, frm.lbl季節NmFrom, frm.lbl季節NmTo, "4", "冬", "1", "春"},
                {frm.txtテンダーFrom, frm.txtテンダーTo, frm.lblテンダーNmFrom, frm.lblテンダーNmTo, "3", "商品券", "2", "クレジット"},
                {frm.txt店舗From, frm.txt店舗To, frm.lbl店舗NmFrom, frm.lbl店舗NmTo, "3", "港町店", "2", "駅前店"}}
            ' For each row, From gets the higher code and To the lower. Both names must show along
            ' with the order message, and setting To equal to From must clear the message.
            For r As Integer = 0 To rows.GetUpperBound(0)
                Dim txtFrom As TextBox = rows(r, 0), txtTo As TextBox = rows(r, 1)
                Leave(txtFrom, rows(r, 4), txtTo)
                Leave(txtTo, rows(r, 6), frm.txt委託From)
                Assert.Equal({rows(r, 5), rows(r, 7), C_MSG16},
                             {CType(rows(r, 2), Label).Text, CType(rows(r, 3), Label).Text, frm.CntFP.mcntFPstrMsg})
                ' Equal From and To give no message, so only a From strictly above To is flagged.
                Leave(txtTo, rows(r, 4), frm.txt委託From)
                Assert.Equal("", frm.CntFP.mcntFPstrMsg)
            Next

            '品番はメーカー（SNAME 999/330 が無いので仕入先でなく）と品番で名称を引く。順序の検査は無い
            Leave(frm.txtメーカーFrom, "10", frm.txtメーカーTo)
            Leave(frm.txtメーカーTo, "10", frm.txt品番From)
            Leave(frm.txt品番From, "A-200", frm.txt品番To)
            Leave(frm.txt品番To, "A-100", frm.txt委託From)
            Assert.Equal({"ボタンダウンシャツ", "ウールスーツ"}, {frm.lbl品番NmFrom.Text, frm.lbl品番NmTo.Text})
        Finally
            frm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub A_category_fills_its_first_and_last_class_and_department()
        Dim frm As mFrmプリント範囲 = TestForm.Open()
        Try
            Leave(frm.txt大分類From, "1", frm.txt大分類To)
            Leave(frm.txt大分類To, "1", frm.txt委託From)
            ' Category 1 fills the class range with its first and last class, 10 and 11, and the
            ' department range with 101 (first of class 10) and 111 (last of class 11).
            Assert.Equal({"10", "紳士服", "101", "スーツ"}, {frm.txt分類From.Text, frm.lbl分類NmFrom.Text, frm.txt部門From.Text, frm.lbl部門NmFrom.Text})
            Assert.Equal({"11", "婦人服", "111", "ワンピース"}, {frm.txt分類To.Text, frm.lbl分類NmTo.Text, frm.txt部門To.Text, frm.lbl部門NmTo.Text})

            '分類のピックはその部門を埋める
            Pick(frm.cbo分類From, 2)                     '20 生鮮
            ' Index 2 of the class combo is class 20. Picking it also fills its department 201 and
            ' that department's name.
            Assert.Equal({"20", "生鮮", "201", "青果"}, {frm.txt分類From.Text, frm.lbl分類NmFrom.Text, frm.txt部門From.Text, frm.lbl部門NmFrom.Text})
        Finally
            frm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub A_text_range_takes_its_defaults_and_flags_a_reversed_range()
        Dim frm As mFrmプリント範囲 = TestForm.Open()
        Try
            For Each txts As TextBox() In {New TextBox() {frm.txtカラー名称From, frm.txtカラー名称To},
                                          New TextBox() {frm.txtサイズ名称From, frm.txtサイズ名称To}}
                ' "b" in From and "a" in To is a reversed text range. Leaving To empty then puts
                ' in the zzzzzzzzzz default and clears the message.
                Leave(txts(0), "b", txts(1))
                Leave(txts(1), "a", frm.txt委託From)
                Assert.Equal(C_MSG16, frm.CntFP.mcntFPstrMsg)
                Leave(txts(1), "", frm.txt委託From)       '空の To は既定の zzzzzzzzzz
                Assert.Equal({"b", "zzzzzzzzzz", ""}, {txts(0).Text, txts(1).Text, frm.CntFP.mcntFPstrMsg})
            Next
            For Each txts As TextBox() In {New TextBox() {frm.txt委託From, frm.txt委託To},
                                          New TextBox() {frm.txtレポートFrom, frm.txtレポートTo}}
                ' From 50 above To 40 raises the message. An empty To then takes the default 9999
                ' and clears it.
                Leave(txts(0), "50", txts(1))
                Leave(txts(1), "40", frm.txtカラー名称From)
                Assert.Equal(C_MSG16, frm.CntFP.mcntFPstrMsg)
                Leave(txts(1), "", frm.txtカラー名称From)
                Assert.Equal({"50", "9999", ""}, {txts(0).Text, txts(1).Text, frm.CntFP.mcntFPstrMsg})
            Next
        Finally
            frm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub The_public_look_ups_answer_callers()
        Dim frm As mFrmプリント範囲 = TestForm.Open()
        Try
            Assert.Equal({"山手店", "駅前店", "食品", "菓子", "洋菓子", "川崎製菓", "衣料メーカー", "花柄ワンピース",
                          "井上工務店", "佐藤 花子", "一般", "黒", "Ｍ", ""},
                         {frm.fncTenpo_Nm_Get(5), frm.fncTenpo1_Nm_Get(2), frm.fncDbnri_Nm_Get(2), frm.fncBunri_Nm_Get(21),
                          frm.fncBumon_Nm_Get(211), frm.fncmaker_Nm_Get(20), frm.fncMakerGp_Nm_Get(1),
                          frm.fncSyohn_Nm_Get(4901234567917), frm.fnckmf_Nm_Get(1002), frm.fncTanto_Nm_Get(2),
                          frm.fncclass_Nm_Get(1), frm.fncColor_Nm_Get(2), frm.fncSize_Nm_Get(2), frm.fncTenpo_Nm_Get(4)})
            '自由選択の行（仕入先・季節・テンダー）は名称を返さない
            Assert.Equal({"", "", ""}, {frm.fncSiire_Nm_Get(100), frm.fncKisetu_Nm_Get(1), frm.fncTender_Nm_Get(1)})

            '範囲で最も小さい店舗コード。無ければ 0 の１行
            Dim dtb As New DataTable
            ' The function returns True and fills dtb with the smallest store code in 4–9, which
            ' is 5.
            Assert.True(frm.FncTENPO_DataTable_Get(dtb, 4, 9))
            Assert.Equal(5, CInt(dtb.Rows(0)("CD")))
            ' Range 6–9 holds no store, yet the function still returns True, with a single row
            ' whose CD is 0.
            Assert.True(frm.FncTENPO_DataTable_Get(dtb, 6, 9))
            Assert.Equal(0, CInt(dtb.Rows.Cast(Of DataRow)().Single()("CD")))
            ' A dialog created but never opened has no open connection, so the look-up returns
            ' False. Using disposes it afterwards.
            Using frmClosed As New mFrmプリント範囲           '接続が開いていなければ False
                Assert.False(frmClosed.FncTENPO_DataTable_Get(dtb, 4, 9))
            End Using

            '品番の名称はメーカー（gintMakerSiire = 1 なら仕入先）と品番で
            Assert.Equal({"ボタンダウンシャツ", ""}, {frm.fncHINBAN_Nm_Get(10, "A-200"), frm.fncHINBAN_Nm_Get(20, "A-200")})
            ' gintMakerSiire = 1 switches the first key of the item-number look-up from maker to
            ' supplier, so supplier 300 with B-100 finds a name.
            frm.gintMakerSiire = 1
            Assert.Equal("花柄ワンピース", frm.fncHINBAN_Nm_Get(300, "B-100"))
        Finally
            frm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub An_empty_code_box_takes_the_row_default_and_its_name()
        ' mlngInitFrom = 2 on row 1, the store row, becomes the default for an empty From box. The
        ' empty To takes 9999, which has no store and so no name.
        Dim frm As mFrmプリント範囲 = TestForm.Open(Sub(f) f.gudt項目Data(1).mlngInitFrom = 2)
        Try
            Leave(frm.txt店舗From, "", frm.txt店舗To)
            Leave(frm.txt店舗To, "", frm.txt委託From)
            Assert.Equal({"2", "駅前店", "9999", ""}, {frm.txt店舗From.Text, frm.lbl店舗NmFrom.Text, frm.txt店舗To.Text, frm.lbl店舗NmTo.Text})
        Finally
            frm.Close()
        End Try
    End Sub

    ''' <summary>The register names are reloaded for the store in the store range when it changes.</summary>
    <Fact>
    Public Sub The_register_names_follow_the_store()
        Dim frm As mFrmプリント範囲 = TestForm.Open()
        Try
            ' Registers 1 and 2 are entered after store 1 and then after store 2. The final names
            ' show they were reloaded for store 2, whose register 2 has no name.
            For Each strTenpo As String In {"1", "2"}
                Leave(frm.txt店舗From, strTenpo, frm.txt店舗To)
                Leave(frm.txt店舗To, strTenpo, frm.txtレジFrom)
                Leave(frm.txtレジFrom, "1", frm.txtレジTo)
                Leave(frm.txtレジTo, "2", frm.txt委託From)
            Next
            Assert.Equal({"駅前１号機", ""}, {frm.lblレジNmFrom.Text, frm.lblレジNmTo.Text})
        Finally
            frm.Close()
        End Try
    End Sub

    ''' <summary>The copy flag (店舗 in the example) copies From to To on Enter and on a combo pick; without it (店舗１) To stays.</summary>
    <Fact>
    Public Sub The_copy_flag_copies_From_to_To()
        Dim frm As mFrmプリント範囲 = TestForm.Open()
        Try
            frm.txt店舗From.Focus()
            frm.txt店舗From.Text = "3"
            ' Enter is raised through the protected OnKeyDown. The following DoEvents lets the
            ' copy to To finish before the check.
            GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).
                Invoke(frm.txt店舗From, New Object() {New KeyEventArgs(Keys.Enter)})
            Application.DoEvents()
            Assert.Equal({"3", "港町店"}, {frm.txt店舗To.Text, frm.lbl店舗NmTo.Text})

            ' Index 1 of the store combo is store 2. The pick copies both code and name to To,
            ' because the store row carries the copy flag.
            Pick(frm.cbo店舗From, 1)                     '2 駅前店
            Assert.Equal({"2", "駅前店", "2", "駅前店"}, {frm.txt店舗From.Text, frm.lbl店舗NmFrom.Text, frm.txt店舗To.Text, frm.lbl店舗NmTo.Text})

            ' The 店舗１ row has no copy flag, so its To keeps the default 9999.
            Pick(frm.cbo店舗１From, 1)
            Assert.Equal({"2", "駅前店", "9999"}, {frm.txt店舗１From.Text, frm.lbl店舗１NmFrom.Text, frm.txt店舗１To.Text})
        Finally
            frm.Close()
        End Try
    End Sub

    ''' <summary>The product list is loaded on opening by store (when one), class and department range, behind the wait form.</summary>
    <Fact>
    Public Sub The_product_list_is_loaded_by_the_ranges_on_opening()
        Dim frm As mFrmプリント範囲 = TestForm.Open()
        Try
            Dim subOpen As Action = Sub()
                                        ' OnDropDown is invoked as opening the drop-down would,
                                        ' which is what loads the product list.
                                        GetType(ComboBox).GetMethod("OnDropDown", BindingFlags.NonPublic Or BindingFlags.Instance).
                                            Invoke(frm.Cbo商品From, New Object() {EventArgs.Empty})
                                        Application.DoEvents()
                                    End Sub
            subOpen()                                   '店舗が範囲（0～9999）なら読まない
            Assert.Equal(0, frm.Cbo商品From.Items.Count)

            Leave(frm.txt店舗From, "1", frm.txt店舗To)
            ' Store range 1–1 and class range 20–21 narrow the load to two products.
            Leave(frm.txt店舗To, "1", frm.txt分類From)
            Leave(frm.txt分類From, "20", frm.txt分類To)
            Leave(frm.txt分類To, "21", frm.txt委託From)
            subOpen()
            Assert.Equal({"りんご", "チーズケーキ"}, frm.gdtbSyohn.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("NM"))).ToArray())
            ' Index 1 of the loaded list fills both the code and the name of its product.
            Pick(frm.Cbo商品From, 1)
            Assert.Equal({"4901234567931", "チーズケーキ"}, {frm.txt商品From.Text, frm.lbl商品NmFrom.Text})
        Finally
            frm.Close()
        End Try
    End Sub

    ''' <summary>Options come from the name master: 999/439 = 1 stops the typed category's auto-fill, 999/101 = 1 sorts the store lists by name.</summary>
    <Fact>
    Public Sub The_name_master_options_turn_the_category_auto_fill_off_and_sort_the_stores()
        ' Options 101 and 439 are cleared, then both inserted with value 1, before the dialog
        ' opens so the dialog picks them up. Finally deletes them again so later tests see the
        ' name master without these rows.
        Dim objCommDB As clsCommDB.mclsCommDB = TestDb.Open()
        TestDb.Exec(objCommDB, "DELETE FROM SNAME WHERE KAISYA = 1 AND MAIN = 999 AND SUB IN (101, 439)")
        TestDb.Exec(objCommDB, "INSERT INTO SNAME (KAISYA, MAIN, SUB, NM, VALUE1) VALUES (1, 999, 439, '部門自動表示', 1), (1, 999, 101, '店舗名順', 1)")
        Dim frm As mFrmプリント範囲 = Nothing
        Try
            frm = TestForm.Open()
            Leave(frm.txt大分類From, "1", frm.txt大分類To)
            ' With 439 = 1, a typed category fills its own name but leaves the class and
            ' department boxes at 0.
            Assert.Equal({"衣料", "0", "0"}, {frm.lbl大分類NmFrom.Text, frm.txt分類From.Text, frm.txt部門From.Text})
            '店舗と店舗１の両方の一覧が名前順で残る
            Assert.Equal({4, 2}, {frm.cbo店舗From.Items.Count, frm.cbo店舗１From.Items.Count})
        Finally
            TestDb.Exec(objCommDB, "DELETE FROM SNAME WHERE KAISYA = 1 AND MAIN = 999 AND SUB IN (101, 439)")
            objCommDB.mcnnMate.Close()
            ' frm is still Nothing if Open threw, so it is closed only when the dialog was
            ' created.
            If frm IsNot Nothing Then frm.Close()
        End Try
    End Sub
End Class
