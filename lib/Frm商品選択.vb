Imports Oracle.DataAccess.Client

Namespace Frm商品選択

    ''' <summary>
    ''' 商品の自由選択画面。削除されていない商品を出し（前回範囲は渡されないので初めは無チェック）、
    ''' OK で全行とそのチェックを mudtSyohn_SET（mintSyohn_Max 件）に返す。
    ''' </summary>
    Public Class mFrm商品選択
        Inherits Frm選択Base.mFrm選択Base

        ''' <summary>
        ''' One entry per listed product: code, name and whether it was checked.
        ''' </summary>
        Public Structure udtSyohn_SET
            Public blnSEL As Boolean
            Public lngCd As Long
            Public strNM As String
        End Structure

        Public mint商品選択 As Integer          '10 自由選択、11 連続選択
        Public mintSyohn_Max As Integer
        Public mudtSyohn_SET() As udtSyohn_SET

        Protected Overrides Function Fnc選択区分() As Integer
            Return mint商品選択
        End Function

        Protected Overrides Function Fnc一覧SQL(ByVal cmd As OracleCommand) As String
            ' Only rows with DELDATE 0 are listed, ordered by CD, so the returned array follows
            ' code order.
            cmd.Parameters.Add("KAISYA", FncKaisya())
            Return "SELECT CD, NM FROM SYOHN WHERE KAISYA = :KAISYA AND DELDATE = 0 ORDER BY CD"
        End Function

        Protected Overrides Sub Sub結果セット(ByVal blnSEL() As Boolean)
            ' Pairs blnSEL(i) with row i of mdtb一覧, so blnSEL must match the list's order. An
            ' empty blnSEL gives an empty array and a count of 0.
            mintSyohn_Max = blnSEL.Length
            ReDim mudtSyohn_SET(mintSyohn_Max - 1)
            For i As Integer = 0 To mintSyohn_Max - 1
                mudtSyohn_SET(i).blnSEL = blnSEL(i)
                mudtSyohn_SET(i).lngCd = CLng(mdtb一覧.Rows(i)("CD"))
                mudtSyohn_SET(i).strNM = mdtb一覧.Rows(i)("NM").ToString
            Next
        End Sub

    End Class

End Namespace
