Imports Frmプリント範囲

''' <summary>
''' The start: plays the calling report program. It fills the dialog's item table (all 30 rows in two
''' columns), the check and radio groups, the function keys and the header, shows the dialog, and
''' prints to standard output what the dialog reports: each event, and on Out the From/To texts of
''' every row. Out(1) (cancel) closes it.
''' </summary>
Public Module Program

    ' Row number, caption, flag (1 range, 10 free selection), To box, look-up list (mintHome),
    ' digits, initial From/To (numbers, or text for the text rows)
    Private ReadOnly mRows(,) As Object = {
        {1, "店舗", 1, 1, 3, 4, 0, 9999},
        {27, "店舗１", 1, 1, 1003, 4, 0, 9999},
        {4, "大分類", 1, 1, 7, 4, 0, 9999},
        {5, "分類", 1, 1, 6, 4, 0, 9999},
        {6, "部門", 1, 1, 5, 4, 0, 9999},
        {7, "仕入先", 10, 1, 8, 6, 0, 999999},
        {8, "メーカー", 1, 1, 9, 6, 0, 999999},
        {29, "メーカーGP", 1, 1, 1336, 4, 0, 9999},
        {9, "商品", 1, 1, 101, 13, 0, 9999999999999},
        {10, "得意先", 1, 1, 22, 8, 0, 99999999},
        {11, "担当者", 1, 1, 14, 6, 0, 999999},
        {12, "クラス", 1, 1, 23, 4, 0, 9999},
        {15, "レジ", 1, 1, 4, 4, 0, 9999},
        {16, "品番", 1, 1, 30, 10, "", "zzzzzzzzzz"},
        {17, "カラー", 1, 1, 1308, 4, 0, 9999},
        {18, "サイズ", 1, 1, 1306, 4, 0, 9999},
        {19, "季節", 10, 1, 1303, 4, 0, 9999},
        {28, "テンダー", 10, 1, 1307, 4, 0, 9999},
        {13, "委託", 1, 1, 0, 4, 0, 9999},
        {14, "レポート", 1, 1, 0, 4, 0, 9999},
        {25, "カラー名称", 1, 1, 0, 10, "", "zzzzzzzzzz"},
        {26, "サイズ名称", 1, 1, 0, 10, "", "zzzzzzzzzz"},
        {2, "年月", 1, 1, 900, 6, 202604, 202612},
        {3, "日付", 1, 1, 900, 8, 20261201, 20261215},
        {20, "年月日", 1, 1, 900, 8, 0, 99999999},
        {21, "年月日２", 1, 1, 900, 8, 0, 99999999},
        {22, "年月日３", 1, 1, 900, 8, 0, 99999999},
        {23, "年月日４", 1, 1, 900, 8, 0, 99999999},
        {24, "年月日５", 1, 1, 900, 8, 0, 99999999},
        {30, "売上時刻", 1, 1, 0, 4, 0, 2359}}

    ' The controls' names of each row number, for printing the From/To texts.
    Private ReadOnly mNames As String() = {"", "店舗", "年月", "日付", "大分類", "分類", "部門", "仕入先", "メーカー", "商品",
        "得意先", "担当者", "クラス", "委託", "レポート", "レジ", "品番", "カラー", "サイズ", "季節", "年月日", "年月日２",
        "年月日３", "年月日４", "年月日５", "カラー名称", "サイズ名称", "店舗１", "テンダー", "メーカーGP", "UTime"}

    ''' <summary>
    ''' Declared WithEvents so the Handles clauses below are wired to whatever form is assigned
    ''' here. Main assigns it before Run, so every handler works on the shown dialog.
    ''' </summary>
    Private WithEvents mfrm As mFrmプリント範囲

    <STAThread>
    Public Sub Main()
        Application.EnableVisualStyles()
        ' Fill has to run before Application.Run. The Load handler it adds and the tables it
        ' writes must be in place before the form loads.
        mfrm = New mFrmプリント範囲
        Fill(mfrm)
        ' Run blocks until the dialog closes. mfrm_Out closes it on key 1, which ends Main and the
        ' program.
        Application.Run(mfrm)
    End Sub

    ''' <summary>The calling program's part: the tables and settings the dialog reads.</summary>
    Public Sub Fill(ByVal frm As mFrmプリント範囲)
        ' Slot 0 of the item table is not a row; it only carries the memo text here, and the loop
        ' below writes slots 1 to 30.
        frm.gudt項目Data(0).mstrMemo1 = "売上日報"
        ' Each table row goes to the slot named by its first column, not by its position. The
        ' numbers 1 to 30 each appear once in mRows, so every slot is written exactly once.
        For r As Integer = 0 To mRows.GetUpperBound(0)
            With frm.gudt項目Data(CInt(mRows(r, 0)))
                .mstrName = CStr(mRows(r, 1))
                .mintFlag = CInt(mRows(r, 2))
                .mintToTxtFlag = CInt(mRows(r, 3))
                .mintHome = CInt(mRows(r, 4))
                .mintNnsMaxByte = CInt(mRows(r, 5))
                ' Only 品番, カラー名称 and サイズ名称 carry text initial values. Every other row goes through
                ' CLng into the numeric pair, so each slot gets one pair and leaves the other at
                ' its default.
                If TypeOf mRows(r, 6) Is String Then
                    .mstrInitFrom = CStr(mRows(r, 6)) : .mstrInitTo = CStr(mRows(r, 7))
                Else
                    .mlngInitFrom = CLng(mRows(r, 6)) : .mlngInitTo = CLng(mRows(r, 7))
                End If
                ' mintIndex follows table order, not the slot number: 店舗１ is slot 27 but second in
                ' the table, so it gets 2.
                .mintIndex = r + 1
                .mintTabStop = 1
                ' Table rows 0 to 14 go in the left column at X 10 and rows 15 to 29 at X 620,
                ' with Y stepping 48 from 40. テンダー, table row 17, lands at X 620, Y 40 + (17 Mod
                ' 15) × 48 = 136. The lowest row sits at Y 712, above the groups at Y 770.
                .mintPosX = If(r < 15, 10, 620)
                .mintPosY = 40 + (r Mod 15) * 48
            End With
        Next
        frm.gudt項目Data(1).mintCopyFlag = 1
        ' These settings are addressed by slot number: slot 1 is 店舗 and slot 14 is レポート.
        frm.gudt項目Data(14).mintNoteFlag = 1
        frm.gudt項目Data(14).mstrNoteContents = "帳票名の範囲を入力してください"

        ' The check group and both radio groups share Y 770 and a height of 70, and are placed
        ' left to right at X 10, 400 and 790.
        With frm.gudtチェックボックス項目Data(1)
            .mintFlag = 1 : .mstrGbxNm = "出力項目"
            .mintLocationX = 10 : .mintLocationY = 770 : .mintSizeWidth = 380 : .mintSizeHeight = 70
            ' Only the first check starts ticked; the other two keep their default.
            .mblnchkNm1Flag = True : .mstrchkNm1 = "合計行" : .mintchkNm1_X = 10 : .mintchkNm1_Y = 25 : .mblnchkNm1_Chk = True
            .mblnchkNm2Flag = True : .mstrchkNm2 = "明細行" : .mintchkNm2_X = 130 : .mintchkNm2_Y = 25
            .mblnchkNm3Flag = True : .mstrchkNm3 = "０を除く" : .mintchkNm3_X = 250 : .mintchkNm3_Y = 25
        End With
        With frm.gudtラジオボックス項目Data(1)
            .mintFlag = 1 : .mstrGbxNm = "出力先"
            .mintLocationX = 400 : .mintLocationY = 770 : .mintSizeWidth = 380 : .mintSizeHeight = 70
            ' In each radio group only the first button is preset as chosen.
            .mblnchkNm1Flag = True : .mstrchkNm1 = "プリンター" : .mintchkNm1_X = 10 : .mintchkNm1_Y = 25 : .mblnchkNm1_Chk = True
            .mblnchkNm2Flag = True : .mstrchkNm2 = "ＰＤＦ" : .mintchkNm2_X = 130 : .mintchkNm2_Y = 25
            .mblnchkNm3Flag = True : .mstrchkNm3 = "ＣＳＶ" : .mintchkNm3_X = 250 : .mintchkNm3_Y = 25
        End With
        With frm.gudtラジオボックス項目Data(2)
            ' Group 2 sets only buttons 1 and 6, so buttons 2 to 5 keep their defaults.
            .mintFlag = 1 : .mstrGbxNm = "指定方法"
            .mintLocationX = 790 : .mintLocationY = 770 : .mintSizeWidth = 420 : .mintSizeHeight = 70
            .mblnchkNm1Flag = True : .mstrchkNm1 = "通常指定" : .mintchkNm1_X = 10 : .mintchkNm1_Y = 25 : .mblnchkNm1_Chk = True
            .mblnchkNm6Flag = True : .mstrchkNm6 = "期間指定" : .mintchkNm6_X = 150 : .mintchkNm6_Y = 25     '期間指定は６番目（rbn2_6）
        End With
        ' Replaces the command table with two entries, indexes 0 and 1, neither of which is filled
        ' in here.
        frm.gudtCommandData = New mFrmプリント範囲.Command項目(1) {}

        ' These eight key numbers are switched on; other Fkey entries keep what the form gives
        ' them.
        For Each intKey As Integer In {1, 3, 5, 6, 7, 8, 12, 13}
            frm.Fkey(intKey) = True
        Next

        ' Header names are written by slot, and slot 3 is not set here.
        frm.CntHP.mcntHP_NAME(1) = "H2410"
        frm.CntHP.mcntHP_NAME(2) = "売上日報"
        frm.CntHP.mcntHP_NAME(4) = "1"
        frm.CntHP.mcntHP_NAME(5) = "本店"
        frm.CntHP.mcntHP_NAME(6) = "1"
        frm.CntHP.mcntHP_NAME(7) = "端末１"
        frm.CntHP.mcntHP_NAME(8) = "1"
        ' The first box holds the focus while the dialog loads (Mono gives it only after Shown), so a
        ' list opened by the start-up staff check clears the dialog's cancel flag as it takes the focus.
        AddHandler frm.Load, Sub() frm.txt店舗From.Focus()
    End Sub

    ''' <summary>
    ''' Writes one line such as "Got 3": the event name, a space, then the number.
    ''' </summary>
    Private Sub Print(ByVal strEvent As String, ByVal intValue As Integer)
        Console.WriteLine(strEvent & " " & intValue)
    End Sub

    ''' <summary>
    ''' Prints the key number, then walks mNames from index 1, so the empty index 0 is skipped. For
    ''' each name it reads the form fields "txt" &amp; name &amp; "From" and "To" by late binding,
    ''' so every name must match a control field on the form or CallByName fails. A row is printed
    ''' only when its From box is visible, and its To text only when the To box is visible too, as "
    ''' name: from - to".
    ''' </summary>
    Private Sub mfrm_Out(ByVal intFkey As Integer) Handles mfrm.Frmプリント範囲_Out
        Print("Out", intFkey)
        For i As Integer = 1 To mNames.Length - 1
            Dim txtFrom As TextBox = CType(CallByName(mfrm, "txt" & mNames(i) & "From", CallType.Get), TextBox)
            Dim txtTo As TextBox = CType(CallByName(mfrm, "txt" & mNames(i) & "To", CallType.Get), TextBox)
            If txtFrom.Visible Then Console.WriteLine("  " & mNames(i) & ": " & txtFrom.Text & If(txtTo.Visible, " - " & txtTo.Text, ""))
        Next
        ' Only key 1 closes the dialog and so ends Application.Run. After any other key the dialog
        ' stays open.
        If intFkey = 1 Then mfrm.Close()
    End Sub

    Private Sub mfrm_ShownGo() Handles mfrm.Frmプリント範囲_ShownGo
        Console.WriteLine("ShownGo")
    End Sub
    Private Sub mfrm_Disp_New_Go() Handles mfrm.Frmプリント範囲_Disp_New_Go
        Console.WriteLine("Disp_New_Go")
    End Sub
    ''' <summary>
    ''' This handler and its neighbours only echo the event name and its argument; none of them
    ''' changes the dialog.
    ''' </summary>
    Private Sub mfrm_Got(ByVal i As Integer) Handles mfrm.Frmプリント範囲_Got
        Print("Got", i)
    End Sub
    Private Sub mfrm_Lost(ByVal i As Integer) Handles mfrm.Frmプリント範囲_Lost
        Print("Lost", i)
    End Sub
    Private Sub mfrm_Txtchg(ByVal i As Integer) Handles mfrm.Frmプリント範囲_Txtchg
        Print("Txtchg", i)
    End Sub
    Private Sub mfrm_TxtIn(ByVal i As Integer) Handles mfrm.Frmプリント範囲_TxtIn
        Print("TxtIn", i)
    End Sub
    Private Sub mfrm_Rbn1Chg(ByVal i As Integer) Handles mfrm.Frmプリント範囲_Rbn1Chg
        Print("Rbn1Chg", i)
    End Sub
    Private Sub mfrm_Rbn2Chg(ByVal i As Integer) Handles mfrm.Frmプリント範囲_Rbn2Chg
        Print("Rbn2Chg", i)
    End Sub
    Private Sub mfrm_Rbn3Chg(ByVal i As Integer) Handles mfrm.Frmプリント範囲_Rbn3Chg
        Print("Rbn3Chg", i)
    End Sub
    Private Sub mfrm_Chk1Chg(ByVal i As Integer) Handles mfrm.Frmプリント範囲_Chk1Chg
        Print("Chk1Chg", i)
    End Sub
    Private Sub mfrm_Chk2chg(ByVal i As Integer) Handles mfrm.Frmプリント範囲_Chk2chg
        Print("Chk2chg", i)
    End Sub
    Private Sub mfrm_Chk3chg(ByVal i As Integer) Handles mfrm.Frmプリント範囲_Chk3chg
        Print("Chk3chg", i)
    End Sub
End Module
