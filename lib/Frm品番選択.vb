Imports Oracle.DataAccess.Client

Namespace Frm品番選択

    ''' <summary>
    ''' 品番の自由選択画面。削除されていない商品の品番を、メーカー（名称マスター 999-330 の VALUE1 が 1 なら
    ''' 仕入先）の範囲 mintMaker_S～E（両方 0 なら全部）で出し、前回範囲 mstrHinban_S～E をチェックする。
    ''' OK で全行とそのチェックを mudtHINBAN_SET（mintHINBAN_Max 件）に返す。
    ''' </summary>
    Public Class mFrm品番選択
        Inherits Frm選択Base.mFrm選択Base

        ''' <summary>
        ''' One entry per (maker or supplier, 品番) line. The maker or supplier code itself is not
        ''' kept.
        ''' </summary>
        Public Structure udtHINBAN_SET
            Public blnHSEL As Boolean
            Public strHINBAN As String
            Public strHNM As String
        End Structure

        Public mint品番選択 As Integer          '10 自由選択、11 連続選択
        Public mstr品番名称 As String = ""      '画面タイトル
        Public mstrメーカー名称 As String = ""  'メーカー（仕入先）列の見出し
        Public mintMaker_S As Integer           'メーカー（仕入先）範囲
        Public mintMaker_E As Integer
        Public mstrHinban_S As String = ""      '前回範囲
        Public mstrHinban_E As String = ""
        Public mintHINBAN_Max As Integer
        Public mudtHINBAN_SET() As udtHINBAN_SET

        Protected Overrides Function Fnc選択区分() As Integer
            Return mint品番選択
        End Function

        Protected Overrides Function Fnc名称() As String
            ' The window title comes from the caller through mstr品番名称.
            Return mstr品番名称
        End Function

        Protected Overrides Function Fnc見出し() As String
            Return mstrメーカー名称 & "　品番　名称"
        End Function

        Protected Overrides Function Fnc一覧SQL(ByVal cmd As OracleCommand) As String
            Dim strKey As String = "MAKER"
            Dim strSQL As String

            'メーカー仕入先データ使用方法（1:品番は仕入先ごと）
            Using cmdOpt As New OracleCommand("SELECT VALUE1 FROM SNAME WHERE KAISYA = :KAISYA AND MAIN = 999 AND SUB = 330", mcnnMate)
                ' ExecuteScalar gives Nothing when no option row exists and DBNull when VALUE1 is
                ' null. Both cases, and any value other than 1, keep MAKER.
                cmdOpt.Parameters.Add("KAISYA", FncKaisya())
                Dim objOpt As Object = cmdOpt.ExecuteScalar()
                If objOpt IsNot Nothing AndAlso Not IsDBNull(objOpt) AndAlso CInt(objOpt) = 1 Then strKey = "SIIRE"
            End Using

            ' strKey is only ever "MAKER" or "SIIRE", and either is renamed MAKER, so Fnc表示 reads
            ' the same column in both cases. TRIM and LENGTH leave out blank 品番.
            strSQL = "SELECT " & strKey & " AS MAKER, HINBAN AS CD, MIN(NM) AS NM FROM SYOHN" &
                     " WHERE KAISYA = :KAISYA AND DELDATE = 0 AND LENGTH(TRIM(HINBAN)) > 0"
            cmd.Parameters.Add("KAISYA", FncKaisya())
            ' Filters on whichever column strKey names, inclusive at both ends, when either end is
            ' nonzero.
            If mintMaker_S <> 0 OrElse mintMaker_E <> 0 Then
                strSQL &= " AND " & strKey & " BETWEEN :MAKER_S AND :MAKER_E"
                cmd.Parameters.Add("MAKER_S", mintMaker_S)
                cmd.Parameters.Add("MAKER_E", mintMaker_E)
            End If
            ' Grouping by the key and 品番 gives one line per pair. A 品番 under two makers therefore
            ' appears twice, each with the smallest NM among its items.
            Return strSQL & " GROUP BY " & strKey & ", HINBAN ORDER BY " & strKey & ", HINBAN"
        End Function

        Protected Overrides Function Fnc表示(ByVal dr As DataRow) As String
            Return dr("MAKER").ToString & "　" & MyBase.Fnc表示(dr)
        End Function

        Protected Overrides Function Fnc前回範囲内(ByVal dr As DataRow) As Boolean
            ' Compared as strings, character by character, not as numbers: with A100 to A199, A150
            ' is checked but A2 and A1 are not. With both ends empty nothing is checked, since
            ' blank 品番 are not listed.
            Return dr("CD").ToString >= mstrHinban_S AndAlso dr("CD").ToString <= mstrHinban_E
        End Function

        Protected Overrides Sub Sub結果セット(ByVal blnSEL() As Boolean)
            ' Entry i takes 品番 and name from row i of mdtb一覧 and the check from blnSEL(i). An
            ' empty blnSEL gives an empty array and a count of 0.
            mintHINBAN_Max = blnSEL.Length
            ReDim mudtHINBAN_SET(mintHINBAN_Max - 1)
            For i As Integer = 0 To mintHINBAN_Max - 1
                mudtHINBAN_SET(i).blnHSEL = blnSEL(i)
                mudtHINBAN_SET(i).strHINBAN = mdtb一覧.Rows(i)("CD").ToString
                mudtHINBAN_SET(i).strHNM = mdtb一覧.Rows(i)("NM").ToString
            Next
        End Sub

    End Class

End Namespace
