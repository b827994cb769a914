Imports Oracle.DataAccess.Client

Namespace frmMASTER_GET

    ''' <summary>
    ''' マスタ検索（モーダル）。mintInMaster の一覧（コード・名称）を会社 mintInKaisya について出し、
    ''' 抽出条件１・２（Flag が True のとき From～To）と処理店舗で絞る。
    ''' ダブルクリック・Enter で mblnOutFlag = True と mlngOutCD / mstrOutCD / mstrOutNM を返して閉じる。
    ''' Esc・閉じるでは mblnOutFlag = False。同じインスタンスを何度も ShowDialog する。
    ''' </summary>
    Public Class mfrmMASTER_GET
        Inherits System.Windows.Forms.Form

        Public mcnnMate As OracleConnection
        ''' <summary>
        ''' May be Nothing. Both error paths check it before logging.
        ''' </summary>
        Public mobjCmn As clsCommDB.mclsCommDB

        '入力
        Public mintInMaster As Integer          'マスター区分（一覧番号）
        Public mintInMasterSub As Integer       '名称マスターの MAIN（一覧 13）
        Public mintInKaisya As Integer          '会社コード
        Public mintIn処理店舗 As Integer         '店舗ごとのマスタの店舗
        Public mblnInCond1_Flag As Boolean      '抽出条件１
        Public mstrInCond1_Name As String = ""
        ''' <summary>
        ''' This is an inclusive range. It is used only when mblnInCond1_Flag is True and the chosen
        ''' list names a column in strCond1.
        ''' </summary>
        Public mlngInCond1_From As Long
        Public mlngInCond1_To As Long
        Public mblnInCond2_Flag As Boolean      '抽出条件２
        Public mstrInCond2_Name As String = ""
        Public mlngInCond2_From As Long
        Public mlngInCond2_To As Long
        ''' <summary>
        ''' Affects list 3 only. List 1003 always uses the display stores.
        ''' </summary>
        Public gintIniTenpoScd As Integer       '店舗一覧の種類（0:店舗マスタ 以外:表示店舗）

        '表示順（0:コード順 1:名称順）。末尾は一覧番号（13xx は名称マスター MAIN xx）
        Public intDispSort_03 As Integer
        Public intDispSort_04 As Integer
        Public intDispSort_05 As Integer
        Public intDispSort_06 As Integer
        Public intDispSort_07 As Integer
        Public intDispSort_08 As Integer
        Public intDispSort_09 As Integer
        Public intDispSort_10 As Integer
        Public intDispSort_14 As Integer
        Public intDispSort_22 As Integer
        Public intDispSort_23 As Integer
        ''' <summary>
        ''' Unlike the other sort settings, any value other than 1 gives descending code order for
        ''' the season list, not code order.
        ''' </summary>
        Public intDispSort_1303 As Integer
        Public intDispSort_1306 As Integer
        Public intDispSort_1308 As Integer

        '出力
        Public mblnOutFlag As Boolean           'True=選択された
        Public mlngOutCD As Long                'コード（品番一覧はメーカー／仕入先）
        Public mstrOutCD As String = ""         'コード文字列（品番一覧は品番）
        Public mstrOutNM As String = ""         '名称

        ''' <summary>
        ''' WithEvents is needed for the Handles clause on the double-click handler.
        ''' </summary>
        Private WithEvents dgvList As DataGridView
        Private lblCond As Label

        ''' <summary>一覧の定義。SQL の列名はテーブルの列（CD 以外の列を使う一覧は strCD に書く）</summary>
        Private Structure udtMaster
            Dim strTitle As String
            Dim strTable As String
            Dim strCD As String         'コードの列
            Dim strWhere As String      '一覧固有の条件
            Dim strCond1 As String      '抽出条件１で絞る列
            Dim strCond2 As String      '抽出条件２で絞る列
            Dim strTenpo As String      '処理店舗での絞込み（:TENPO）
            Dim blnHinban As Boolean    '品番一覧（メーカー／仕入先＋品番）
            Dim intSort As Integer      '0:コード順 1:名称順 2:コード降順
        End Structure

        ''' <summary>
        ''' The grid and label are built in code, and the form layout is fixed there.
        ''' </summary>
        Public Sub New()
            InitializeComponent()
        End Sub

        ''' <summary>
        ''' 製品バージョン（lib のバージョン）。呼び出し側は 2.0.0.0 以上で表示順を渡す。
        ''' Mono の Control.ProductVersion は常に "1.0.0.0" を返すので、アセンブリのバージョンを返す。
        ''' </summary>
        Public Shadows ReadOnly Property ProductVersion As String
            Get
                Return GetType(mfrmMASTER_GET).Assembly.GetName().Version.ToString()
            End Get
        End Property

        Private Sub InitializeComponent()
            lblCond = New Label With {.Dock = DockStyle.Top, .Height = 24, .TextAlign = ContentAlignment.MiddleLeft}
            dgvList = New DataGridView With {
                .Dock = DockStyle.Fill, .ReadOnly = True, .MultiSelect = False,
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect,
                .AllowUserToAddRows = False, .AllowUserToDeleteRows = False, .AllowUserToResizeRows = False,
                .RowHeadersVisible = False, .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill}
            dgvList.Columns.Add("CD", "コード")
            dgvList.Columns.Add("HINBAN", "品番")
            dgvList.Columns.Add("NM", "名称")
            dgvList.Columns("CD").FillWeight = 30
            dgvList.Columns("HINBAN").FillWeight = 30

            Me.FormBorderStyle = FormBorderStyle.SizableToolWindow
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.ShowInTaskbar = False
            Me.StartPosition = FormStartPosition.CenterParent
            Me.ClientSize = New Size(420, 460)
            Me.Controls.Add(dgvList)
            Me.Controls.Add(lblCond)
        End Sub

        ''' <summary>
        ''' 一覧番号（項目の mintHome）→ マスタ。呼び出し側が使う番号はここにすべて置く
        ''' （900 はカレンダーでここには来ない。1301～1399 は呼び出し側で 13 と mintInMasterSub になる）。
        ''' </summary>
        Private Function fncMaster_Get() As udtMaster
            ' A number with no matching Case keeps strTable empty. sub一覧表示 then shows an empty
            ' grid and runs no query.
            Dim udt As New udtMaster With {.strTitle = "", .strTable = "", .strCD = "CD", .strWhere = "",
                                          .strCond1 = "", .strCond2 = "", .strTenpo = ""}
            Select Case mintInMaster
                Case 3      '店舗（gintIniTenpoScd が 0 以外なら表示店舗。店舗コンボと同じ）
                    ' Follows the same switch that picks the store combo's table, so the search
                    ' and the combo list the same stores.
                    udt.strTitle = "店舗" : udt.strTable = If(gintIniTenpoScd = 0, "TENPO", "TENPO_SCD") : udt.intSort = intDispSort_03
                Case 1003   '表示店舗
                    udt.strTitle = "表示店舗" : udt.strTable = "TENPO_SCD" : udt.intSort = intDispSort_03
                Case 4      'レジ（処理店舗のもの）
                    ' The store filter always applies. The range in condition 1 on TENPO can
                    ' narrow it further only when its flag is set.
                    udt.strTitle = "レジ" : udt.strTable = "REGMF" : udt.strTenpo = "TENPO = :TENPO" : udt.strCond1 = "TENPO" : udt.intSort = intDispSort_04
                Case 5      '部門（分類で絞る）
                    udt.strTitle = "部門" : udt.strTable = "BUMON" : udt.strCond1 = "BUNRI" : udt.intSort = intDispSort_05
                Case 6      '分類（大分類で絞る）
                    udt.strTitle = "分類" : udt.strTable = "BUNRI" : udt.strCond1 = "DBNRI" : udt.intSort = intDispSort_06
                Case 7      '大分類
                    udt.strTitle = "大分類" : udt.strTable = "DBNRI" : udt.intSort = intDispSort_07
                Case 8      '仕入先
                    udt.strTitle = "仕入先" : udt.strTable = "SIIRE" : udt.intSort = intDispSort_08
                Case 81     '帳合仕入先
                    ' Shares the supplier sort setting with list 8.
                    udt.strTitle = "帳合仕入先" : udt.strTable = "SIIRE" : udt.strWhere = "TYOAI = 1" : udt.intSort = intDispSort_08
                Case 9      'メーカー
                    udt.strTitle = "メーカー" : udt.strTable = "MAKER" : udt.intSort = intDispSort_09
                Case 10     '商品（部門で絞る）
                    udt.strTitle = "商品" : udt.strTable = "SYOHN" : udt.strWhere = "DELDATE = 0" : udt.strCond1 = "BUMON" : udt.intSort = intDispSort_10
                Case 101    '処理店舗の商品（TENPO 0 は全店共通、店舗 0 なら絞らない）。分類・部門で絞る
                    ' Example: with processing store 5, products with TENPO 0 or 5 are listed.
                    ' With processing store 0, the first test is true and every row passes.
                    udt.strTitle = "商品" : udt.strTable = "SYOHN" : udt.strWhere = "DELDATE = 0" : udt.strTenpo = "(:TENPO = 0 or TENPO in (0, :TENPO))"
                    udt.strCond1 = "BUNRI" : udt.strCond2 = "BUMON" : udt.intSort = intDispSort_10
                Case 13     '名称マスター（MAIN = mintInMasterSub）
                    ' SUB serves as the code. :MAIN is bound from mintInMasterSub in sub一覧表示
                    ' whenever the table is SNAME.
                    udt.strTable = "SNAME" : udt.strCD = "SUB" : udt.strWhere = "MAIN = :MAIN"
                    Select Case mintInMasterSub
                        Case 3 : udt.strTitle = "季節" : udt.intSort = If(intDispSort_1303 = 1, 1, 2)
                        Case 6 : udt.strTitle = "サイズ" : udt.intSort = intDispSort_1306
                        ' Tender, and MAIN 36 below, have no sort setting, so intSort stays 0 and
                        ' the list is in code order.
                        Case 7 : udt.strTitle = "テンダー"
                        Case 8 : udt.strTitle = "カラー" : udt.intSort = intDispSort_1308
                        Case 36 : udt.strTitle = "メーカーＧＰ"
                        Case Else : udt.strTitle = "名称"
                    End Select
                Case 14     '担当者
                    udt.strTitle = "担当者" : udt.strTable = "TANTO" : udt.intSort = intDispSort_14
                Case 22     '得意先
                    udt.strTitle = "得意先" : udt.strTable = "KMF" : udt.intSort = intDispSort_22
                Case 23     'クラス
                    udt.strTitle = "クラス" : udt.strTable = "CLASS" : udt.intSort = intDispSort_23
                Case 30     '品番（メーカー／仕入先＋品番。名称マスター 999/330 が 1 なら仕入先）
                    udt.strTitle = "品番" : udt.strTable = "SYOHN" : udt.blnHinban = True
                    ' Condition 1 filters on the same column, so the caller's range applies to
                    ' maker codes or supplier codes to match this setting.
                    udt.strCD = If(fncMakerSiire_Get() = 1, "SIIRE", "MAKER")
                    ' Oracle turns an all-blank TRIM result into NULL and nvl maps it to 0, so
                    ' product numbers that are NULL, empty or only spaces are excluded.
                    udt.strWhere = "DELDATE = 0 and nvl(length(trim(HINBAN)), 0) > 0" : udt.strCond1 = udt.strCD
            End Select
            Return udt
        End Function

        '品番のコードがメーカーか仕入先か（名称マスター MAIN 999 SUB 330 の VALUE1、1:仕入先）
        Private Function fncMakerSiire_Get() As Integer
            ' MAIN 999 and SUB 330 are literals, so only the company is bound.
            Dim strSQL As String = "select VALUE1 from SNAME where KAISYA = :KAISYA and MAIN = 999 and SUB = 330"
            Try
                Using cmd As New OracleCommand(strSQL, mcnnMate)
                    cmd.Parameters.Add("KAISYA", mintInKaisya)
                    Dim obj As Object = cmd.ExecuteScalar()
                    ' A missing row and a NULL value both give 0, which selects the maker list.
                    If obj Is Nothing OrElse IsDBNull(obj) Then Return 0
                    ' Only 1 selects suppliers. Any other number falls back to makers.
                    Return CInt(obj)
                End Using
            Catch ex As Exception
                ' A failed query is logged and also falls back to the maker list.
                If mobjCmn IsNot Nothing Then mobjCmn.psbログ出力ERR("mfrmMASTER_GET", strSQL, ex)
                Return 0
            End Try
        End Function

        '表示のたびに結果を消して一覧を読み直す
        Protected Overrides Sub OnVisibleChanged(ByVal e As EventArgs)
            ' ShowDialog makes the form visible each time. A reused instance therefore clears its
            ' old outputs and re-reads the list on every showing. Hiding does nothing here, so the
            ' outputs survive Close for the caller to read.
            If Me.Visible Then
                mblnOutFlag = False
                mlngOutCD = 0
                mstrOutCD = ""
                mstrOutNM = ""
                sub一覧表示()
            End If
            MyBase.OnVisibleChanged(e)
        End Sub

        Private Sub sub一覧表示()
            ' The definition is rebuilt on every showing, so inputs changed between showings take
            ' effect.
            Dim udt As udtMaster = fncMaster_Get()
            Dim strCond As String = ""

            Me.Text = udt.strTitle & "検索"
            ' Rows, the product-number column and the code header are reset before the early exit,
            ' so an unknown list never shows stale rows.
            dgvList.Rows.Clear()
            dgvList.Columns("HINBAN").Visible = udt.blnHinban
            dgvList.Columns("CD").HeaderText = If(udt.blnHinban, If(udt.strCD = "SIIRE", "仕入先", "メーカー"), "コード")
            If udt.strTable = "" Then
                lblCond.Text = ""
                Exit Sub
            End If

            Dim strSQL As New System.Text.StringBuilder
            Using cmd As New OracleCommand With {.Connection = mcnnMate}
                If udt.blnHinban Then
                    ' One row is shown per code and product-number pair. min(NM) picks a single
                    ' name when several products share the pair.
                    strSQL.Append("select " & udt.strCD & " as CD, HINBAN, min(NM) as NM")
                Else
                    strSQL.Append("select " & udt.strCD & " as CD, NM")
                End If
                ' The company is always the first condition, and every list is limited to
                ' mintInKaisya.
                strSQL.Append(" from " & udt.strTable & " where KAISYA = :KAISYA")
                cmd.Parameters.Add("KAISYA", mintInKaisya)
                ' For list 13 this adds MAIN = :MAIN, which is bound on the next line.
                If udt.strWhere <> "" Then strSQL.Append(" and " & udt.strWhere)
                If udt.strTable = "SNAME" Then cmd.Parameters.Add("MAIN", mintInMasterSub)
                If udt.strTenpo <> "" Then
                    strSQL.Append(" and " & udt.strTenpo)
                    cmd.Parameters.Add("TENPO", mintIn処理店舗)
                    strCond &= "店舗：" & mintIn処理店舗 & "　"
                End If
                ' A set flag is ignored when the list has no column in strCond1, and then nothing
                ' about it appears in the label.
                If mblnInCond1_Flag AndAlso udt.strCond1 <> "" Then
                    strSQL.Append(" and " & udt.strCond1 & " between :FROM1 and :TO1")
                    cmd.Parameters.Add("FROM1", mlngInCond1_From)
                    cmd.Parameters.Add("TO1", mlngInCond1_To)
                    ' TrimEnd drops a trailing half-width or full-width colon from the caller's
                    ' name, so exactly one full-width colon appears. Example: "部門:" with 10 to 20
                    ' shows 部門：10～20.
                    strCond &= mstrInCond1_Name.TrimEnd(":"c, "："c) & "：" & mlngInCond1_From & "～" & mlngInCond1_To & "　"
                End If
                If mblnInCond2_Flag AndAlso udt.strCond2 <> "" Then
                    strSQL.Append(" and " & udt.strCond2 & " between :FROM2 and :TO2")
                    cmd.Parameters.Add("FROM2", mlngInCond2_From)
                    cmd.Parameters.Add("TO2", mlngInCond2_To)
                    strCond &= mstrInCond2_Name.TrimEnd(":"c, "："c) & "：" & mlngInCond2_From & "～" & mlngInCond2_To
                End If
                ' The grouping must list the same non-aggregated columns as the select built
                ' above.
                If udt.blnHinban Then strSQL.Append(" group by " & udt.strCD & ", HINBAN")
                Select Case udt.intSort
                    ' Sorting by name then code keeps rows with equal names in a fixed order.
                    Case 1 : strSQL.Append(" order by NM, CD")
                    Case 2 : strSQL.Append(" order by CD desc")
                    Case Else : strSQL.Append(" order by CD" & If(udt.blnHinban, ", HINBAN", ""))
                End Select
                ' Trims the full-width separator left after the last condition, or the whole text
                ' when only one condition applied.
                lblCond.Text = strCond.Trim("　"c)

                cmd.CommandText = strSQL.ToString
                Try
                    Using drd As OracleDataReader = cmd.ExecuteReader()
                        While drd.Read()
                            ' CLng requires the code column to be numeric. DBNull.ToString gives
                            ' "", so a NULL name or product number shows blank.
                            dgvList.Rows.Add(CLng(drd("CD")), If(udt.blnHinban, drd("HINBAN").ToString, ""), drd("NM").ToString)
                        End While
                    End Using
                Catch ex As Exception
                    ' Rows already read stay in the grid. The log records the full SQL text.
                    If mobjCmn IsNot Nothing Then mobjCmn.psbログ出力ERR("mfrmMASTER_GET", cmd.CommandText, ex)
                End Try
            End Using
            ' Focus goes to the grid so that arrow keys and Enter work at once.
            dgvList.Focus()
        End Sub

        '選んだ行を返して閉じる
        Private Sub sub決定(ByVal dgvRow As DataGridViewRow)
            ' Happens for Enter on an empty grid. The form stays open and the outputs stay
            ' cleared.
            If dgvRow Is Nothing Then Exit Sub
            With dgvRow
                mlngOutCD = CLng(.Cells("CD").Value)
                ' For product-number lists the code string is the product number, while mlngOutCD
                ' carries the maker or supplier. Example: CD 12 with HINBAN "A-1" gives 12 and
                ' "A-1".
                mstrOutCD = If(dgvList.Columns("HINBAN").Visible, CStr(.Cells("HINBAN").Value), CStr(mlngOutCD))
                mstrOutNM = CStr(.Cells("NM").Value)
            End With
            mblnOutFlag = True
            ' Close on a modal form hides it, and OnVisibleChanged clears outputs only when the
            ' form becomes visible, so these values reach the caller.
            Me.Close()
        End Sub

        Private Sub dgvList_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvList.CellDoubleClick
            ' RowIndex -1 is the header row, so double-clicking the header selects nothing.
            If e.RowIndex >= 0 Then sub決定(dgvList.Rows(e.RowIndex))
        End Sub

        'Enter で決定、Esc で取消
        Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
            ' This runs before the grid handles the key, so Enter selects the current row instead
            ' of moving down. Only the bare keys match here: Shift+Enter has a different keyData
            ' and goes to the grid.
            Select Case keyData
                Case Keys.Enter
                    sub決定(dgvList.CurrentRow)
                    ' Returning True consumes Enter even when no row was chosen.
                    Return True
                Case Keys.Escape
                    ' Set explicitly here, although the value was already False from the last
                    ' showing unless a row had been chosen.
                    mblnOutFlag = False
                    Me.Close()
                    Return True
            End Select
            ' Every other key is passed on to the normal handling.
            Return MyBase.ProcessCmdKey(msg, keyData)
        End Function

    End Class

End Namespace
