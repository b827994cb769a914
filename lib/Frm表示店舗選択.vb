Imports Oracle.DataAccess.Client

Namespace Frm表示店舗選択

    ''' <summary>表示店舗の選択画面：会社の表示用店舗（TENPO_SCD）の一覧（共通の選択画面）。呼び出し側は接続と共通オブジェクトだけを渡す。</summary>
    Public Class mFrm表示店舗選択
        Inherits Frm選択Base.mFrm選択Base

        ''' <summary>
        ''' Supplies only the list query, so the base form runs it on each show. Free selection is
        ''' kept, nothing is pre-checked and OK fills no result array.
        ''' </summary>
        Protected Overrides Function Fnc一覧SQL(ByVal cmd As OracleCommand) As String
            cmd.Parameters.Add("KAISYA", FncKaisya())
            Return "SELECT CD, NM FROM TENPO_SCD WHERE KAISYA = :KAISYA ORDER BY CD"
        End Function

    End Class

End Namespace
