''' <summary>
''' Drives NnsTextBox and cntFkeyPanel directly, without a form. TestBox feeds text and keystrokes
''' through the control's own focus-loss and key-press handlers. NnsErrValue is each box's result of
''' the leave check, and the shared NnsErrValueSh is set or cleared with it. The panel test records
''' the numbers raised by cntFkey_Down.
''' </summary>
Public Class ControlTests

    ''' <summary>フォーカス離脱と文字入力を本物の処理に通すための箱</summary>
    Private Class TestBox
        Inherits NnsTextBox.NnsTextBox

        Public Sub LeaveWith(ByVal strText As String)
            Text = strText
            OnLostFocus(EventArgs.Empty)
        End Sub

        Public Sub Type(ByVal ch As Char)
            Dim e As New KeyPressEventArgs(ch)
            ' The caret goes to the end so the key handler judges the character as appended; if
            ' the handler sets Handled, AppendText is skipped, as a real TextBox would drop the
            ' key.
            SelectionStart = Text.Length
            OnKeyPress(e)
            If Not e.Handled Then AppendText(ch)
        End Sub
    End Class

    <Fact>
    Public Sub Byte_limit_counts_Shift_JIS_bytes()
        Dim txt As New TestBox With {.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.Text_Mode, .NnsMaxByte = 4}
        ' Byte counts follow Shift_JIS: half-width kana take one byte each and full-width kana
        ' two, so アイウ is 6 bytes against a limit of 4.
        txt.LeaveWith("ｱｲｳｴ")               '半角カナ 4バイト
        Assert.False(txt.NnsErrValue)
        txt.LeaveWith("アイウ")             '全角 6バイト
        Assert.True(txt.NnsErrValue)
        Assert.True(NnsTextBox.NnsTextBox.NnsErrValueSh)

        txt.Text = "ｱｲｳ"
        txt.Type("ア"c)                 '5バイトになるので入らない
        txt.Type("ｴ"c)
        Assert.Equal("ｱｲｳｴ", txt.Text)
    End Sub

    <Fact>
    Public Sub Numbers_outside_the_range_set_the_error_flag_after_leaving()
        Dim txt As New TestBox With {.NnsMaxByte = 4, .NnsMaxValue = 10 ^ 4 - 1}
        txt.LeaveWith("-5")
        Assert.True(txt.NnsErrValue)
        txt.LeaveWith("12a")
        Assert.True(txt.NnsErrValue)
        txt.LeaveWith("42")
        Assert.False(txt.NnsErrValue)
        Assert.False(NnsTextBox.NnsTextBox.NnsErrValueSh)

        Dim tim As New TestBox With {.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.Time_Mode, .NnsFormat = "00:00", .NnsMaxValue = 9999}
        tim.LeaveWith("930")
        Assert.Equal("09:30", tim.Text)
        Assert.False(tim.NnsErrValue)
        ' 975 is within NnsMaxValue, so the error comes from 75 not being a valid minute.
        tim.LeaveWith("975")
        Assert.True(tim.NnsErrValue)
    End Sub

    <Fact>
    Public Sub No_check_while_the_shared_exit_check_is_off()
        Dim txt As New TestBox With {.NnsMaxValue = 99}
        NnsTextBox.NnsTextBox.NnsExitCheckSh = False     'マウスがF1の上
        Try
            txt.LeaveWith("500")
            Assert.False(txt.NnsErrValue)
        Finally
            ' NnsExitCheckSh is Shared, so it is restored in Finally to keep other tests from
            ' running with the check off.
            NnsTextBox.NnsTextBox.NnsExitCheckSh = True
        End Try
        txt.LeaveWith("500")
        Assert.True(txt.NnsErrValue)
    End Sub

    <Fact>
    Public Sub Keyboard_Fkey_raises_Down_only_when_the_key_is_on()
        Dim pnl As New cntFkeyPanel.cntFkeyPanel()
        Dim lst As New List(Of Integer)
        AddHandler pnl.cntFkey_Down, Sub(n) lst.Add(n)
        pnl.mcntFPintF_FUNC(1) = True
        pnl.mcntFPintF_FUNC(13) = True
        ' Display 1 is the plain key row; after display 2, the same button number 1 is reported as
        ' 13.
        pnl.cntsubFP_Disp(1)

        ' Key 5 was never switched on, so no event is raised.
        pnl.cntFkey_Down_Chk(5)
        Assert.Empty(lst)
        pnl.cntFkey_Down_Chk(1)
        pnl.cntsubFP_Disp(2)            'Shift中: F1 は F13
        pnl.cntFkey_Down_Chk(1)
        Assert.Equal({1, 13}, lst)
    End Sub

End Class
