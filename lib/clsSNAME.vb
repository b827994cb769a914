Imports Oracle.DataAccess.Client
Imports clsMaster

Namespace clsSNAME

    ''' <summary>名称マスター（SNAME）の１行：fncその他名_get のキー（会社・MAIN・SUB）と結果（値１・値２）</summary>
    Public Structure udtClsSname
        Public mintKAISYA As Integer        '会社
        Public mintMAIN As Integer          '種類（3 季節、6 サイズ、7 テンダー、8 カラー、36 メーカーGP、999 設定値）
        Public mlngSUB As Long              'コード
        Public mdecVALUE1 As Decimal        '値１
        Public mdecVALUE2 As Decimal        '値２
    End Structure

    ''' <summary>名称マスタークラス</summary>
    Public Class mclsSNAME

        Public mcnnMate As OracleConnection
        Public mobjcommDB As clsCommDB.mclsCommDB
        Public mintKaisya As Integer            '一覧の会社
        Public mintMain As Integer              '一覧の種類（MAIN）
        ''' <summary>
        ''' The array holds exactly one element. Callers set the keys in mudtSNAME(0), call
        ''' fncその他名_get, and then read VALUE1 and VALUE2 back from that same element.
        ''' </summary>
        Public mudtSNAME(0) As udtClsSname      'fncその他名_get のキーと結果（0 行目）

        ''' <summary>会社 mintKaisya・種類 mintMain の名称を SUB 順に dtbName（列 CD, NM）へ読む。失敗すれば False。</summary>
        Public Function fncSNAME_DataTable_Get_NM(ByVal dtbName As DataTable) As Boolean
            ' SUB is aliased to CD so that the table gets the same CD and NM column names as the
            ' other master lists.
            Dim strSQL As String = "SELECT SUB AS CD, NM FROM SNAME WHERE KAISYA = :KAISYA AND MAIN = :MAIN ORDER BY SUB"
            Return fncSQL_DataTable_Fill(mcnnMate, mobjcommDB, "mclsSNAME.fncSNAME_DataTable_Get_NM", strSQL, dtbName,
                                         "KAISYA", mintKaisya, "MAIN", mintMain)
        End Function

        ''' <summary>
        ''' mudtSNAME(0) の会社・MAIN・SUB の行を探し、あれば mdecVALUE1 / mdecVALUE2 を入れて True。
        ''' 無ければ（失敗も）何も変えずに False。
        ''' </summary>
        Public Function fncその他名_get() As Boolean
            Dim strSQL As String = "SELECT VALUE1, VALUE2 FROM SNAME WHERE KAISYA = :KAISYA AND MAIN = :MAIN AND SUB = :SUB"
            ' With on an array element of a Structure works on the element in place, so the values
            ' assigned below land in mudtSNAME(0) itself and not in a copy.
            With mudtSNAME(0)
                Dim dtb As DataTable = fncSQL_Get(mcnnMate, mobjcommDB, "mclsSNAME.fncその他名_get", strSQL,
                                                  "KAISYA", .mintKAISYA, "MAIN", .mintMAIN, "SUB", .mlngSUB)
                If dtb Is Nothing OrElse dtb.Rows.Count = 0 Then Return False
                ' Only the first returned row is read. KAISYA, MAIN and SUB are together the only
                ' keys used in the search.
                .mdecVALUE1 = CDec(dtb.Rows(0)("VALUE1"))
                .mdecVALUE2 = CDec(dtb.Rows(0)("VALUE2"))
            End With
            Return True
        End Function

        ''' <summary>fncその他名_get のキーと結果を消す。</summary>
        Public Sub subその他名_Clear_All()
            ' ReDim without Preserve builds a fresh one-element array, so all three keys and both
            ' values go back to 0.
            ReDim mudtSNAME(0)
        End Sub

    End Class

End Namespace
