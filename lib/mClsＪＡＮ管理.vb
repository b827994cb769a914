Namespace cls共通

    ''' <summary>
    ''' JAN 管理：顧客ラベル（先頭が顧客ラベルコードの JAN13）から顧客コードを取り出す。
    ''' </summary>
    Public Class mClsＪＡＮ管理

        Public mlngInJAN As Long                '入力コード
        Public mlngOutJAN As Long               '出力コード（顧客コード）
        Public mblnJAN_Check As Boolean         'True=チェックデジットを検査する
        Public mintKYAKU_Label_CD As Integer    '顧客ラベルの先頭コード（例 29）

        ''' <summary>
        ''' mlngInJAN が顧客ラベル（13 桁、先頭が mintKYAKU_Label_CD、正しいチェックデジット）なら
        ''' 先頭コードとチェックデジットの間の数字を顧客コードとして mlngOutJAN に入れて True。
        ''' それ以外は False で、mlngOutJAN は入力のまま。
        ''' </summary>
        Public Function Fnc顧客ラベル処理() As Boolean
            Dim strJAN As String = CStr(mlngInJAN)
            Dim strLabel As String = CStr(mintKYAKU_Label_CD)

            ' Copying the input first means each False return leaves the input code in mlngOutJAN.
            mlngOutJAN = mlngInJAN

            ' The length test is on the decimal text of a Long, which has no leading zeros, so a
            ' code starting with 0 never counts as 13 digits.
            If mintKYAKU_Label_CD <= 0 OrElse strJAN.Length <> 13 OrElse Not strJAN.StartsWith(strLabel) Then
                Return False
            End If
            If mblnJAN_Check AndAlso FncCheckDigit(strJAN.Substring(0, 12)) <> CInt(strJAN.Substring(12, 1)) Then
                Return False
            End If
            If strLabel.Length >= 12 Then
                Return False
            End If

            ' Example with label 29: 2912345678906 keeps the ten digits between 29 and the check
            ' digit, giving 1234567890.
            mlngOutJAN = CLng(strJAN.Substring(strLabel.Length, 12 - strLabel.Length))
            Return True
        End Function

        ''' <summary>JAN のチェックデジット（モジュラス10 ウェイト3・1、右から 3 を掛ける）</summary>
        Private Shared Function FncCheckDigit(ByVal strBody As String) As Integer
            Dim intSum As Integer = 0
            Dim intWeight As Integer = 3
            For intIndex As Integer = strBody.Length - 1 To 0 Step -1
                intSum += CInt(strBody.Substring(intIndex, 1)) * intWeight
                ' 4 minus the weight alternates 3 and 1, so the rightmost body digit gets 3.
                intWeight = 4 - intWeight
            Next
            ' A sum of 57 gives (10 - 7) Mod 10 = 3; a sum ending in 0 gives 10 Mod 10 = 0.
            Return (10 - intSum Mod 10) Mod 10
        End Function

    End Class

End Namespace
