Imports Oracle.DataAccess.Client
Imports clsMaster

Namespace clsBUMON

    ''' <summary>部門データクラス</summary>
    Public Class mclsBUMON

        Public mcnnMate As OracleConnection
        Public mobjcommDB As clsCommDB.mclsCommDB
        Public mintKaisya As Integer        '会社

        ''' <summary>会社の部門をコード順に dtbBumon（列 CD, NM）へ読む。失敗すれば False。</summary>
        Public Function fncSQL_DataTable_Index_Get(ByVal dtbBumon As DataTable) As Boolean
            ' Uses the instance company, whereas the From/To functions take the company as an
            ' argument.
            Dim strSQL As String = "SELECT CD, NM FROM BUMON WHERE KAISYA = :KAISYA ORDER BY CD"
            ' The name string identifies this method in error log lines.
            Return fncSQL_DataTable_Fill(mcnnMate, mobjcommDB, "mclsBUMON.fncSQL_DataTable_Index_Get", strSQL, dtbBumon,
                                         "KAISYA", mintKaisya)
        End Function

        ''' <summary>分類 intBunri に属する部門の最小コード（範囲 From の自動表示用）。無ければ（失敗も）-1。</summary>
        Public Function FncBUNRI_From_Get(ByVal intKaisya As Integer, ByVal intBunri As Integer) As Integer
            ' MIN over no rows is NULL, and NVL maps it to -1, so an empty group reads the same as
            ' a failure.
            Dim strSQL As String = "SELECT NVL(MIN(CD), -1) FROM BUMON WHERE KAISYA = :KAISYA AND BUNRI = :BUNRI"
            Return fncSQL_CD_Get(mcnnMate, mobjcommDB, "mclsBUMON.FncBUNRI_From_Get", strSQL,
                                 "KAISYA", intKaisya, "BUNRI", intBunri)
        End Function

        ''' <summary>分類 intBunri に属する部門の最大コード（範囲 To の自動表示用）。無ければ（失敗も）-1。</summary>
        Public Function FncBUNRI_To_Get(ByVal intKaisya As Integer, ByVal intBunri As Integer) As Integer
            ' A group with codes 10, 12 and 15 gives From 10 (previous function) and To 15 here.
            Dim strSQL As String = "SELECT NVL(MAX(CD), -1) FROM BUMON WHERE KAISYA = :KAISYA AND BUNRI = :BUNRI"
            Return fncSQL_CD_Get(mcnnMate, mobjcommDB, "mclsBUMON.FncBUNRI_To_Get", strSQL,
                                 "KAISYA", intKaisya, "BUNRI", intBunri)
        End Function

    End Class

End Namespace
