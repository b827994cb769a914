Namespace cntFkeyPanel

    ''' <summary>
    ''' ファンクションキーパネル。メッセージ行と12個のボタン（通常F1～F12、Shift中はF13～F24）。
    ''' </summary>
    Public Class cntFkeyPanel
        Inherits UserControl

        ''' <summary>ボタンのクリック、または使用可のキー入力（n = 1～24）</summary>
        Public Event cntFkey_Down(ByVal e As Integer)
        ''' <summary>ボタンへのマウス出入り（True:入った False:出た, n = 1～24）</summary>
        Public Event cntFkey_Mouse(ByVal e As Boolean, ByVal intI As Integer)

        ''' <summary>キーごとの使用可否（1～24）</summary>
        Public mcntFPintF_FUNC(24) As Boolean
        ''' <summary>メッセージ行の文字</summary>
        Public mcntFPstrMsg As String = ""

        ''' <summary>
        ''' Index 0 is unused. The buttons sit at 1 to 12 so that the slot number matches the key
        ''' number before the shift is added.
        ''' </summary>
        Private ReadOnly mbtnKey(12) As Button
        Private ReadOnly mlblMsg As New Label()
        Private mintShift As Integer = 0    '表示中の組（0:F1～F12, 12:F13～F24）

        Public Sub New()
            mlblMsg.ForeColor = Color.Red
            mlblMsg.TextAlign = ContentAlignment.MiddleLeft
            Controls.Add(mlblMsg)
            For i As Integer = 1 To 12
                Dim btn As New Button()
                ' Tag keeps the slot number 1 to 12. FncKeyNo adds mintShift when an event fires,
                ' so the same buttons report F13 to F24 while the Shift set is shown.
                btn.Tag = i
                ' Keeps the buttons out of the Tab order, so keyboard focus stays on the host
                ' form's own controls.
                btn.TabStop = False
                AddHandler btn.Click, AddressOf subButton_Click
                AddHandler btn.MouseEnter, AddressOf subButton_MouseEnter
                AddHandler btn.MouseLeave, AddressOf subButton_MouseLeave
                mbtnKey(i) = btn
                Controls.Add(btn)
            Next
            ' The buttons already exist at this point, so the resize this triggers lays them out.
            ' The guard in OnResize covers any resize that happens before the loop.
            Size = New Size(1000, 70)
            ' All entries of mcntFPintF_FUNC start as False, so every button starts disabled until
            ' the caller sets flags and calls cntsubFP_Disp again.
            cntsubFP_Disp(1)
        End Sub

        ''' <summary>
        ''' 表示更新。1:通常の組 2:Shiftの組 5:メッセージ行のみ。どの場合もメッセージ行は mcntFPstrMsg を出す。
        ''' </summary>
        Public Sub cntsubFP_Disp(ByVal intMode As Integer)
            ' Mode 5, or any value other than 1 or 2, skips this block and leaves the captions,
            ' the enabled states and mintShift as they were.
            If intMode = 1 OrElse intMode = 2 Then
                ' Example: mode 2 sets mintShift to 12, so button 1 shows F13 and takes its
                ' enabled state from mcntFPintF_FUNC(13).
                mintShift = If(intMode = 2, 12, 0)
                For i As Integer = 1 To 12
                    mbtnKey(i).Text = "F" & (i + mintShift)
                    ' Enabled is copied only here. Changing mcntFPintF_FUNC later has no effect on
                    ' the buttons until the next cntsubFP_Disp(1) or cntsubFP_Disp(2).
                    mbtnKey(i).Enabled = mcntFPintF_FUNC(i + mintShift)
                Next
            End If
            mlblMsg.Text = mcntFPstrMsg
        End Sub

        ''' <summary>
        ''' キーボードのファンクションキー（1～12、Shiftの組を表示中なら+12）。使用可のときだけ cntFkey_Down を起こす。
        ''' </summary>
        Public Sub cntFkey_Down_Chk(ByVal intKey As Integer)
            ' Example: with the Shift set shown, key 3 becomes 15. Values from 13 to 24 pass
            ' through unchanged, and 0 or values above 24 are dropped on the next line.
            If intKey >= 1 AndAlso intKey <= 12 Then intKey += mintShift
            If intKey < 1 OrElse intKey > 24 Then Exit Sub
            ' Clicks do not check this array again. A disabled button raises no Click, so the
            ' click path depends on the Enabled state set in cntsubFP_Disp.
            If mcntFPintF_FUNC(intKey) Then RaiseEvent cntFkey_Down(intKey)
        End Sub

        Private Function FncKeyNo(ByVal sender As Object) As Integer
            Return CInt(DirectCast(sender, Button).Tag) + mintShift
        End Function

        Private Sub subButton_Click(ByVal sender As Object, ByVal e As EventArgs)
            RaiseEvent cntFkey_Down(FncKeyNo(sender))
        End Sub

        Private Sub subButton_MouseEnter(ByVal sender As Object, ByVal e As EventArgs)
            RaiseEvent cntFkey_Mouse(True, FncKeyNo(sender))
        End Sub

        Private Sub subButton_MouseLeave(ByVal sender As Object, ByVal e As EventArgs)
            RaiseEvent cntFkey_Mouse(False, FncKeyNo(sender))
        End Sub

        Protected Overrides Sub OnResize(ByVal e As EventArgs)
            MyBase.OnResize(e)
            ' OnResize can run before the constructor has built the buttons. In that case there is
            ' nothing to lay out yet.
            If mbtnKey(1) Is Nothing Then Exit Sub
            '上にメッセージ行、下にボタンを横一列
            Dim intW As Integer = Math.Max((ClientSize.Width - 4) \ 12, 10)
            ' 28 pixels are kept above the buttons for the message row. Example: a height of 70
            ' leaves buttons 42 pixels high.
            Dim intH As Integer = Math.Max(ClientSize.Height - 28, 10)
            mlblMsg.SetBounds(2, 2, ClientSize.Width - 4, 24)
            For i As Integer = 1 To 12
                mbtnKey(i).SetBounds(2 + (i - 1) * intW, 28, intW - 2, intH)
            Next
        End Sub

    End Class

End Namespace
