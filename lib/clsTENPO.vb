Imports Oracle.DataAccess.Client
Imports clsMaster

Namespace clsTENPO

    ''' <summary>店舗データクラス</summary>
    Public Class mclsTENPO

        Public mcnnMate As OracleConnection
        Public mobjcommDB As clsCommDB.mclsCommDB
        ''' <summary>
        ''' One company setting serves both the store list and the display-store list.
        ''' </summary>
        Public mintKAISYA As Integer        '会社

        ''' <summary>会社の店舗をコード順に dtbTenpo（列 CD, NM）へ読む。失敗すれば False。</summary>
        Public Function fncSQL_DataTable_Index_Get(ByVal dtbTenpo As DataTable) As Boolean
            ' These are the actual stores. The next method reads the display-store grouping
            ' instead.
            Dim strSQL As String = "SELECT CD, NM FROM TENPO WHERE KAISYA = :KAISYA ORDER BY CD"
            Return fncSQL_DataTable_Fill(mcnnMate, mobjcommDB, "mclsTENPO.fncSQL_DataTable_Index_Get", strSQL, dtbTenpo,
                                         "KAISYA", mintKAISYA)
        End Function

        ''' <summary>会社の表示用店舗（TENPO_SCD）をコード順に dtbTenpo（列 CD, NM）へ読む。失敗すれば False。</summary>
        Public Function fncSQL_DataTable_Index_Get_SCD(ByVal dtbTenpo As DataTable) As Boolean
            ' Same SQL as mclsTENPO_SCD.fncSQL_DataTable_Index_Get, so a caller holding only a
            ' mclsTENPO can fill either list.
            Dim strSQL As String = "SELECT CD, NM FROM TENPO_SCD WHERE KAISYA = :KAISYA ORDER BY CD"
            Return fncSQL_DataTable_Fill(mcnnMate, mobjcommDB, "mclsTENPO.fncSQL_DataTable_Index_Get_SCD", strSQL, dtbTenpo,
                                         "KAISYA", mintKAISYA)
        End Function

    End Class

End Namespace
