Imports Oracle.DataAccess.Client

Namespace Frm選択Base

    ''' <summary>
    ''' 自由選択画面の共通部分（モーダル）。会社のマスターをチェックリストに出し、前回範囲内を
    ''' チェックして表示する。OK でチェックした行を派生画面の結果配列へ渡して閉じる。
    ''' 選択区分 10 は自由選択、11 は連続選択（並びの途中を空けたチェックは OK で受け付けない）。
    ''' 派生画面はマスターの SQL（列 CD, NM）、前回範囲、結果配列だけを持つ。
    ''' </summary>
    Public MustInherit Class mFrm選択Base
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' These are the values Fnc選択区分 returns. Only C_連続選択 changes behaviour, in btnOK_Click, so
        ''' any other value acts as free selection.
        ''' </summary>
        Public Const C_自由選択 As Integer = 10
        Public Const C_連続選択 As Integer = 11

        ''' <summary>
        ''' Set this and mcnnMate before the first show. This object gives the company for the query
        ''' and writes the error log, and mcnnMate runs the list query.
        ''' </summary>
        Public gobjcommDB As clsCommDB.mclsCommDB
        Public mcnnMate As OracleConnection
        Public mstr名称 As String = ""          '画面タイトル（項目名称）
        Public mblnOutFlag As Boolean = False   'True:OK で閉じた

        ''' <summary>
        ''' Row i of this table is item i of lst選択, because the list is filled from these rows in
        ''' order. Derived Sub結果セット methods read rows by checkbox position and rely on this.
        ''' </summary>
        Protected mdtb一覧 As New DataTable     '表示中のマスター（リストと同じ並び）

        Friend WithEvents lst選択 As CheckedListBox
        Friend WithEvents btnOK As Button
        Friend WithEvents btnCancel As Button
        Friend lbl見出し As Label
        Friend lblMsg As Label

        Public Sub New()
            InitializeComponent()
        End Sub

        Private Sub InitializeComponent()
            lbl見出し = New Label With {.Name = "lbl見出し", .Location = New Point(12, 9), .AutoSize = True}
            lst選択 = New CheckedListBox With {.Name = "lst選択", .Location = New Point(12, 28), .Size = New Size(360, 340),
                .CheckOnClick = True, .IntegralHeight = False}
            lblMsg = New Label With {.Name = "lblMsg", .Location = New Point(12, 374), .Size = New Size(360, 18), .ForeColor = Color.Red}
            btnOK = New Button With {.Name = "btnOK", .Text = "OK", .Location = New Point(216, 396), .Width = 75}
            btnCancel = New Button With {.Name = "btnCancel", .Text = "キャンセル", .Location = New Point(297, 396), .Width = 75,
                .DialogResult = DialogResult.Cancel}

            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.ShowInTaskbar = False
            Me.StartPosition = FormStartPosition.CenterParent
            Me.ClientSize = New Size(384, 430)
            Me.CancelButton = btnCancel
            Me.Controls.AddRange(New Control() {lbl見出し, lst選択, lblMsg, btnOK, btnCancel})
        End Sub

        ''' <summary>選択区分（10 自由選択、11 連続選択）。派生画面の mint…選択 を返す。</summary>
        Protected Overridable Function Fnc選択区分() As Integer
            Return C_自由選択
        End Function

        ''' <summary>一覧の SQL（列 CD, NM、並び順どおり）。パラメータは cmd に足す。</summary>
        Protected MustOverride Function Fnc一覧SQL(ByVal cmd As OracleCommand) As String

        ''' <summary>前回範囲内の行なら True（表示時にチェックする）。</summary>
        Protected Overridable Function Fnc前回範囲内(ByVal dr As DataRow) As Boolean
            Return False
        End Function

        ''' <summary>OK 時、リストの各行のチェック（一覧と同じ並び）を結果配列に入れる。</summary>
        Protected Overridable Sub Sub結果セット(ByVal blnSEL() As Boolean)
        End Sub

        ''' <summary>画面タイトル。</summary>
        Protected Overridable Function Fnc名称() As String
            Return mstr名称
        End Function

        ''' <summary>リストの見出し。</summary>
        Protected Overridable Function Fnc見出し() As String
            Return "コード　名称"
        End Function

        ''' <summary>リスト１行の表示。</summary>
        Protected Overridable Function Fnc表示(ByVal dr As DataRow) As String
            Return dr("CD").ToString & "　" & dr("NM").ToString
        End Function

        ''' <summary>会社コード（初期設定の会社）。</summary>
        Protected Function FncKaisya() As Integer
            ' Val reads only the leading number of the setting text, so text without one gives
            ' company 0 rather than an exception.
            Return CInt(Val(gobjcommDB.Xml初期設定.Xml会社))
        End Function

        '同じインスタンスを何度も ShowDialog するので、表示のたびに読み直す
        Protected Overrides Sub OnVisibleChanged(ByVal e As EventArgs)
            ' Reloads only when the form becomes visible, not when it hides. Each ShowDialog on
            ' the same instance therefore shows fresh rows, a cleared message and a reset result
            ' flag.
            If Me.Visible Then
                Sub一覧表示()
            End If
            MyBase.OnVisibleChanged(e)
        End Sub

        Private Sub Sub一覧表示()
            Dim strSQL As String = ""

            ' Reset first, so that Cancel or closing after an earlier OK does not leave the flag
            ' True.
            mblnOutFlag = False
            Me.Text = Fnc名称()
            lbl見出し.Text = Fnc見出し()
            lblMsg.Text = ""
            lst選択.Items.Clear()
            ' A fresh table, so Load does not merge the new rows into those of the previous show.
            mdtb一覧 = New DataTable

            Try
                Using cmd As New OracleCommand With {.Connection = mcnnMate}
                    strSQL = Fnc一覧SQL(cmd)
                    cmd.CommandText = strSQL
                    Using drd As OracleDataReader = cmd.ExecuteReader()
                        mdtb一覧.Load(drd)
                    End Using
                End Using
            Catch ex As Exception
                ' On failure the error is logged with the SQL text and the dialog still opens,
                ' without a message to the user. The list then shows only the rows Load had taken.
                gobjcommDB.psbログ出力ERR(Me.GetType.Name, strSQL, ex)
            End Try

            For Each dr As DataRow In mdtb一覧.Rows
                ' The second argument sets each row's initial check state from the derived range
                ' test.
                lst選択.Items.Add(Fnc表示(dr), Fnc前回範囲内(dr))
            Next
        End Sub

        Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
            ' One flag per item. With an empty list the bound is -1, which gives an empty array.
            Dim blnSEL(lst選択.Items.Count - 1) As Boolean
            Dim intFirst As Integer = -1
            Dim intLast As Integer = -1
            Dim intCnt As Integer = 0

            ' One pass records the first and last checked index and the number checked.
            For i As Integer = 0 To blnSEL.Length - 1
                blnSEL(i) = lst選択.GetItemChecked(i)
                If blnSEL(i) Then
                    If intFirst < 0 Then intFirst = i
                    intLast = i
                    intCnt += 1
                End If
            Next

            '連続選択：最初から最後のチェックまで空きがあってはいけない
            If Fnc選択区分() = C_連続選択 AndAlso intCnt > 0 AndAlso intLast - intFirst + 1 <> intCnt Then
                lblMsg.Text = "連続した範囲を選択してください。"
                Exit Sub
            End If

            ' Results are copied before the flag is set. Setting DialogResult then closes the
            ' modal form.
            Sub結果セット(blnSEL)
            mblnOutFlag = True
            Me.DialogResult = DialogResult.OK
        End Sub

    End Class

End Namespace
