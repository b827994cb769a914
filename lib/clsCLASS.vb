Imports Oracle.DataAccess.Client
Imports clsMaster

Namespace clsCLASS

    ''' <summary>クラスマスタークラス</summary>
    Public Class mclsCLASS

        Public mcnnMate As OracleConnection
        Public mobjcommDB As clsCommDB.mclsCommDB
        Public mintKaisya As Integer        '会社

        ''' <summary>会社のクラスをコード順に dtbClass（列 CD, NM）へ読む。失敗すれば False。</summary>
        Public Function fncSQL_DataTable_Index_Get(ByVal dtbClass As DataTable) As Boolean
            ' Rows come back in code order, with only the CD and NM columns.
            Dim strSQL As String = "SELECT CD, NM FROM CLASS WHERE KAISYA = :KAISYA ORDER BY CD"
            ' The name string identifies this method in error log lines.
            Return fncSQL_DataTable_Fill(mcnnMate, mobjcommDB, "mclsCLASS.fncSQL_DataTable_Index_Get", strSQL, dtbClass,
                                         "KAISYA", mintKaisya)
        End Function

    End Class

End Namespace
