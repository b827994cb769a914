Imports Oracle.DataAccess.Client

Namespace Frm店舗選択

    ''' <summary>
    ''' 店舗の自由選択画面（店舗・店舗１）。前回範囲 mintTenpo_S～E の店舗をチェックして出し、
    ''' OK で全店舗とそのチェックを mudtTENPO_SET（mintTenpo_Max 件）に返す。
    ''' </summary>
    Public Class mFrm店舗選択
        Inherits Frm選択Base.mFrm選択Base

        ''' <summary>
        ''' One entry per store, in CD order: code, name and whether it was checked.
        ''' </summary>
        Public Structure udtTENPO_SET
            Public blnTSEL As Boolean
            Public intCd As Integer
            Public strTNM As String
        End Structure

        Public mint店舗選択 As Integer          '10 自由選択、11 連続選択
        Public mintTenpo_S As Integer           '前回範囲
        Public mintTenpo_E As Integer
        Public mintTenpo_Max As Integer
        Public mudtTENPO_SET() As udtTENPO_SET

        Protected Overrides Function Fnc選択区分() As Integer
            Return mint店舗選択
        End Function

        Protected Overrides Function Fnc一覧SQL(ByVal cmd As OracleCommand) As String
            cmd.Parameters.Add("KAISYA", FncKaisya())
            ' Every store of the company is listed, with no range filter, so the result covers all
            ' stores.
            Return "SELECT CD, NM FROM TENPO WHERE KAISYA = :KAISYA ORDER BY CD"
        End Function

        Protected Overrides Function Fnc前回範囲内(ByVal dr As DataRow) As Boolean
            ' Inclusive on both ends: 1 to 3 checks stores 1, 2 and 3. With 0 and 0 only a store
            ' coded 0 would be checked.
            Return CLng(dr("CD")) >= mintTenpo_S AndAlso CLng(dr("CD")) <= mintTenpo_E
        End Function

        Protected Overrides Sub Sub結果セット(ByVal blnSEL() As Boolean)
            ' blnSEL(i) is paired with row i of mdtb一覧, so its order must match the list. An empty
            ' blnSEL gives an empty array and a count of 0.
            mintTenpo_Max = blnSEL.Length
            ReDim mudtTENPO_SET(mintTenpo_Max - 1)
            For i As Integer = 0 To mintTenpo_Max - 1
                mudtTENPO_SET(i).blnTSEL = blnSEL(i)
                mudtTENPO_SET(i).intCd = CInt(mdtb一覧.Rows(i)("CD"))
                mudtTENPO_SET(i).strTNM = mdtb一覧.Rows(i)("NM").ToString
            Next
        End Sub

    End Class

End Namespace
