Imports Oracle.DataAccess.Client

Namespace Frmメーカー選択

    ''' <summary>
    ''' メーカーの自由選択画面。分類範囲 mintGroup_S～E（両方 0 なら全部）に商品があるメーカーを出し、
    ''' 前回範囲 mintmaker_S～E をチェックする。OK で全行とそのチェックを mudtmaker_SET（mintmaker_Max 件）に返す。
    ''' </summary>
    Public Class mFrmメーカー選択
        Inherits Frm選択Base.mFrm選択Base

        ''' <summary>
        ''' One entry per listed maker, in the order of the list.
        ''' </summary>
        Public Structure udtmaker_SET
            Public blnSEL As Boolean
            Public intCd As Integer
            Public strNM As String
        End Structure

        Public mintメーカー選択 As Integer      '10 自由選択、11 連続選択
        Public mintGroup_S As Integer           '分類範囲
        Public mintGroup_E As Integer
        Public mintmaker_S As Integer           '前回範囲
        Public mintmaker_E As Integer
        Public mintmaker_Max As Integer
        Public mudtmaker_SET() As udtmaker_SET

        Protected Overrides Function Fnc選択区分() As Integer
            Return mintメーカー選択
        End Function

        Protected Overrides Function Fnc一覧SQL(ByVal cmd As OracleCommand) As String
            Dim strSQL As String = "SELECT CD, NM FROM MAKER WHERE KAISYA = :KAISYA"
            ' KAISYA is always bound. The range filter below adds its two parameters only when it
            ' is used.
            cmd.Parameters.Add("KAISYA", FncKaisya())
            'メーカーに分類は無いので、分類範囲の商品のメーカーに絞る
            If mintGroup_S <> 0 OrElse mintGroup_E <> 0 Then
                ' A maker stays only if at least one SYOHN row with DELDATE 0 names it and has a
                ' BUNRI within the range, inclusive at both ends. Either end being nonzero turns
                ' the filter on, so a range of 0 to 20 keeps the makers of BUNRI 0 through 20.
                strSQL &= " AND CD IN (SELECT MAKER FROM SYOHN WHERE KAISYA = :KAISYA AND DELDATE = 0" &
                          " AND BUNRI BETWEEN :GROUP_S AND :GROUP_E)"
                cmd.Parameters.Add("GROUP_S", mintGroup_S)
                cmd.Parameters.Add("GROUP_E", mintGroup_E)
            End If
            Return strSQL & " ORDER BY CD"
        End Function

        ''' <summary>
        ''' Checks codes from mintmaker_S to mintmaker_E inclusive. With 0 and 0, only a code of 0
        ''' would be checked.
        ''' </summary>
        Protected Overrides Function Fnc前回範囲内(ByVal dr As DataRow) As Boolean
            Return CLng(dr("CD")) >= mintmaker_S AndAlso CLng(dr("CD")) <= mintmaker_E
        End Function

        ''' <summary>
        ''' Row i of mdtb一覧 gives the code and name, and blnSEL(i) gives the check, so blnSEL has to
        ''' match the list's order. An empty blnSEL yields an empty array and a count of 0.
        ''' </summary>
        Protected Overrides Sub Sub結果セット(ByVal blnSEL() As Boolean)
            mintmaker_Max = blnSEL.Length
            ReDim mudtmaker_SET(mintmaker_Max - 1)
            For i As Integer = 0 To mintmaker_Max - 1
                mudtmaker_SET(i).blnSEL = blnSEL(i)
                mudtmaker_SET(i).intCd = CInt(mdtb一覧.Rows(i)("CD"))
                mudtmaker_SET(i).strNM = mdtb一覧.Rows(i)("NM").ToString
            Next
        End Sub

    End Class

End Namespace
