Imports Oracle.DataAccess.Client
Imports clsMaster

Namespace clsDBNRI

    ''' <summary>大分類データクラス</summary>
    Public Class mclsDBNRI

        Public mcnnMate As OracleConnection
        Public mobjcommDB As clsCommDB.mclsCommDB
        Public mintKAISYA As Integer        '会社

        ''' <summary>会社の大分類をコード順に dtbDbnri（列 CD, NM）へ読む。失敗すれば False。</summary>
        Public Function fncSQL_DataTable_Index_Get(ByVal dtbDbnri As DataTable) As Boolean
            ' Rows come back in code order, with only the CD and NM columns.
            Dim strSQL As String = "SELECT CD, NM FROM DBNRI WHERE KAISYA = :KAISYA ORDER BY CD"
            ' The name string identifies this method in error log lines.
            Return fncSQL_DataTable_Fill(mcnnMate, mobjcommDB, "mclsDBNRI.fncSQL_DataTable_Index_Get", strSQL, dtbDbnri,
                                         "KAISYA", mintKAISYA)
        End Function

    End Class

End Namespace
