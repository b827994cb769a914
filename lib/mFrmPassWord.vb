Namespace cls共通

    ''' <summary>
    ''' パスワード入力画面（モーダル）。OK（Enter）で入力値を mintPassWord に入れて閉じる。
    ''' キャンセル（Esc）・数字以外の入力では mintPassWord は 0。
    ''' </summary>
    Public Class mFrmPassWord
        Inherits System.Windows.Forms.Form

        Public mintPassWord As Integer      '入力されたパスワード

        Friend WithEvents txtPassWord As TextBox
        Friend WithEvents btnOK As Button
        Friend WithEvents btnCancel As Button
        Friend lblPassWord As Label

        Public Sub New()
            InitializeComponent()
        End Sub

        Private Sub InitializeComponent()
            lblPassWord = New Label With {.Text = "パスワード", .Location = New Point(12, 15), .AutoSize = True}
            txtPassWord = New TextBox With {.Location = New Point(90, 12), .Width = 120, .PasswordChar = "*"c, .MaxLength = 9}
            btnOK = New Button With {.Text = "OK", .Location = New Point(54, 45), .Width = 75}
            btnCancel = New Button With {.Text = "キャンセル", .Location = New Point(135, 45), .Width = 75, .DialogResult = DialogResult.Cancel}

            Me.Text = "パスワード入力"
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.ShowInTaskbar = False
            Me.StartPosition = FormStartPosition.CenterParent
            Me.ClientSize = New Size(224, 80)
            Me.AcceptButton = btnOK
            Me.CancelButton = btnCancel
            Me.Controls.AddRange(New Control() {lblPassWord, txtPassWord, btnOK, btnCancel})
        End Sub

        '表示のたびに前回の入力を消す（同じインスタンスを何度も ShowDialog する）
        Protected Overrides Sub OnVisibleChanged(ByVal e As EventArgs)
            ' Visible turns True on each ShowDialog, so the old value and text are cleared before
            ' the user can type.
            If Me.Visible Then
                mintPassWord = 0
                txtPassWord.Text = ""
                txtPassWord.Focus()
            End If
            MyBase.OnVisibleChanged(e)
        End Sub

        Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
            ' MaxLength 9 keeps any digit string within Integer range; empty or non-digit text
            ' yields 0, the same value Cancel leaves.
            If Not Integer.TryParse(txtPassWord.Text, mintPassWord) Then
                mintPassWord = 0
            End If
            ' Setting DialogResult on a modal form closes it and returns OK from ShowDialog.
            Me.DialogResult = DialogResult.OK
        End Sub

    End Class

End Namespace
