Imports Oracle.DataAccess.Client

Namespace FrmMT2_SYOHN_GET

    ''' <summary>
    ''' 店舗の商品検索（MATE 2、モーダル）。会社 mintInKaisya・店舗 mintInTenpo の商品（TENPO 0 の全店共通を含む）を出す。
    ''' ダブルクリック・Enter で mblnOutFlag = True と mlngOutCD / mstrOutNM を返して閉じる。
    ''' Esc・閉じるでは mblnOutFlag = False。
    ''' </summary>
    Public Class mFrmMT2_SYOHN_GET
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Must be set and open before the form is shown, because the list query runs on it as soon
        ''' as the form becomes visible.
        ''' </summary>
        Public mcnnMate As OracleConnection
        ''' <summary>
        ''' May be Nothing. A failed query is then not logged, and the list is simply empty.
        ''' </summary>
        Public mobjCmn As clsCommDB.mclsCommDB

        Public mintInKaisya As Integer          '会社コード
        Public mintInTenpo As Integer           '店舗コード

        Public mblnOutFlag As Boolean           'True=選択された
        Public mlngOutCD As Long                '商品コード
        Public mstrOutNM As String = ""         '商品名

        Private WithEvents dgvList As DataGridView
        Private lblCond As Label

        Public Sub New()
            InitializeComponent()
        End Sub

        Private Sub InitializeComponent()
            lblCond = New Label With {.Dock = DockStyle.Top, .Height = 24, .TextAlign = ContentAlignment.MiddleLeft}
            dgvList = New DataGridView With {
                .Dock = DockStyle.Fill, .ReadOnly = True, .MultiSelect = False,
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect,
                .AllowUserToAddRows = False, .AllowUserToDeleteRows = False, .AllowUserToResizeRows = False,
                .RowHeadersVisible = False, .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill}
            dgvList.Columns.Add("CD", "商品コード")
            dgvList.Columns.Add("NM", "商品名")
            dgvList.Columns("CD").FillWeight = 40

            Me.Text = "商品検索"
            Me.FormBorderStyle = FormBorderStyle.SizableToolWindow
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.ShowInTaskbar = False
            Me.StartPosition = FormStartPosition.CenterParent
            Me.ClientSize = New Size(420, 460)
            Me.Controls.Add(dgvList)
            Me.Controls.Add(lblCond)
        End Sub

        '表示のたびに結果を消して一覧を読み直す
        Protected Overrides Sub OnVisibleChanged(ByVal e As EventArgs)
            ' Runs on every show, reading mintInKaisya and mintInTenpo at that moment. Set both
            ' before each ShowDialog, because a reused instance lists whatever they hold then.
            If Me.Visible Then
                mblnOutFlag = False
                mlngOutCD = 0
                mstrOutNM = ""
                sub一覧表示()
            End If
            MyBase.OnVisibleChanged(e)
        End Sub

        Private Sub sub一覧表示()
            ' Both TENPO 0 and the given store match, so the shared items and the store's own
            ' items are listed together, merged in CD order.
            Dim strSQL As String = "select CD, NM from SYOHN where KAISYA = :KAISYA and TENPO in (0, :TENPO) and DELDATE = 0 order by CD"

            lblCond.Text = "店舗：" & mintInTenpo
            ' Clearing before the query means a failure leaves an empty or partial grid, never the
            ' previous store's rows.
            dgvList.Rows.Clear()
            Try
                ' The parameters are added in the order their placeholders appear. That matters
                ' because OracleCommand binds by position unless BindByName is set.
                Using cmd As New OracleCommand(strSQL, mcnnMate)
                    cmd.Parameters.Add("KAISYA", mintInKaisya)
                    cmd.Parameters.Add("TENPO", mintInTenpo)
                    Using drd As OracleDataReader = cmd.ExecuteReader()
                        While drd.Read()
                            ' CD is stored as a Long, so sub決定 reads it back with CLng unchanged.
                            dgvList.Rows.Add(CLng(drd("CD")), drd("NM").ToString)
                        End While
                    End Using
                End Using
            Catch ex As Exception
                ' The error is only logged with the form name and the SQL. The form stays open
                ' with whatever rows were read before the failure.
                If mobjCmn IsNot Nothing Then mobjCmn.psbログ出力ERR("mFrmMT2_SYOHN_GET", strSQL, ex)
            End Try
            ' Focus goes to the grid so arrow keys move the current row that Enter returns.
            dgvList.Focus()
        End Sub

        '選んだ行を返して閉じる
        Private Sub sub決定(ByVal dgvRow As DataGridViewRow)
            ' CurrentRow is Nothing when the grid has no rows, so Enter on an empty list does
            ' nothing and the form stays open.
            If dgvRow Is Nothing Then Exit Sub
            mlngOutCD = CLng(dgvRow.Cells("CD").Value)
            mstrOutNM = CStr(dgvRow.Cells("NM").Value)
            mblnOutFlag = True
            Me.Close()
        End Sub

        Private Sub dgvList_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvList.CellDoubleClick
            ' RowIndex is -1 for a double click on the column header, which is ignored.
            If e.RowIndex >= 0 Then sub決定(dgvList.Rows(e.RowIndex))
        End Sub

        'Enter で決定、Esc で取消
        Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
            Select Case keyData
                Case Keys.Enter
                    sub決定(dgvList.CurrentRow)
                    Return True
                Case Keys.Escape
                    mblnOutFlag = False
                    Me.Close()
                    Return True
            End Select
            Return MyBase.ProcessCmdKey(msg, keyData)
        End Function

    End Class

End Namespace
