Namespace WelvolorTextBox

    ''' <summary>
    ''' NnsTextBox の別名（同じ入力チェック付きテキストボックス）。
    ''' </summary>
    Public Class WelvolorTextBox
        Inherits NnsTextBox.NnsTextBox
    End Class

End Namespace
