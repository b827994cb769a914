''' <summary>自由選択画面（共通部分 Frm選択Base）を画面操作なしで動かす：Shown でチェックを付けて OK / キャンセルを押す。</summary>
Public Class SelectionTests

    ''' <summary>
    ''' The forms get this objCommDB, and its company setting is set to 93 to match the rows
    ''' inserted here. BUMON 10, 20 and 40 fall under BUNRI 1 and BUMON 30 under BUNRI 2.
    ''' </summary>
    Private Shared Function Open93() As clsCommDB.mclsCommDB
        Dim objCommDB As clsCommDB.mclsCommDB = TestDb.Open()
        objCommDB.Xml初期設定.Xml会社 = "93"
        For Each strTable As String In {"TENPO", "BUMON"}
            TestDb.Exec(objCommDB, "DELETE FROM " & strTable & " WHERE KAISYA = 93")
        Next
        TestDb.Exec(objCommDB, "INSERT INTO TENPO (KAISYA, CD, NM) VALUES (93, 1, '本店'), (93, 2, '東店'), (93, 3, '西店'), (93, 4, '南店')")
        TestDb.Exec(objCommDB, "INSERT INTO BUMON (KAISYA, CD, NM, BUNRI) VALUES (93, 10, '食品', 1), (93, 20, '菓子', 1), (93, 30, '衣料', 2), (93, 40, '雑貨', 1)")
        Return objCommDB
    End Function

    ''' <summary>ダイアログを開き、表示中に操作 sub を実行する（例外でも画面は必ず閉じる）。</summary>
    Private Shared Sub ShowAndDrive(ByVal frm As Form, ByVal sub操作 As Action(Of CheckedListBox))
        ' The Tick runs on the UI thread inside ShowDialog's loop about 50 ms after start. Stop
        ' comes first so the action runs once.
        Using tmr As New Timer With {.Interval = 50}
            AddHandler tmr.Tick,
                Sub()
                    tmr.Stop()
                    Try
                        sub操作(CType(frm.Controls("lst選択"), CheckedListBox))
                    Finally
                        ' Clicking Cancel when the form is still open with no result lets
                        ' ShowDialog return even if the action threw or did not close it.
                        If frm.Visible AndAlso frm.DialogResult = DialogResult.None Then CType(frm.Controls("btnCancel"), Button).PerformClick()
                    End Try
                End Sub
            tmr.Start()
            frm.ShowDialog()
        End Using
    End Sub

    <Fact>
    Public Sub OK_returns_the_ticked_entries_and_a_later_Cancel_returns_nothing()
        ' Group 1..1 lists BUMON 10, 20 and 40 at indices 0 to 2. The test unticks 20 and ticks
        ' 10, so 10 and 40 are selected, and mintBumon_Max counts the 3 listed.
        Dim objCommDB As clsCommDB.mclsCommDB = Open93()
        Dim lstTicked As New List(Of Integer)
        Using frm As New Frm部門選択.mFrm部門選択 With {.gobjcommDB = objCommDB, .mcnnMate = objCommDB.mcnnMate,
                .mint部門選択 = 10, .mstr名称 = "部門", .mintGroup_S = 1, .mintGroup_E = 1, .mintBumon_S = 20, .mintBumon_E = 40}
            ShowAndDrive(frm, Sub(lst)
                           ' The ticked indices are copied before the changes below alter
                           ' CheckedIndices.
                           lstTicked.AddRange(lst.CheckedIndices.Cast(Of Integer))
                           lst.SetItemChecked(1, False)
                           lst.SetItemChecked(0, True)
                           CType(frm.Controls("btnOK"), Button).PerformClick()
                       End Sub)

            '分類 1 の部門 10, 20, 40 だけ、前回範囲 20～40 がチェック済みで出る
            Assert.Equal({1, 2}, lstTicked)
            Assert.True(frm.mblnOutFlag)
            Assert.Equal(3, frm.mintBumon_Max)
            Dim sel = frm.mudtBUMON_SET.Where(Function(u) u.blnBSEL)
            Assert.Equal({10, 40}, sel.Select(Function(u) u.intCd))
            Assert.Equal({"食品", "雑貨"}, sel.Select(Function(u) u.strBNM))

            ' The same form is reopened, and a Cancel must clear mblnOutFlag left from the OK.
            ShowAndDrive(frm, Sub(lst) CType(frm.Controls("btnCancel"), Button).PerformClick())
            Assert.False(frm.mblnOutFlag)
        End Using
        objCommDB.mcnnMate.Close()
    End Sub

    <Fact>
    Public Sub Continuous_mode_rejects_a_gap_and_stays_open()
        ' Range 1..1 pre-ticks index 0. The message and DialogResult are read inside the action,
        ' between the two OK clicks, because the rejected OK leaves the dialog open.
        Dim objCommDB As clsCommDB.mclsCommDB = Open93()
        Dim strMsg As String = ""
        Dim blnStillOpen As Boolean
        Using frm As New Frm店舗選択.mFrm店舗選択 With {.gobjcommDB = objCommDB, .mcnnMate = objCommDB.mcnnMate,
                .mint店舗選択 = 11, .mstr名称 = "店舗", .mintTenpo_S = 1, .mintTenpo_E = 1}
            ShowAndDrive(frm, Sub(lst)
                           lst.SetItemChecked(2, True)     '1 と 3：間が空いている
                           CType(frm.Controls("btnOK"), Button).PerformClick()
                           strMsg = frm.Controls("lblMsg").Text
                           blnStillOpen = frm.DialogResult = DialogResult.None
                           lst.SetItemChecked(1, True)     '1～3 の連続
                           CType(frm.Controls("btnOK"), Button).PerformClick()
                       End Sub)

            Assert.NotEqual("", strMsg)
            Assert.True(blnStillOpen)
            Assert.True(frm.mblnOutFlag)
            Assert.Equal({1, 2, 3}, frm.mudtTENPO_SET.Where(Function(u) u.blnTSEL).Select(Function(u) u.intCd))
        End Using
        objCommDB.mcnnMate.Close()
    End Sub
End Class
