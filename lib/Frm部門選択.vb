Imports Oracle.DataAccess.Client

Namespace Frm部門選択

    ''' <summary>
    ''' 部門の自由選択画面。分類範囲 mintGroup_S～E（両方 0 なら全部）の部門を出し、前回範囲
    ''' mintBumon_S～E をチェックする。OK で全行とそのチェックを mudtBUMON_SET（mintBumon_Max 件）に返す。
    ''' </summary>
    Public Class mFrm部門選択
        Inherits Frm選択Base.mFrm選択Base

        ''' <summary>
        ''' One element per listed department, in list order, whether checked or not.
        ''' </summary>
        Public Structure udtBUMON_SET
            Public blnBSEL As Boolean
            Public intCd As Integer
            Public strBNM As String
        End Structure

        Public mint部門選択 As Integer          '10 自由選択、11 連続選択
        Public mintGroup_S As Integer           '分類範囲
        Public mintGroup_E As Integer
        Public mintBumon_S As Integer           '前回範囲
        Public mintBumon_E As Integer
        Public mintBumon_Max As Integer
        Public mudtBUMON_SET() As udtBUMON_SET

        Protected Overrides Function Fnc選択区分() As Integer
            Return mint部門選択
        End Function

        Protected Overrides Function Fnc一覧SQL(ByVal cmd As OracleCommand) As String
            Dim strSQL As String = "SELECT CD, NM FROM BUMON WHERE KAISYA = :KAISYA"
            cmd.Parameters.Add("KAISYA", FncKaisya())
            ' The group filter applies when either bound is non-zero. With S=0 and E=5 it covers 0
            ' to 5. With S greater than E, BETWEEN matches nothing and the list is empty.
            If mintGroup_S <> 0 OrElse mintGroup_E <> 0 Then
                strSQL &= " AND BUNRI BETWEEN :GROUP_S AND :GROUP_E"
                cmd.Parameters.Add("GROUP_S", mintGroup_S)
                cmd.Parameters.Add("GROUP_E", mintGroup_E)
            End If
            Return strSQL & " ORDER BY CD"
        End Function

        ''' <summary>
        ''' Inclusive test. With S=10 and E=20, codes 10, 15 and 20 start checked. With both bounds
        ''' 0, only code 0 does.
        ''' </summary>
        Protected Overrides Function Fnc前回範囲内(ByVal dr As DataRow) As Boolean
            Return CLng(dr("CD")) >= mintBumon_S AndAlso CLng(dr("CD")) <= mintBumon_E
        End Function

        Protected Overrides Sub Sub結果セット(ByVal blnSEL() As Boolean)
            ' Max equals the row count, so an empty list gives Max 0 and an empty array. Cancel
            ' skips this and leaves the previous array untouched.
            mintBumon_Max = blnSEL.Length
            ReDim mudtBUMON_SET(mintBumon_Max - 1)
            For i As Integer = 0 To mintBumon_Max - 1
                mudtBUMON_SET(i).blnBSEL = blnSEL(i)
                ' The code comes from the row at the same index as the checkbox, relying on the
                ' table and the list sharing one order.
                mudtBUMON_SET(i).intCd = CInt(mdtb一覧.Rows(i)("CD"))
                mudtBUMON_SET(i).strBNM = mdtb一覧.Rows(i)("NM").ToString
            Next
        End Sub

    End Class

End Namespace
