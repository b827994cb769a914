Imports Oracle.DataAccess.Client

Namespace Frm担当選択

    ''' <summary>
    ''' 担当者の自由選択画面。前回範囲 mlngTanto_S～E をチェックして出し、
    ''' OK で全行とそのチェックを mudtTanto_SET（mintTanto_Max 件）に返す。
    ''' </summary>
    Public Class mFrm担当選択
        Inherits Frm選択Base.mFrm選択Base

        ''' <summary>
        ''' One entry per listed staff member: code, name and whether it was checked.
        ''' </summary>
        Public Structure udtTanto_SET
            Public blnSEL As Boolean
            Public lngCD As Long
            Public strNM As String
        End Structure

        Public mint担当選択 As Integer          '10 自由選択、11 連続選択
        Public mlngTanto_S As Long              '前回範囲
        Public mlngTanto_E As Long
        Public mintTanto_Max As Integer
        Public mudtTanto_SET() As udtTanto_SET

        Protected Overrides Function Fnc選択区分() As Integer
            Return mint担当選択
        End Function

        Protected Overrides Function Fnc一覧SQL(ByVal cmd As OracleCommand) As String
            cmd.Parameters.Add("KAISYA", FncKaisya())
            ' Every staff member of the company is listed in CD order, and the result array keeps
            ' that order.
            Return "SELECT CD, NM FROM TANTO WHERE KAISYA = :KAISYA ORDER BY CD"
        End Function

        Protected Overrides Function Fnc前回範囲内(ByVal dr As DataRow) As Boolean
            ' Compared as Long and inclusive at both ends: 10 to 12 checks codes 10, 11 and 12,
            ' and a start above the end checks none.
            Return CLng(dr("CD")) >= mlngTanto_S AndAlso CLng(dr("CD")) <= mlngTanto_E
        End Function

        Protected Overrides Sub Sub結果セット(ByVal blnSEL() As Boolean)
            ' Row i of mdtb一覧 and blnSEL(i) form entry i, so blnSEL must follow the list's row
            ' order. An empty blnSEL gives an empty array and a count of 0.
            mintTanto_Max = blnSEL.Length
            ReDim mudtTanto_SET(mintTanto_Max - 1)
            For i As Integer = 0 To mintTanto_Max - 1
                mudtTanto_SET(i).blnSEL = blnSEL(i)
                mudtTanto_SET(i).lngCD = CLng(mdtb一覧.Rows(i)("CD"))
                mudtTanto_SET(i).strNM = mdtb一覧.Rows(i)("NM").ToString
            Next
        End Sub

    End Class

End Namespace
