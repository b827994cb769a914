Imports Oracle.DataAccess.Client
Imports clsMaster

Namespace clsSIIRE

    ''' <summary>仕入先データクラス</summary>
    Public Class mclsSIIRE

        Public mcnnMate As OracleConnection
        Public mobjcommDB As clsCommDB.mclsCommDB
        ''' <summary>
        ''' Both list methods read this when they are called, so changing it between calls switches
        ''' the company that is listed.
        ''' </summary>
        Public mintKAISYA As Integer        '会社

        ''' <summary>会社の仕入先をコード順に dtbSiire（列 CD, NM）へ読む。失敗すれば False。</summary>
        Public Function fncSQL_DataTable_Index_Get(ByVal dtbSiire As DataTable) As Boolean
            ' No other filter is applied, so both regular and TYOAI suppliers appear in this list.
            Dim strSQL As String = "SELECT CD, NM FROM SIIRE WHERE KAISYA = :KAISYA ORDER BY CD"
            Return fncSQL_DataTable_Fill(mcnnMate, mobjcommDB, "mclsSIIRE.fncSQL_DataTable_Index_Get", strSQL, dtbSiire,
                                         "KAISYA", mintKAISYA)
        End Function

        ''' <summary>会社の帳合先（TYOAI = 1 の仕入先）をコード順に dtbSiire（列 CD, NM）へ読む。失敗すれば False。</summary>
        Public Function fncSQL_DataTable_DataGridIndex_Get帳合(ByVal dtbSiire As DataTable) As Boolean
            ' TYOAI = 1 is written into the SQL as a literal, so only KAISYA is bound. Rows whose
            ' TYOAI is 0 or NULL are left out.
            Dim strSQL As String = "SELECT CD, NM FROM SIIRE WHERE KAISYA = :KAISYA AND TYOAI = 1 ORDER BY CD"
            Return fncSQL_DataTable_Fill(mcnnMate, mobjcommDB, "mclsSIIRE.fncSQL_DataTable_DataGridIndex_Get帳合", strSQL, dtbSiire,
                                         "KAISYA", mintKAISYA)
        End Function

    End Class

End Namespace
