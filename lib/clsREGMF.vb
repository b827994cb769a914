Imports Oracle.DataAccess.Client
Imports clsMaster

Namespace clsREGMF

    ''' <summary>レジマスタークラス</summary>
    Public Class mclsREGMF

        ''' <summary>
        ''' Set by the caller before any query is run; the class never assigns the connection or the
        ''' helper object itself.
        ''' </summary>
        Public mcnnMate As OracleConnection
        Public mobjcommDB As clsCommDB.mclsCommDB
        Public mintKaisya As Integer        '会社
        Public mintTenpo As Integer         '店舗（レジは店舗ごと）

        ''' <summary>会社・店舗のレジをコード順に dtbRegmf（列 CD, NM）へ読む。失敗すれば False。</summary>
        Public Function fncSQL_DataTable_Index_Get(ByVal dtbRegmf As DataTable) As Boolean
            ' Both company and store are always bound. Unlike the product lookups, a store of 0 is
            ' not treated as "all stores" here, so mintTenpo 0 lists only registers stored under
            ' store 0.
            Dim strSQL As String = "SELECT CD, NM FROM REGMF WHERE KAISYA = :KAISYA AND TENPO = :TENPO ORDER BY CD"
            Return fncSQL_DataTable_Fill(mcnnMate, mobjcommDB, "mclsREGMF.fncSQL_DataTable_Index_Get", strSQL, dtbRegmf,
                                         "KAISYA", mintKaisya, "TENPO", mintTenpo)
        End Function

    End Class

End Namespace
