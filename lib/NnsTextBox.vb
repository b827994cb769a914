Imports System.Globalization
Imports System.Text

Namespace NnsTextBox

    ''' <summary>
    ''' 入力チェック付きテキストボックス。フォーカスが外れた時に入力規則をチェックし、
    ''' 結果を NnsErrValue（このボックス）と NnsErrValueSh（最後にチェックしたボックス）に置く。
    ''' </summary>
    Public Class NnsTextBox
        Inherits TextBox

        ''' <summary>入力モード（許す文字・チェック・書式の種類）</summary>
        Public Enum USE_MODE
            Num_Mode = 0    '数値（コード）
            Text_Mode = 1   '文字
            ''' <summary>
            ''' Keys are limited to digits and slash, but the exit check parses the digits as one
            ''' number.
            ''' </summary>
            Date_Mode = 2   '日付（数字と /）
            ''' <summary>
            ''' Time is entered as hhmm digits. 2359 passes and 2360 fails in FncExitCheck.
            ''' </summary>
            Time_Mode = 3   '時間（数字と :、時 0～23・分 0～59）
        End Enum

        ''' <summary>文字モード（文字入力時の変換）</summary>
        Public Enum CHAR_MODE
            NONE = 0        '変換なし
            UPPER = 1       '大文字
            LOWER = 2       '小文字
        End Enum

        ''' <summary>最後にチェックしたボックスがエラーならTrue（全ボックス共通）</summary>
        Public Shared NnsErrValueSh As Boolean = False
        ''' <summary>Falseの間はどのボックスもフォーカス離脱時のチェックをしない（全ボックス共通）</summary>
        Public Shared NnsExitCheckSh As Boolean = True

        Public NnsMode As USE_MODE = USE_MODE.Num_Mode
        Public NnsCharMode As CHAR_MODE = CHAR_MODE.NONE
        ''' <summary>空でなければ、入力できる文字はこの中の文字だけ</summary>
        Public NnsOnlyChar As String = ""
        ''' <summary>最大バイト数（Shift_JIS、書式記号を除く）。0は制限なし</summary>
        Public NnsMaxByte As Integer = 0
        ''' <summary>数値の上限・下限（両方0ならチェックなし）</summary>
        Public NnsMaxValue As Decimal = 0
        ''' <summary>
        ''' The range applies only when either bound is non-zero. With both at 0, any value passes.
        ''' </summary>
        Public NnsMinValue As Decimal = 0
        ''' <summary>小数桁数</summary>
        Public NnsDecimal As Integer = 0
        ''' <summary>マイナス入力可</summary>
        Public Nnsﾏｲﾅｽ As Boolean = False
        ''' <summary>チェック後の表示書式（Format の書式、文字モード以外）</summary>
        Public NnsFormat As String = ""
        ''' <summary>空のまま抜けた時に入れる値</summary>
        Public NnsDefault As String = ""
        ''' <summary>
        ''' Whole text is selected on focus. NnsNextFocus makes Enter move to the next control.
        ''' </summary>
        Public NnsSelAll As Boolean = True
        Public NnsNextFocus As Boolean = True
        ''' <summary>入力エラー時に出す案内</summary>
        Public NnsMsg As String = ""
        ''' <summary>
        ''' Written by each exit check. It keeps its last value while checks are turned off.
        ''' </summary>
        Public NnsErrValue As Boolean = False
        ''' <summary>
        ''' This and the shared NnsExitCheckSh must both be True for the exit check to run.
        ''' </summary>
        Public NnsExitCheck As Boolean = True

        ''' <summary>
        ''' Shared encoder for byte counts, in which a full-width character counts as two bytes.
        ''' </summary>
        Private Shared ReadOnly mSJIS As Encoding = Encoding.GetEncoding(932)
        ''' <summary>
        ''' One tooltip shared by all boxes shows the error messages.
        ''' </summary>
        Private Shared ReadOnly mTip As New ToolTip()

        Protected Overrides Sub OnGotFocus(ByVal e As EventArgs)
            MyBase.OnGotFocus(e)
            If NnsSelAll Then SelectAll()
        End Sub

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            'フォームのKeyDown（コピー指定など）を先に通してから次へ移動
            MyBase.OnKeyDown(e)
            ' If any handler set Handled, Enter is left alone and focus does not move.
            If e.KeyCode = Keys.Enter AndAlso NnsNextFocus AndAlso Not e.Handled Then
                e.Handled = True
                e.SuppressKeyPress = True
                ' The arguments mean forward, tab stops only, nested controls, and wrap. After the
                ' last control, focus goes back to the first.
                If Parent IsNot Nothing Then Parent.SelectNextControl(Me, True, True, True, True)
            End If
        End Sub

        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            ' Control characters such as Backspace pass unchecked. Text pasted with Ctrl+V is
            ' therefore not filtered here and is only checked when focus leaves.
            If e.Handled OrElse Char.IsControl(e.KeyChar) Then Exit Sub

            Dim ch As Char = e.KeyChar
            ' Conversion comes before the checks, so the allowed-character and byte tests see the
            ' converted character.
            If NnsCharMode = CHAR_MODE.UPPER Then ch = Char.ToUpper(ch)
            If NnsCharMode = CHAR_MODE.LOWER Then ch = Char.ToLower(ch)

            If Not FncCharOK(ch) Then
                e.Handled = True
                Exit Sub
            End If

            '入力後の文字列がバイト数を超えるなら受け付けない
            Dim strNew As String = Text.Remove(SelectionStart, SelectionLength).Insert(SelectionStart, ch)
            ' Format symbols are stripped first, so "2024/01" counts as 6 bytes, not 7.
            If NnsMaxByte > 0 AndAlso mSJIS.GetByteCount(FncStrip(strNew)) > NnsMaxByte Then
                e.Handled = True
                Exit Sub
            End If

            ' When case conversion changed the character, the original key is cancelled and the
            ' converted one is typed over the selection instead.
            If ch <> e.KeyChar Then
                e.Handled = True
                SelectedText = ch
            End If
        End Sub

        Protected Overrides Sub OnLostFocus(ByVal e As EventArgs)
            'チェックしてからフォームのLostFocusへ渡す
            If NnsExitCheck AndAlso NnsExitCheckSh Then
                ' The shared flag is updated too, so a form can read the outcome of whichever box
                ' was checked last.
                NnsErrValue = Not FncExitCheck()
                NnsErrValueSh = NnsErrValue
                If NnsErrValue Then subErrShow()
            End If
            MyBase.OnLostFocus(e)
        End Sub

        ''' <summary>モードごとに入力できる文字か</summary>
        Private Function FncCharOK(ByVal ch As Char) As Boolean
            ' A non-empty NnsOnlyChar replaces the mode rules entirely, even allowing characters
            ' the mode would refuse.
            If NnsOnlyChar <> "" Then Return NnsOnlyChar.IndexOf(ch) >= 0
            Dim blnDigit As Boolean = (ch >= "0"c AndAlso ch <= "9"c)
            Select Case NnsMode
                Case USE_MODE.Text_Mode
                    Return True
                Case USE_MODE.Date_Mode
                    Return blnDigit OrElse ch = "/"c
                Case USE_MODE.Time_Mode
                    Return blnDigit OrElse ch = ":"c
                Case Else
                    ' A minus or point may be typed at any position. Only the exit check's parse
                    ' rejects a misplaced one.
                    Return blnDigit OrElse (ch = "-"c AndAlso Nnsﾏｲﾅｽ) OrElse (ch = "."c AndAlso NnsDecimal > 0)
            End Select
        End Function

        ''' <summary>書式記号（/ : ,）を除いた中身。文字モードはそのまま</summary>
        Private Function FncStrip(ByVal str As String) As String
            If NnsMode = USE_MODE.Text_Mode Then Return str
            ' Commas are removed as well, so a number shown as "1,234" parses again when focus
            ' leaves a second time.
            Return str.Replace("/", "").Replace(":", "").Replace(",", "")
        End Function

        ''' <summary>
        ''' フォーカス離脱時のチェック。空は正常（NnsDefault があれば入れる）。
        ''' 正常なら文字変換・書式を掛けて True を返す。
        ''' </summary>
        Private Function FncExitCheck() As Boolean
            ' Empty text is always valid, even with a range set, and the default value is inserted
            ' without being checked.
            If Text = "" Then
                If NnsDefault <> "" Then Text = NnsDefault
                Return True
            End If

            If NnsCharMode = CHAR_MODE.UPPER Then Text = Text.ToUpper()
            If NnsCharMode = CHAR_MODE.LOWER Then Text = Text.ToLower()

            Dim strCore As String = FncStrip(Text)
            If NnsMaxByte > 0 AndAlso mSJIS.GetByteCount(strCore) > NnsMaxByte Then Return False
            ' Text mode stops after case conversion and the byte check.
            If NnsMode = USE_MODE.Text_Mode Then Return True

            '数値チェック
            Dim decValue As Decimal
            ' Only a leading sign and a point are allowed, so "5-" fails. Separators were already
            ' stripped.
            If Not Decimal.TryParse(strCore, NumberStyles.AllowLeadingSign Or NumberStyles.AllowDecimalPoint, CultureInfo.InvariantCulture, decValue) Then Return False
            If decValue < 0 AndAlso Not Nnsﾏｲﾅｽ Then Return False
            ' Counts digits after the point. "1.234" with NnsDecimal 2 gives 5-1-1=3, which is
            ' more than 2, so it fails.
            If strCore.Contains(".") AndAlso strCore.Length - strCore.IndexOf(".") - 1 > NnsDecimal Then Return False
            If Not (NnsMaxValue = 0 AndAlso NnsMinValue = 0) Then
                If decValue < NnsMinValue OrElse decValue > NnsMaxValue Then Return False
            End If
            If NnsMode = USE_MODE.Time_Mode Then
                ' Integer division splits hours and minutes. 1345 gives 13 and 45. 960 gives 9 and
                ' 60 and fails. "12:30" reaches here as 1230.
                If decValue \ 100 > 23 OrElse decValue Mod 100 > 59 Then Return False
            End If

            '日付を / 付きや短く入れた時は書式を掛けない（短い年月の補い、日付のチェックと整形はフォーム側）
            If NnsMode = USE_MODE.Date_Mode AndAlso (Text.Contains("/") OrElse strCore.Length < FncStrip(NnsFormat).Length) Then Return True
            ' Formats the parsed value, so leading zeros and separators come from the pattern, not
            ' from the input.
            If NnsFormat <> "" Then Text = Format(decValue, NnsFormat)
            Return True
        End Function

        ''' <summary>エラー時：音を鳴らし、案内を出してフォーカスを戻す</summary>
        Private Sub subErrShow()
            Beep()
            ' The beep sounds even without a window handle. The tooltip and refocus need one.
            If Not IsHandleCreated Then Exit Sub
            If NnsMsg <> "" Then mTip.Show(NnsMsg, Me, 0, Height, 3000)
            ' Deferred until the current focus change completes. Calling Focus directly inside
            ' LostFocus would compete with the move in progress.
            BeginInvoke(New MethodInvoker(Sub()
                                              Focus()
                                              SelectAll()
                                          End Sub))
        End Sub

    End Class

End Namespace
