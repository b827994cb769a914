Imports Oracle.DataAccess.Client

Namespace Frm顧客選択

    ''' <summary>
    ''' 得意先（顧客マスター KMF）の自由選択画面。前回範囲 mlngKMF_S～E をチェックして出し、
    ''' OK で全行とそのチェックを mudtKmf_SET（mintKMF_Max 件）に返す。
    ''' </summary>
    Public Class mFrm顧客選択
        Inherits Frm選択Base.mFrm選択Base

        Public Structure udtKmf_SET
            Public blnSEL As Boolean
            Public lngCd As Long
            Public strNM As String
        End Structure

        ''' <summary>
        ''' Set before showing. The customer list is filtered only by company, not by any group
        ''' range.
        ''' </summary>
        Public mint顧客選択 As Integer          '10 自由選択、11 連続選択
        Public mlngKMF_S As Long                '前回範囲
        Public mlngKMF_E As Long
        Public mintKMF_Max As Integer
        Public mudtKmf_SET() As udtKmf_SET

        Protected Overrides Function Fnc選択区分() As Integer
            Return mint顧客選択
        End Function

        Protected Overrides Function Fnc一覧SQL(ByVal cmd As OracleCommand) As String
            cmd.Parameters.Add("KAISYA", FncKaisya())
            Return "SELECT CD, NM FROM KMF WHERE KAISYA = :KAISYA ORDER BY CD"
        End Function

        ''' <summary>
        ''' Inclusive range. S=100 and E=200 pre-checks 100, 150 and 200. E below S checks nothing.
        ''' </summary>
        Protected Overrides Function Fnc前回範囲内(ByVal dr As DataRow) As Boolean
            Return CLng(dr("CD")) >= mlngKMF_S AndAlso CLng(dr("CD")) <= mlngKMF_E
        End Function

        Protected Overrides Sub Sub結果セット(ByVal blnSEL() As Boolean)
            ' Rebuilt on every OK, replacing the previous array. Cancel leaves the old array and
            ' count as they were.
            mintKMF_Max = blnSEL.Length
            ReDim mudtKmf_SET(mintKMF_Max - 1)
            For i As Integer = 0 To mintKMF_Max - 1
                mudtKmf_SET(i).blnSEL = blnSEL(i)
                ' Read by index from the table the list was filled from, so element i matches
                ' checkbox i.
                mudtKmf_SET(i).lngCd = CLng(mdtb一覧.Rows(i)("CD"))
                mudtKmf_SET(i).strNM = mdtb一覧.Rows(i)("NM").ToString
            Next
        End Sub

    End Class

End Namespace
