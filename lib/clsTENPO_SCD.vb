Imports Oracle.DataAccess.Client
Imports clsMaster

Namespace clsTENPO_SCD

    ''' <summary>表示用店舗データクラス（TENPO_SCD：店舗を表示用にまとめたもの）</summary>
    Public Class mclsTENPO_SCD

        Public mcnnMate As OracleConnection
        Public mobjcommDB As clsCommDB.mclsCommDB
        Public mintKAISYA As Integer        '会社

        ''' <summary>会社の表示用店舗をコード順に dtbTenpo（列 CD, NM）へ読む。失敗すれば False。</summary>
        Public Function fncSQL_DataTable_Index_Get(ByVal dtbTenpo As DataTable) As Boolean
            ' frmMASTER_GET list 3 reads this same table when gintIniTenpoScd is not 0, and list
            ' 1003 always reads it.
            Dim strSQL As String = "SELECT CD, NM FROM TENPO_SCD WHERE KAISYA = :KAISYA ORDER BY CD"
            Return fncSQL_DataTable_Fill(mcnnMate, mobjcommDB, "mclsTENPO_SCD.fncSQL_DataTable_Index_Get", strSQL, dtbTenpo,
                                         "KAISYA", mintKAISYA)
        End Function

    End Class

End Namespace
