Imports Oracle.DataAccess.Client

Namespace Frm仕入先選択

    ''' <summary>
    ''' 仕入先の自由選択画面。分類範囲 mintGroup_S～E（両方 0 なら全部）に商品がある仕入先を出し、
    ''' 前回範囲 mintSiire_S～E をチェックする。OK で全行とそのチェックを mudtSiire_SET（mintSiire_Max 件）に返す。
    ''' </summary>
    Public Class mFrm仕入先選択
        Inherits Frm選択Base.mFrm選択Base

        ''' <summary>
        ''' One entry per listed supplier: code, name and whether it was checked.
        ''' </summary>
        Public Structure udtSiire_SET
            Public blnSEL As Boolean
            Public intCd As Integer
            Public strNM As String
        End Structure

        Public mint仕入先選択 As Integer        '10 自由選択、11 連続選択
        Public mintGroup_S As Integer           '分類範囲
        Public mintGroup_E As Integer
        Public mintSiire_S As Integer           '前回範囲
        Public mintSiire_E As Integer
        Public mintSiire_Max As Integer
        Public mudtSiire_SET() As udtSiire_SET

        Protected Overrides Function Fnc選択区分() As Integer
            Return mint仕入先選択
        End Function

        Protected Overrides Function Fnc一覧SQL(ByVal cmd As OracleCommand) As String
            Dim strSQL As String = "SELECT CD, NM FROM SIIRE WHERE KAISYA = :KAISYA"
            ' KAISYA is always bound. GROUP_S and GROUP_E are added only when the filter below is
            ' used.
            cmd.Parameters.Add("KAISYA", FncKaisya())
            '仕入先に分類は無いので、分類範囲の商品の仕入先に絞る
            If mintGroup_S <> 0 OrElse mintGroup_E <> 0 Then
                ' A supplier stays only if some SYOHN row with DELDATE 0 names it and has a BUNRI
                ' in the range, inclusive at both ends. A range of 5 to 5 keeps just the suppliers
                ' of BUNRI 5. One nonzero end is enough to turn the filter on.
                strSQL &= " AND CD IN (SELECT SIIRE FROM SYOHN WHERE KAISYA = :KAISYA AND DELDATE = 0" &
                          " AND BUNRI BETWEEN :GROUP_S AND :GROUP_E)"
                cmd.Parameters.Add("GROUP_S", mintGroup_S)
                cmd.Parameters.Add("GROUP_E", mintGroup_E)
            End If
            Return strSQL & " ORDER BY CD"
        End Function

        Protected Overrides Function Fnc前回範囲内(ByVal dr As DataRow) As Boolean
            ' Inclusive on both ends: 100 to 199 checks every listed supplier from 100 through
            ' 199, and a start above the end checks none.
            Return CLng(dr("CD")) >= mintSiire_S AndAlso CLng(dr("CD")) <= mintSiire_E
        End Function

        Protected Overrides Sub Sub結果セット(ByVal blnSEL() As Boolean)
            ' blnSEL(i) and row i of mdtb一覧 form entry i, so blnSEL must be in the list's order.
            ' An empty blnSEL gives an empty array and a count of 0.
            mintSiire_Max = blnSEL.Length
            ReDim mudtSiire_SET(mintSiire_Max - 1)
            For i As Integer = 0 To mintSiire_Max - 1
                mudtSiire_SET(i).blnSEL = blnSEL(i)
                mudtSiire_SET(i).intCd = CInt(mdtb一覧.Rows(i)("CD"))
                mudtSiire_SET(i).strNM = mdtb一覧.Rows(i)("NM").ToString
            Next
        End Sub

    End Class

End Namespace
