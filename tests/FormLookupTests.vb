Imports System.Reflection
Imports Frmプリント範囲

''' <summary>
''' Look-up lists and free selections opened from the dialog (opened as the example does, company 1
''' of db/data.sql): Home, double-click and the caption put a picked code and name into the row,
''' End drills down from class to department, and the free-selection rows show the chosen names.
''' </summary>
Public Class FormLookupTests

    ''' <summary>A mouse click (intClicks 1) or double-click (2) on ctl.</summary>
    Private Shared Sub Click(ByVal ctl As Control, Optional ByVal intClicks As Integer = 1)
        ' A count of 2 raises a double-click through the protected OnDoubleClick, found by
        ' reflection because Control has no public way to raise it. Any other count falls through
        ' to a single click.
        If intClicks = 2 Then
            GetType(Control).GetMethod("OnDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ctl, New Object() {EventArgs.Empty})
        Else
            ' The single click is a left-button MouseClick with one click at point (0, 0) and no
            ' wheel delta. It goes through the protected OnMouseClick, so handlers run as they
            ' would for a real click.
            GetType(Control).GetMethod("OnMouseClick", BindingFlags.NonPublic Or BindingFlags.Instance).
                Invoke(ctl, New Object() {New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)})
        End If
    End Sub

    ''' <summary>
    ''' Only the form's direct controls are searched. First throws if the list form has no grid at
    ''' that level, so a grid nested in a panel would not be found.
    ''' </summary>
    Private Shared Function Grid(ByVal frm As Form) As DataGridView
        Return frm.Controls.OfType(Of DataGridView)().First()
    End Function

    Private Shared Function Codes(ByVal frm As Form) As Long()
        ' Each row's CD cell is converted with CLng, in display order. A row whose CD is empty or
        ' not numeric makes this throw, which fails the test at the point the list is read.
        Return Grid(frm).Rows.Cast(Of DataGridViewRow)().Select(Function(r) CLng(r.Cells("CD").Value)).ToArray()
    End Function

    ''' <summary>In a list, picks row intRow with Enter (Esc when intRow is -1).</summary>
    Private Shared Sub PickRow(ByVal frm As Form, ByVal intRow As Integer)
        ' Moving CurrentCell to the first cell of the row selects that row. With -1 the current
        ' cell is left as it is, because Esc ignores it.
        If intRow >= 0 Then Grid(frm).CurrentCell = Grid(frm).Rows(intRow).Cells(0)
        ' ProcessCmdKey is looked up on the list's runtime type, so the list's own key handling
        ' runs as for a real key press. The Message passed is an empty one, and only the Keys
        ' value matters here.
        frm.GetType().GetMethod("ProcessCmdKey", BindingFlags.NonPublic Or BindingFlags.Instance).
            Invoke(frm, New Object() {New Message(), If(intRow >= 0, Keys.Enter, Keys.Escape)})
    End Sub

    ''' <summary>In a list, picks the row of code lngCd.</summary>
    Private Shared Sub Pick(ByVal frm As Form, ByVal lngCd As Long)
        ' Array.IndexOf returns -1 for a code the list does not show. PickRow then sends Esc, so a
        ' missing code closes the list without a pick, and only the assertions after Key reveal
        ' it.
        PickRow(frm, Array.IndexOf(Codes(frm), lngCd))
    End Sub

    <Fact>
    Public Sub Home_picks_a_department_of_the_entered_class_into_the_box()
        ' Close runs in Finally, so a failed assertion still closes the dialog before the next
        ' test.
        Dim frm As mFrmプリント範囲 = TestForm.Open()
        Try
            Dim lngShown As Long() = Nothing
            frm.txt分類From.Text = "10" : frm.txt分類To.Text = "10"
            frm.txt部門From.Focus()
            ' The handler is registered before the key that opens the list. lngShown stays Nothing
            ' if no list of this type opens, which makes the first assertion fail.
            OnNext(Of frmMASTER_GET.mfrmMASTER_GET)(Sub(f)
                                                        lngShown = Codes(f)
                                                        Pick(f, 102)
                                                    End Sub)
            Key(frm, Keys.Home)
            Assert.Equal({101L, 102L}, lngShown)
            Assert.Equal("102", frm.txt部門From.Text)
            ' The name label is filled from the picked row's name, not typed by the test.
            Assert.Equal("シャツ", frm.lbl部門NmFrom.Text)
        Finally
            frm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub The_free_selection_row_shows_the_ticked_names_and_Cancel_keeps_them()
        Dim frm As mFrmプリント範囲 = TestForm.Open()
        Try
            '仕入先は自由選択（フラグ 10）：前回範囲 0～999999 がチェック済み
            OnNext(Of Frm仕入先選択.mFrm仕入先選択)(Sub(f)
                                                     ' Item 1 is unticked in the list that arrives
                                                     ' already ticked. The label then holds the remaining
                                                     ' ticked names, each followed by a comma.
                                                     CType(f.Controls("lst選択"), CheckedListBox).SetItemChecked(1, False)
                                                     CType(f.Controls("btnOK"), Button).PerformClick()
                                                 End Sub)
            Click(frm.lbl仕入先)
            Assert.Equal("東京商事,名古屋繊維,", frm.lbl仕入先NmFrom.Text)

            ' The second opening is cancelled. The unchanged label shows that Cancel neither
            ' clears nor replaces the earlier selection.
            OnNext(Of Frm仕入先選択.mFrm仕入先選択)(Sub(f) CType(f.Controls("btnCancel"), Button).PerformClick())
            Click(frm.lbl仕入先)
            Assert.Equal("東京商事,名古屋繊維,", frm.lbl仕入先NmFrom.Text)
        Finally
            frm.Close()
        End Try
    End Sub

    ''' <summary>The register selection opens while the store box the user is in is still empty (its ranges' defaults are all stores).</summary>
    <Fact>
    Public Sub The_register_selection_opens_while_the_store_box_is_empty()
        ' Flag 10 turns item row 15, the register row, into a free selection, so its caption opens
        ' the register dialog instead of a code list.
        Dim frm As mFrmプリント範囲 = TestForm.Open(Sub(f) f.gudt項目Data(15).mintFlag = 10)
        Try
            frm.txt店舗From.Focus()
            ' The store box is left empty. The assertion expects registers of more than one store,
            ' so an empty box does not restrict the register list.
            frm.txt店舗From.Text = ""
            ' OK is clicked without changing the ticks, so the label shows whatever the dialog
            ' ticked by default.
            OnNext(Of Frmレジ選択.mFrmレジ選択)(Sub(f) CType(f.Controls("btnOK"), Button).PerformClick())
            Click(frm.lblレジ)
            Assert.Equal("本店１号機,本店２号機,駅前１号機,", frm.lblレジNmFrom.Text)
        Finally
            frm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub End_in_the_department_box_picks_a_class_then_one_of_its_departments()
        Dim frm As mFrmプリント範囲 = TestForm.Open()
        Try
            Dim lstTitles As New List(Of String)
            Dim lngShown As Long() = Nothing
            '空なら分類の一覧、選んだ分類の部門の一覧へ続く
            frm.txt部門From.Focus()
            frm.txt部門From.Text = ""
            ' Two lists open in a row. The inner handler is registered before the class pick,
            ' because picking class 11 is what leads on to the department list.
            OnNext(Of frmMASTER_GET.mfrmMASTER_GET)(Sub(f)
                                                        lstTitles.Add(f.Text)
                                                        OnNext(Of frmMASTER_GET.mfrmMASTER_GET)(Sub(f2)
                                                                                                    lstTitles.Add(f2.Text)
                                                                                                    lngShown = Codes(f2)
                                                                                                    Pick(f2, 111)
                                                                                                End Sub)
                                                        Pick(f, 11)
                                                    End Sub)
            Key(frm, Keys.End)
            ' The titles prove the order: the class list first, then the department list of the
            ' picked class.
            Assert.Equal({"分類検索", "部門検索"}, lstTitles)
            ' Only department 111 belongs to class 11, so the second list holds a single row.
            Assert.Equal({111L}, lngShown)
            Assert.Equal("111", frm.txt部門From.Text)

            '分類コードが入っていれば、すぐその分類の部門の一覧
            frm.txt部門To.Focus()
            ' A class code (10) typed into the department box makes End skip the class list and
            ' open class 10's departments, 101 and 102, directly.
            frm.txt部門To.Text = "10"
            OnNext(Of frmMASTER_GET.mfrmMASTER_GET)(Sub(f)
                                                        lngShown = Codes(f)
                                                        Pick(f, 102)
                                                    End Sub)
            Key(frm, Keys.End)
            Assert.Equal({101L, 102L}, lngShown)
            Assert.Equal("102", frm.txt部門To.Text)
        Finally
            frm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub The_store_stock_report_picks_from_the_store_product_list()
        Dim frm As mFrmプリント範囲 = TestForm.Open()
        Try
            Dim lngShown As Long() = Nothing
            Dim blnList As Boolean = False
            ' With header name slot 1 and gintIniMATE set as here, Home opens the store product
            ' list (FrmMT2_SYOHN_GET) instead of the general list. The store range 1–3 then
            ' narrows it to three products.
            frm.CntHP.mcntHP_NAME(1) = "H2413MT"
            frm.gintIniMATE = 2
            frm.txt店舗From.Text = "1" : frm.txt店舗To.Text = "3"
            frm.txt商品From.Focus()
            OnNext(Of FrmMT2_SYOHN_GET.mFrmMT2_SYOHN_GET)(Sub(f)
                                                              lngShown = Codes(f)
                                                              Pick(f, 4901234567900)
                                                          End Sub)
            Key(frm, Keys.Home)
            Assert.Equal({4901234567894L, 4901234567900L, 4901234567924L}, lngShown)
            Assert.Equal("4901234567900", frm.txt商品From.Text)
            Assert.Equal("ボタンダウンシャツ", frm.lbl商品NmFrom.Text)

            '範囲に店舗がなければメッセージだけで一覧は出ない
            frm.txt店舗From.Text = "6" : frm.txt店舗To.Text = "9"
            frm.txt商品From.Focus()
            ' Typing on Form catches whatever form opens next. It records whether that was the
            ' product list and closes the form so Key can return.
            OnNext(Of Form)(Sub(f)
                                blnList = TypeOf f Is FrmMT2_SYOHN_GET.mFrmMT2_SYOHN_GET
                                f.Close()
                            End Sub)
            Key(frm, Keys.Home)
            Assert.False(blnList)
            ' With no store in 6–9, the box keeps the code picked earlier.
            Assert.Equal("4901234567900", frm.txt商品From.Text)
        Finally
            frm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Store_bound_lists_open_for_one_store_only_and_are_narrowed_by_it()
        Dim frm As mFrmプリント範囲 = TestForm.Open()
        Try
            Dim lngShown As Long() = Nothing
            '処理店舗 99999 で店舗が範囲のときはレジの一覧は出ない
            frm.txtレジFrom.Focus()
            Dim tmr As Timer = OnNext(Of frmMASTER_GET.mfrmMASTER_GET)(Sub(f)
                                                                           lngShown = Codes(f)
                                                                           PickRow(f, -1)
                                                                       End Sub)
            Key(frm, Keys.Home)
            tmr.Dispose()
            ' lngShown still Nothing proves that no register list opened while the store was a
            ' range.
            Assert.Null(lngShown)

            ' Store range 1–1 is a single store, so the register list opens and holds only that
            ' store's registers, 1 and 2.
            frm.txt店舗From.Text = "1" : frm.txt店舗To.Text = "1"
            OnNext(Of frmMASTER_GET.mfrmMASTER_GET)(Sub(f)
                                                        lngShown = Codes(f)
                                                        Pick(f, 2)
                                                    End Sub)
            Key(frm, Keys.Home)
            Assert.Equal({1L, 2L}, lngShown)
            Assert.Equal("2", frm.txtレジFrom.Text)
            Assert.Equal("本店２号機", frm.lblレジNmFrom.Text)

            '商品は店舗と分類で絞られ、Esc では箱はそのまま
            frm.txt分類From.Text = "10" : frm.txt分類To.Text = "10"
            frm.txt商品From.Focus()
            OnNext(Of frmMASTER_GET.mfrmMASTER_GET)(Sub(f)
                                                        lngShown = Codes(f)
                                                        ' Esc through PickRow(-1) closes the list without a
                                                        ' pick.
                                                        PickRow(f, -1)
                                                    End Sub)
            Key(frm, Keys.Home)
            Assert.Equal({4901234567894L, 4901234567900L}, lngShown)
            ' The box keeps its text after Esc. "0" is the value it had before the list opened.
            Assert.Equal("0", frm.txt商品From.Text)
        Finally
            frm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Name_master_and_item_number_lists_fill_their_rows()
        Dim frm As mFrmプリント範囲 = TestForm.Open()
        Try
            Dim lngShown As Long() = Nothing
            frm.txtカラーFrom.Focus()
            OnNext(Of frmMASTER_GET.mfrmMASTER_GET)(Sub(f)
                                                        lngShown = Codes(f)
                                                        Pick(f, 2)
                                                    End Sub)
            Key(frm, Keys.Home)
            ' The color list holds codes 1–3. Picking 2 puts 黒 in the name label.
            Assert.Equal({1L, 2L, 3L}, lngShown)
            Assert.Equal("黒", frm.lblカラーNmFrom.Text)

            '品番の一覧はメーカーと品番を返す：(10,A-100) (10,A-200) (10,B-100) …
            frm.txt品番From.Focus()
            ' Row index 2 is the third row, (10, B-100). Picking it fills the item number box, its
            ' name, and the maker box with that row's maker 10.
            OnNext(Of frmMASTER_GET.mfrmMASTER_GET)(Sub(f) PickRow(f, 2))
            Key(frm, Keys.Home)
            Assert.Equal("B-100", frm.txt品番From.Text)
            Assert.Equal("花柄ワンピース", frm.lbl品番NmFrom.Text)
            Assert.Equal("10", frm.txtメーカーFrom.Text)
        Finally
            frm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Double_click_and_a_single_box_rows_caption_open_that_rows_list()
        Dim frm As mFrmプリント範囲 = TestForm.Open(Sub(f)
                                                      ' Setting mintToTxtFlag to 0 on rows 27 and 29 makes
                                                      ' them single-box rows, whose caption opens the
                                                      ' row's list.
                                                      f.gudt項目Data(27).mintToTxtFlag = 0
                                                      f.gudt項目Data(29).mintToTxtFlag = 0
                                                  End Sub)
        Try
            Dim lstTitles As New List(Of String)
            ' One handler serves all three lists. Each time it records the list's title and picks
            ' code 2.
            Dim act As Action(Of frmMASTER_GET.mfrmMASTER_GET) = Sub(f)
                                                                     lstTitles.Add(f.Text)
                                                                     Pick(f, 2)
                                                                 End Sub
            frm.txtメーカーFrom.Focus()
            OnNext(act)
            ' Double-clicking the maker From box opens the maker list.
            Click(frm.txtメーカーFrom, 2)
            ' Focus moves to the category box before the 店舗１ caption is clicked. The recorded
            ' title shows the caption opens its own row's list, not the list of the focused box.
            frm.txt大分類From.Focus()
            OnNext(act)
            Click(frm.lbl店舗１)
            OnNext(act)
            Click(frm.lblメーカーGP)
            Assert.Equal({"メーカー検索", "表示店舗検索", "メーカーＧＰ検索"}, lstTitles)
            Assert.Equal({"2", "駅前店"}, {frm.txt店舗１From.Text, frm.lbl店舗１NmFrom.Text})
            ' Code 2 and its name land in each caption's own row.
            Assert.Equal({"2", "食品メーカー"}, {frm.txtメーカーGPFrom.Text, frm.lblメーカーGPNmFrom.Text})
        Finally
            frm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Each_free_selection_rows_caption_opens_its_dialog_and_fills_its_label()
        ' These item rows are switched to free selection with flag 10. The tuples below pair each
        ' row's caption with its name label and the expected text.
        Dim intRows As Integer() = {1, 27, 6, 7, 8, 9, 10, 11, 15, 16, 19, 28}
        Dim frm As mFrmプリント範囲 = TestForm.Open(Sub(f)
                                                      For Each i As Integer In intRows
                                                          f.gudt項目Data(i).mintFlag = 10
                                                      Next
                                                  End Sub)
        Try
            '行ごとに見出し・名称ラベル・一覧の先頭だけをチェックしたときの表示
            Dim rows As New List(Of Tuple(Of Label, Label, String)) From {
                Tuple.Create(frm.lbl店舗, frm.lbl店舗NmFrom, "本店,"),
                Tuple.Create(frm.lbl店舗１, frm.lbl店舗１NmFrom, "本店,"),
                Tuple.Create(frm.lbl部門, frm.lbl部門NmFrom, "スーツ,"),
                Tuple.Create(frm.lbl仕入先, frm.lbl仕入先NmFrom, "東京商事,"),
                Tuple.Create(frm.lblメーカー, frm.lblメーカーNmFrom, "山田縫製,"),
                Tuple.Create(frm.lbl商品, frm.lbl商品NmFrom, "4901234567894,"),
                Tuple.Create(frm.lbl得意先, frm.lbl得意先NmFrom, "青木商店,"),
                Tuple.Create(frm.lbl担当者, frm.lbl担当者NmFrom, "山田 太郎,"),
                Tuple.Create(frm.lblレジ, frm.lblレジNmFrom, "本店１号機,"),
                Tuple.Create(frm.lbl品番, frm.lbl品番NmFrom, "A-100,"),
                Tuple.Create(frm.lbl季節, frm.lbl季節NmFrom, "春,"),
                Tuple.Create(frm.lblテンダー, frm.lblテンダーNmFrom, "現金,")}
            For Each row In rows
                Dim strTitle As String = Nothing
                ' The handler is typed on the base selection form, so one handler serves the
                ' dialog of every row in the loop.
                OnNext(Of Frm選択Base.mFrm選択Base)(Sub(f)
                                                      Dim lst As CheckedListBox = CType(f.Controls("lst選択"), CheckedListBox)
                                                      strTitle = f.Text
                                                      For i As Integer = 0 To lst.Items.Count - 1
                                                          ' Only the first item is left ticked. The label
                                                          ' should then show just that one entry with its
                                                          ' trailing comma.
                                                          lst.SetItemChecked(i, i = 0)
                                                      Next
                                                      CType(f.Controls("btnOK"), Button).PerformClick()
                                                  End Sub)
                Click(row.Item1)
                ' Each dialog's title equals the caption that opened it.
                Assert.Equal(row.Item1.Text, strTitle)
                ' The product row's label shows the code 4901234567894 rather than a name.
                Assert.Equal(row.Item3, row.Item2.Text)
            Next
        Finally
            frm.Close()
        End Try
    End Sub
End Class
