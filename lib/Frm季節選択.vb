Imports Oracle.DataAccess.Client

Namespace Frm季節選択

    ''' <summary>
    ''' 季節（名称マスター MAIN 3）の自由選択画面。前回範囲 mintKisetu_S～E をチェックして出し、
    ''' OK で全行とそのチェックを mudtKISETU_SET（mintKisetu_Max 件）に返す。
    ''' </summary>
    Public Class mFrm季節選択
        Inherits Frm選択Base.mFrm選択Base

        ''' <summary>
        ''' One entry per listed season: code, name and whether it was checked.
        ''' </summary>
        Public Structure udtKISETU_SET
            Public blnSEL As Boolean
            Public intCd As Integer
            Public strNM As String
        End Structure

        Public mint季節選択 As Integer          '10 自由選択、11 連続選択
        Public mintKisetu_S As Integer          '前回範囲
        Public mintKisetu_E As Integer
        Public mintKisetu_Max As Integer
        Public mudtKISETU_SET() As udtKISETU_SET

        Protected Overrides Function Fnc選択区分() As Integer
            Return mint季節選択
        End Function

        Protected Overrides Function Fnc一覧SQL(ByVal cmd As OracleCommand) As String
            ' SUB is renamed CD so the range test and the result loop below can read the code
            ' under that name.
            cmd.Parameters.Add("KAISYA", FncKaisya())
            Return "SELECT SUB AS CD, NM FROM SNAME WHERE KAISYA = :KAISYA AND MAIN = 3 ORDER BY SUB"
        End Function

        Protected Overrides Function Fnc前回範囲内(ByVal dr As DataRow) As Boolean
            ' Inclusive on both ends: 1 to 2 checks seasons 1 and 2, and a start above the end
            ' checks none.
            Return CLng(dr("CD")) >= mintKisetu_S AndAlso CLng(dr("CD")) <= mintKisetu_E
        End Function

        Protected Overrides Sub Sub結果セット(ByVal blnSEL() As Boolean)
            ' Entry i takes its code and name from row i of mdtb一覧 and its check from blnSEL(i).
            ' An empty blnSEL gives an empty array and a count of 0.
            mintKisetu_Max = blnSEL.Length
            ReDim mudtKISETU_SET(mintKisetu_Max - 1)
            For i As Integer = 0 To mintKisetu_Max - 1
                mudtKISETU_SET(i).blnSEL = blnSEL(i)
                mudtKISETU_SET(i).intCd = CInt(mdtb一覧.Rows(i)("CD"))
                mudtKISETU_SET(i).strNM = mdtb一覧.Rows(i)("NM").ToString
            Next
        End Sub

    End Class

End Namespace
