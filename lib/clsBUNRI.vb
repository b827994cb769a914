Imports Oracle.DataAccess.Client
Imports clsMaster

Namespace clsBUNRI

    ''' <summary>分類データクラス</summary>
    Public Class mclsBUNRI

        Public mcnnMate As OracleConnection
        Public mobjcommDB As clsCommDB.mclsCommDB
        Public mintKAISYA As Integer        '会社

        ''' <summary>会社の分類をコード順に dtbBunri（列 CD, NM）へ読む。失敗すれば False。</summary>
        Public Function fncSQL_DataTable_Index_Get(ByVal dtbBunri As DataTable) As Boolean
            ' Uses the instance company mintKAISYA; the From/To functions take the company as an
            ' argument.
            Dim strSQL As String = "SELECT CD, NM FROM BUNRI WHERE KAISYA = :KAISYA ORDER BY CD"
            ' The name string identifies this method in error log lines.
            Return fncSQL_DataTable_Fill(mcnnMate, mobjcommDB, "mclsBUNRI.fncSQL_DataTable_Index_Get", strSQL, dtbBunri,
                                         "KAISYA", mintKAISYA)
        End Function

        ''' <summary>大分類 intDbnri に属する分類の最小コード（範囲 From の自動表示用）。無ければ（失敗も）-1。</summary>
        Public Function FncDBNRI_From_Get(ByVal intKaisya As Integer, ByVal intDbnri As Integer) As Integer
            ' MIN over no rows is NULL, and NVL maps it to -1, so an empty major group reads the
            ' same as a failure.
            Dim strSQL As String = "SELECT NVL(MIN(CD), -1) FROM BUNRI WHERE KAISYA = :KAISYA AND DBNRI = :DBNRI"
            Return fncSQL_CD_Get(mcnnMate, mobjcommDB, "mclsBUNRI.FncDBNRI_From_Get", strSQL,
                                 "KAISYA", intKaisya, "DBNRI", intDbnri)
        End Function

        ''' <summary>大分類 intDbnri に属する分類の最大コード（範囲 To の自動表示用）。無ければ（失敗も）-1。</summary>
        Public Function FncDBNRI_To_Get(ByVal intKaisya As Integer, ByVal intDbnri As Integer) As Integer
            ' A major group with codes 3, 7 and 9 gives From 3 (previous function) and To 9 here.
            Dim strSQL As String = "SELECT NVL(MAX(CD), -1) FROM BUNRI WHERE KAISYA = :KAISYA AND DBNRI = :DBNRI"
            Return fncSQL_CD_Get(mcnnMate, mobjcommDB, "mclsBUNRI.FncDBNRI_To_Get", strSQL,
                                 "KAISYA", intKaisya, "DBNRI", intDbnri)
        End Function

    End Class

End Namespace
