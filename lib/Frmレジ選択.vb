Imports Oracle.DataAccess.Client

Namespace Frmレジ選択

    ''' <summary>
    ''' レジの自由選択画面。店舗範囲 mintTenpo_S～E（両方 0 なら全店）のレジを店舗・レジ順に出し、
    ''' 前回範囲 mintReg_S～E のレジをチェックする。OK で全行とそのチェックを mudtReg_SET（mintReg_Max 件）に返す。
    ''' </summary>
    Public Class mFrmレジ選択
        Inherits Frm選択Base.mFrm選択Base

        ''' <summary>
        ''' Holds code, name and check but not TENPO. Entries from different stores with the same
        ''' code are therefore told apart only by their position.
        ''' </summary>
        Public Structure udtReg_SET
            Public blnSEL As Boolean
            Public intCd As Integer
            Public strNM As String
        End Structure

        Public mintレジ選択 As Integer          '10 自由選択、11 連続選択
        Public mintTenpo_S As Integer           '店舗範囲
        Public mintTenpo_E As Integer
        Public mintReg_S As Integer             '前回範囲
        Public mintReg_E As Integer
        Public mintReg_Max As Integer
        Public mudtReg_SET() As udtReg_SET

        Protected Overrides Function Fnc選択区分() As Integer
            Return mintレジ選択
        End Function

        Protected Overrides Function Fnc一覧SQL(ByVal cmd As OracleCommand) As String
            Dim strSQL As String = "SELECT TENPO, CD, NM FROM REGMF WHERE KAISYA = :KAISYA"
            cmd.Parameters.Add("KAISYA", FncKaisya())
            ' Either end being nonzero turns on the store filter, inclusive at both ends. With 0
            ' and 0, every store's registers are listed.
            If mintTenpo_S <> 0 OrElse mintTenpo_E <> 0 Then
                strSQL &= " AND TENPO BETWEEN :TENPO_S AND :TENPO_E"
                cmd.Parameters.Add("TENPO_S", mintTenpo_S)
                cmd.Parameters.Add("TENPO_E", mintTenpo_E)
            End If
            ' Sorting by TENPO first keeps each store's registers together, and the result array
            ' follows this order.
            Return strSQL & " ORDER BY TENPO, CD"
        End Function

        Protected Overrides Function Fnc見出し() As String
            Return "店舗　レジ　名称"
        End Function

        ''' <summary>
        ''' Each line starts with TENPO and a full-width space, matching the extra 店舗 column in the
        ''' heading.
        ''' </summary>
        Protected Overrides Function Fnc表示(ByVal dr As DataRow) As String
            Return dr("TENPO").ToString & "　" & MyBase.Fnc表示(dr)
        End Function

        Protected Overrides Function Fnc前回範囲内(ByVal dr As DataRow) As Boolean
            ' Only CD is tested. A range of 1 to 2 therefore checks registers 1 and 2 of every
            ' listed store.
            Return CLng(dr("CD")) >= mintReg_S AndAlso CLng(dr("CD")) <= mintReg_E
        End Function

        Protected Overrides Sub Sub結果セット(ByVal blnSEL() As Boolean)
            ' Index i pairs blnSEL with row i of mdtb一覧, so blnSEL has to follow the list's row
            ' order. An empty blnSEL gives an empty array and a count of 0.
            mintReg_Max = blnSEL.Length
            ReDim mudtReg_SET(mintReg_Max - 1)
            For i As Integer = 0 To mintReg_Max - 1
                mudtReg_SET(i).blnSEL = blnSEL(i)
                mudtReg_SET(i).intCd = CInt(mdtb一覧.Rows(i)("CD"))
                mudtReg_SET(i).strNM = mdtb一覧.Rows(i)("NM").ToString
            Next
        End Sub

    End Class

End Namespace
