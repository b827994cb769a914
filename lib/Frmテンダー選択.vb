Imports Oracle.DataAccess.Client

Namespace Frmテンダー選択

    ''' <summary>
    ''' テンダー（名称マスター MAIN 7）の自由選択画面。前回範囲 mlngTender_S～E をチェックして出し、
    ''' OK で全行とそのチェックを mudtTender_SET（mintTender_Max 件）に返す。
    ''' </summary>
    Public Class mFrmテンダー選択
        Inherits Frm選択Base.mFrm選択Base

        ''' <summary>
        ''' One entry per listed tender: its code, its name and whether it was checked.
        ''' </summary>
        Public Structure udtTender_SET
            Public blnSEL As Boolean
            Public lngCD As Long
            Public strNM As String
        End Structure

        Public mintテンダー選択 As Integer      '10 自由選択、11 連続選択
        Public mlngTender_S As Long             '前回範囲
        Public mlngTender_E As Long
        Public mintTender_Max As Integer
        Public mudtTender_SET() As udtTender_SET

        Protected Overrides Function Fnc選択区分() As Integer
            Return mintテンダー選択
        End Function

        ''' <summary>
        ''' SUB is renamed CD so that Fnc前回範囲内 and Sub結果セット below can read the code under that name.
        ''' </summary>
        Protected Overrides Function Fnc一覧SQL(ByVal cmd As OracleCommand) As String
            cmd.Parameters.Add("KAISYA", FncKaisya())
            Return "SELECT SUB AS CD, NM FROM SNAME WHERE KAISYA = :KAISYA AND MAIN = 7 ORDER BY SUB"
        End Function

        ''' <summary>
        ''' Both ends are inclusive: with 3 and 5, codes 3, 4 and 5 are checked. If the start is
        ''' above the end, nothing is checked.
        ''' </summary>
        Protected Overrides Function Fnc前回範囲内(ByVal dr As DataRow) As Boolean
            Return CLng(dr("CD")) >= mlngTender_S AndAlso CLng(dr("CD")) <= mlngTender_E
        End Function

        ''' <summary>
        ''' Pairs blnSEL(i) with row i of mdtb一覧, so blnSEL must follow the list's row order and be
        ''' no longer than it. An empty blnSEL gives an empty array and a count of 0.
        ''' </summary>
        Protected Overrides Sub Sub結果セット(ByVal blnSEL() As Boolean)
            mintTender_Max = blnSEL.Length
            ReDim mudtTender_SET(mintTender_Max - 1)
            For i As Integer = 0 To mintTender_Max - 1
                mudtTender_SET(i).blnSEL = blnSEL(i)
                mudtTender_SET(i).lngCD = CLng(mdtb一覧.Rows(i)("CD"))
                mudtTender_SET(i).strNM = mdtb一覧.Rows(i)("NM").ToString
            Next
        End Sub

    End Class

End Namespace
