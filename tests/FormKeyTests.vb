Imports System.Reflection
Imports Frmプリント範囲

''' <summary>
''' The dialog's dates, sales time, check and radio groups, function keys, staff and events, driven
''' through the form opened as the example does (months 2026/04～2026/12, closing day 20).
''' </summary>
Public Class FormKeyTests

    ''' <summary>
    ''' This is the same text the message table gives for 開始以降終了 in CommDBTests; each range check
    ''' below compares the panel message with it.
    ''' </summary>
    Private Const C_MSG16 As String = "開始が終了より大きくなっています。"

    ''' <summary>A key the modal form handles itself (Enter picks, Esc cancels).</summary>
    Private Shared Sub CmdKey(ByVal frm As Form, ByVal k As Keys)
        ' ProcessCmdKey is protected, so reflection calls it, with the key as keyData and an empty
        ' Message.
        frm.GetType().GetMethod("ProcessCmdKey", BindingFlags.NonPublic Or BindingFlags.Instance).
            Invoke(frm, New Object() {New Message(), k})
    End Sub

    ''' <summary>In the staff list, picks the row of staff lngCd with Enter.</summary>
    Private Shared Sub PickStaff(ByVal frm As frmMASTER_GET.mfrmMASTER_GET, ByVal lngCd As Long)
        ' The staff list is the form's first DataGridView, and its CD column holds the staff
        ' codes; First throws if no row has lngCd, which fails the test.
        Dim dgv As DataGridView = frm.Controls.OfType(Of DataGridView)().First()
        ' Moving CurrentCell selects the row that Enter then takes.
        dgv.CurrentCell = dgv.Rows.Cast(Of DataGridViewRow)().First(Function(r) CLng(r.Cells("CD").Value) = lngCd).Cells(0)
        CmdKey(frm, Keys.Enter)
    End Sub

    Private Shared Function Outs(ByVal frm As mFrmプリント範囲) As List(Of Integer)
        ' The handler is added at once and the list is returned live, so it gathers every Out
        ' raised after this call, in order.
        Dim lst As New List(Of Integer)
        AddHandler frm.Frmプリント範囲_Out, Sub(n) lst.Add(n)
        Return lst
    End Function

    <Fact>
    Public Sub A_month_range_becomes_a_date_range_through_the_closing_day()
        Dim frm As mFrmプリント範囲 = TestForm.Open()
        Try
            frm.rbn2_6.Checked = True                    '期間指定：年月と日付の範囲を出す
            ' DoEvents lets pending window messages run before visibility and the filled dates are
            ' read.
            Application.DoEvents()
            Assert.True(frm.txt年月To.Visible)
            Assert.Equal("2026/03/21", frm.txt日付From.Text)  '2026/04 月度の初日（3月20日締めの翌日）
            ' 2026/12 with closing day 20 ends on 12/20.
            Assert.Equal("2026/12/20", frm.txt日付To.Text)

            '月だけの入力は今年の月
            Dim strYear As String = Format(Now, "yyyy")
            Leave(frm.txt年月From, "5", frm.txt年月To)
            Leave(frm.txt年月To, "202706", frm.txt日付From)
            ' The May period begins the day after the April 20 close, hence 04/21; 202706 ends on
            ' 2027/06/20.
            Assert.Equal(strYear & "/05", frm.txt年月From.Text)
            Assert.Equal(strYear & "/04/21", frm.txt日付From.Text)
            Assert.Equal("2027/06/20", frm.txt日付To.Text)

            '複写の指定があれば、正しい年月を Enter で To へ写す
            frm.gudt項目Data(2).mintCopyFlag = 1
            frm.txt年月From.Focus()
            frm.txt年月From.Text = "202608"
            ' OnKeyDown is protected on Control, so reflection raises KeyDown with Enter on the
            ' focused box.
            GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).
                Invoke(frm.txt年月From, New Object() {New KeyEventArgs(Keys.Enter)})
            Application.DoEvents()
            Assert.Equal("2026/08", frm.txt年月To.Text)
        Finally
            ' Closing in Finally keeps a failed assertion from leaving the form open for the next
            ' test.
            frm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub A_date_range_out_of_order_shows_the_message_and_returns_to_To()
        Dim frm As mFrmプリント範囲 = TestForm.Open()
        Try
            Leave(frm.txt年月日From, "2026/05/01", frm.txt年月日To)
            ' 4/30 is before the From date 5/01, so the panel shows the order message and focus
            ' goes back to To instead of moving on.
            Leave(frm.txt年月日To, "2026/04/30", frm.txt年月日２From)
            Assert.Equal(C_MSG16, frm.CntFP.mcntFPstrMsg)
            Assert.Same(frm.txt年月日To, frm.ActiveControl)

            Leave(frm.txt年月日To, "2026/05/31", frm.txt年月日２From)
            ' A To after From clears the panel message to an empty string.
            Assert.Equal("", frm.CntFP.mcntFPstrMsg)
        Finally
            frm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub The_calendar_opens_on_the_boxs_date_and_fills_the_pick_but_not_for_a_bad_date()
        Dim frm As mFrmプリント範囲 = TestForm.Open()
        Try
            Dim dtmShown As Date
            frm.txt年月日From.Text = "2026/01/05"
            ' The watch is set before the double-click so it is in place when the calendar opens;
            ' it records the calendar's starting date and picks 2026/01/20 with Enter.
            OnNext(Of FrmMCalendar.mFrmMCalendar)(Sub(cal)
                                                      dtmShown = cal.mclMCalender1.SelectionStart
                                                      ' #1/20/2026# is a month-first VB date literal, that
                                                      ' is, 20 January.
                                                      cal.mclMCalender1.SetDate(#1/20/2026#)
                                                      CmdKey(cal, Keys.Enter)
                                                  End Sub)
            frm.txt年月日From.Focus()
            GetType(Control).GetMethod("OnDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).
                Invoke(frm.txt年月日From, New Object() {EventArgs.Empty})
            Assert.Equal(#1/5/2026#, dtmShown)
            Assert.Equal("2026/01/20", frm.txt年月日From.Text)

            '不正な日付ではカレンダーを出さず、メッセージの後その欄に戻る
            Dim blnCalendar As Boolean = False
            frm.txt年月日２From.Focus()
            frm.txt年月日２From.Text = "2026/13/40"
            ' Whatever form comes next is caught, so the test can tell a calendar from the message
            ' box and close it either way.
            OnNext(Of Form)(Sub(f)
                                blnCalendar = TypeOf f Is FrmMCalendar.mFrmMCalendar
                                f.Close()
                            End Sub)
            ' Home is the calendar key; with 2026/13/40 in the box, the date check shows the
            ' message instead and no calendar follows.
            Key(frm, Keys.Home)
            Assert.False(blnCalendar)
            Assert.Same(frm.txt年月日２From, frm.ActiveControl)
        Finally
            frm.Close()
        End Try
    End Sub

    ''' <summary>The ▼ beside a date box opens the calendar of its own row, and the pick lands in that box.</summary>
    <Fact>
    Public Sub The_date_button_opens_its_rows_calendar()
        Dim frm As mFrmプリント範囲 = TestForm.Open()
        Try
            OnNext(Of FrmMCalendar.mFrmMCalendar)(Sub(cal)
                                                      cal.mclMCalender1.SetDate(#2/14/2026#)
                                                      CmdKey(cal, Keys.Enter)
                                                  End Sub)
            ' The date already in the box, 2026/02/10, is replaced by the calendar pick,
            ' 2026/02/14.
            frm.txt年月日３To.Text = "2026/02/10"
            frm.cbo年月日３To.Focus()
            ' OnClick is protected, so reflection raises Click on the ▼ button.
            GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).
                Invoke(frm.cbo年月日３To, New Object() {EventArgs.Empty})
            Assert.Equal("2026/02/14", frm.txt年月日３To.Text)
        Finally
            frm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub A_sales_time_range_out_of_order_shows_the_message()
        Dim frm As mFrmプリント範囲 = TestForm.Open()
        Try
            Leave(frm.txtUTimeFrom, "1800", frm.txtUTimeTo)
            ' 1800 is shown as 18:00 on leaving; 0900 in To is then before From, which gives the
            ' order message and puts focus back in To.
            Leave(frm.txtUTimeTo, "0900", frm.txt年月日From)
            Assert.Equal("18:00", frm.txtUTimeFrom.Text)
            Assert.Equal(C_MSG16, frm.CntFP.mcntFPstrMsg)
            Assert.Same(frm.txtUTimeTo, frm.ActiveControl)

            ' 2000 is after 18:00, so the message clears.
            Leave(frm.txtUTimeTo, "2000", frm.txt年月日From)
            Assert.Equal("", frm.CntFP.mcntFPstrMsg)
        Finally
            frm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub A_function_key_raises_Out_after_the_date_check_and_a_bad_date_blocks_it()
        Dim frm As mFrmプリント範囲 = TestForm.Open()
        Try
            Dim lst As List(Of Integer) = Outs(frm)
            ' F5 from the keyboard and F6 from the panel both raise Out with their key number once
            ' the date check passes.
            Key(frm, Keys.F5)
            frm.CntFP.cntFkey_Down_Chk(6)                '同じキーをパネルから
            Assert.Equal({5, 6}, lst)

            frm.txt年月日To.Text = ""                      '空の終了日は終わり無し（99999999）で通る
            ' Any form shown while F7 runs is closed; disposing the returned Timer right after the
            ' key ends this watch, so it cannot catch a later form.
            Dim tmr As Timer = OnNext(Of Form)(Sub(f) f.Close())
            Key(frm, Keys.F7)
            tmr.Dispose()
            Assert.Equal({5, 6, 7}, lst)
            ' The blank To is written back as 99999999, the open end.
            Assert.Equal("99999999", frm.txt年月日To.Text)

            frm.txt日付From.Text = "2026/13/40"
            OnNext(Of Form)(Sub(f) f.Close())            '日付入力を確認してください
            ' The bad 日付From fails the date check, so F5 raises no Out and the focus ends in that
            ' box; the unused F2 raises none either.
            Key(frm, Keys.F5)
            Key(frm, Keys.F2)                            '使わないキー
            Assert.Equal({5, 6, 7}, lst)
            Assert.Same(frm.txt日付From, frm.ActiveControl)
        Finally
            frm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub F1_cancels_without_a_date_check_and_F3_resets_the_screen_first()
        Dim frm As mFrmプリント範囲 = TestForm.Open()
        Try
            Dim lst As List(Of Integer) = Outs(frm)
            Dim strStore As String = Nothing
            ' This second handler runs on each Out and keeps the store box text at that moment, so
            ' the test sees the value as it was when Out was raised.
            AddHandler frm.Frmプリント範囲_Out, Sub(n) strStore = frm.txt店舗From.Text
            frm.txt日付From.Text = "2026/13/40"
            ' F1 goes through even with 2026/13/40 in 日付From, because it skips the date check.
            Key(frm, Keys.F1)
            Assert.Equal({1}, lst)

            frm.txt店舗From.Text = "5"
            Key(frm, Keys.F3)
            Assert.Equal({1, 3}, lst)
            Assert.Equal("0", strStore)                  'Out(3) の時には初期値に戻っている
        Finally
            frm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub F13_changes_the_staff_only_with_the_right_password()
        Dim frm As mFrmプリント範囲 = TestForm.Open()
        Try
            ' The outer watch catches the staff list; inside it, the password watch is set before
            ' PickStaff, so it is in place when the pick leads to the password dialog.
            OnNext(Of frmMASTER_GET.mfrmMASTER_GET)(Sub(lst)
                                                        OnNext(Of cls共通.mFrmPassWord)(Sub(pw)
                                                                                          ' The password goes into the first TextBox of the
                                                                                          ' password dialog, and AcceptButton submits it.
                                                                                          pw.Controls.OfType(Of TextBox)().First().Text = "1234"
                                                                                          pw.AcceptButton.PerformClick()
                                                                                      End Sub)
                                                        PickStaff(lst, 2)
                                                    End Sub)
            ' Pressing ShiftKey first puts the panel on its Shift row, so the following Shift+F1
            ' counts as F13.
            Key(frm, Keys.ShiftKey)                      'Shift+F1 = F13
            Key(frm, Keys.F1 Or Keys.Shift)
            ' Index 8 of mcntHP_NAME holds the staff code and index 9 the name.
            Assert.Equal("2", frm.CntHP.mcntHP_NAME(8))
            Assert.Equal("佐藤 花子", frm.CntHP.mcntHP_NAME(9))

            '違うパスワード：メッセージを出して担当者は変えない
            OnNext(Of frmMASTER_GET.mfrmMASTER_GET)(Sub(lst)
                                                        OnNext(Of cls共通.mFrmPassWord)(Sub(pw)
                                                                                          ' The message shown after the wrong password is
                                                                                          ' closed by this innermost watch.
                                                                                          OnNext(Of Form)(Sub(f) f.Close(), Function(f) f Is pw)   'メッセージ
                                                                                          pw.Controls.OfType(Of TextBox)().First().Text = "9999"
                                                                                          pw.AcceptButton.PerformClick()
                                                                                      End Sub)
                                                        PickStaff(lst, 2)
                                                    End Sub)
            frm.txt日付From.Focus()                       '利用者が欄をクリックしてから
            frm.CntFP.cntFkey_Down_Chk(13)               'パネルの F13
            Assert.Equal("パスワードが違います。", frm.CntFP.mcntFPstrMsg)
            ' The staff name is still the one chosen in the first half.
            Assert.Equal("佐藤 花子", frm.CntHP.mcntHP_NAME(9))
        Finally
            frm.Close()
        End Try
    End Sub

    ''' <summary>F13 clicked on the function-key panel (the focus on the panel) takes the picked staff.</summary>
    <Fact>
    Public Sub F13_from_the_panel_takes_the_picked_staff()
        Dim frm As mFrmプリント範囲 = TestForm.Open()
        Try
            OnNext(Of frmMASTER_GET.mfrmMASTER_GET)(Sub(lst) PickStaff(lst, 3))
            ' Focus is put on the first enabled panel button, as after a click there, before F13
            ' is raised from the panel.
            frm.CntFP.Controls.OfType(Of Button)().First(Function(b) b.Enabled).Focus()
            frm.CntFP.cntFkey_Down_Chk(13)
            Assert.Equal({"3", "鈴木 一郎"}, {frm.CntHP.mcntHP_NAME(8), frm.CntHP.mcntHP_NAME(9)})
        Finally
            frm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Group_changes_report_their_index_and_radio_2_switches_the_date_rows()
        Dim frm As mFrmプリント範囲 = TestForm.Open()
        Try
            Dim lstOut As List(Of Integer) = Outs(frm)
            Dim lst As New List(Of String)
            AddHandler frm.Frmプリント範囲_Chk1Chg, Sub(n) lst.Add("Chk1 " & n)
            AddHandler frm.Frmプリント範囲_Rbn2Chg, Sub(n) lst.Add("Rbn2 " & n)
            frm.chk1_2.Checked = True
            Assert.Equal({"Chk1 2"}, lst)

            frm.rbn2_6.Checked = True                    '期間指定
            Assert.Contains("Rbn2 6", lst)
            ' Out gives 46 for rbn2_6 here and 41 for rbn2_1 below, that is, 40 plus the radio
            ' number in these cases.
            Assert.Equal({46}, lstOut)
            Assert.True(frm.txt年月From.Visible)
            Assert.True(frm.txt日付To.Visible)

            frm.txt日付From.Text = "2026/01/01"
            frm.rbn2_1.Checked = True                    '通常指定：日付１つ（処理日）だけ
            Assert.Equal({46, 41}, lstOut)
            Assert.False(frm.txt年月From.Visible)
            Assert.False(frm.txt日付To.Visible)
            ' Switching back to 通常指定 replaces the typed 2026/01/01 with today's date.
            Assert.Equal(Format(Now, "yyyy/MM/dd"), frm.txt日付From.Text)
        Finally
            frm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Text_events_report_the_box_index()
        Dim frm As mFrmプリント範囲 = TestForm.Open()
        Try
            ' Focus is set before the handlers are added, so the Got of 得意先From itself is not
            ' recorded.
            frm.txt得意先From.Focus()
            Dim lst As New List(Of String)
            AddHandler frm.Frmプリント範囲_Got, Sub(n) lst.Add("Got " & n)
            AddHandler frm.Frmプリント範囲_Txtchg, Sub(n) lst.Add("Txtchg " & n)
            AddHandler frm.Frmプリント範囲_Lost, Sub(n) lst.Add("Lost " & n)
            AddHandler frm.Frmプリント範囲_TxtIn, Sub(n) lst.Add("TxtIn " & n)
            Leave(frm.txt得意先From, "1", frm.txt得意先To)      '得意先 From は 19、To は 20
            ' On leaving, the order is text change, then TxtIn, then Lost of the old box, then Got
            ' of the new one.
            Assert.Equal({"Txtchg 19", "TxtIn 19", "Lost 19", "Got 20"}, lst)
        Finally
            frm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Without_its_settings_the_dialog_says_so_and_closes()
        Dim blnMsg As Boolean = False, blnShown As Boolean = False
        ' The watch is set before Open because the message comes while the form is opening.
        OnNext(Of Form)(Sub(f)
                            blnMsg = True                '開始できませんでした
                            f.Close()
                        End Sub)
        Dim frm As mFrmプリント範囲 = TestForm.Open(
            Sub(f)
                AddHandler f.Frmプリント範囲_ShownGo, Sub() blnShown = True
                ' Deleting the settings file in the Open callback makes start-up fail: the message
                ' shows, ShownGo is never raised, and the form ends up disposed.
                IO.File.Delete(IO.Path.Combine(Application.StartupPath, clsCommDB.mclsCommDB.C_XML_FILE))
            End Sub)
        Assert.True(blnMsg)
        Assert.False(blnShown)
        Assert.True(frm.IsDisposed)
    End Sub

    <Fact>
    Public Sub At_start_an_unknown_staff_opens_the_list_until_one_is_chosen()
        Dim strXml As String = IO.Path.Combine(Application.StartupPath, clsCommDB.mclsCommDB.C_XML_FILE)
        ' This watch is set before Open, because the staff list appears during start-up when the
        ' configured staff is unknown.
        OnNext(Of frmMASTER_GET.mfrmMASTER_GET)(Sub(lst) PickStaff(lst, 3))
        Dim frm As mFrmプリント範囲 = TestForm.Open(
            Sub(f)
                '初期設定の担当者を 9（無い）にする
                IO.File.WriteAllText(strXml, IO.File.ReadAllText(strXml).Replace("<Xml担当者>1</Xml担当者>", "<Xml担当者>9</Xml担当者>"))
            End Sub)
        Try
            Assert.Equal("3", frm.CntHP.mcntHP_NAME(8))
            Assert.Equal("鈴木 一郎", frm.CntHP.mcntHP_NAME(9))
        Finally
            frm.Close()
            ' The edited settings file is deleted so the staff 9 setting does not carry into other
            ' tests.
            IO.File.Delete(strXml)
        End Try
    End Sub

End Class
