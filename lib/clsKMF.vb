Imports Oracle.DataAccess.Client
Imports clsMaster

Namespace clsKMF

    ''' <summary>得意先マスター（KMF）クラス</summary>
    Public Class mclsKMF

        Public mcnnMate As OracleConnection
        Public mobjcommDB As clsCommDB.mclsCommDB
        Public mintKaisya As Integer        '会社
        ''' <summary>
        ''' Set before fncKmf_Check together with mintKaisya; the result is written to mstrKmf_Name.
        ''' </summary>
        Public mlngCd As Long               'チェックする得意先コード
        Public mstrKmf_Name As String = ""  'チェック結果：得意先名

        ''' <summary>会社の得意先をコード順に dtbKmf（列 CD, NM）へ読む。失敗すれば False。</summary>
        Public Function fncSQL_DataTable_Index_Get_1(ByVal dtbKmf As DataTable) As Boolean
            Dim strSQL As String = "SELECT CD, NM FROM KMF WHERE KAISYA = :KAISYA ORDER BY CD"
            ' The name string identifies this method in error log lines.
            Return fncSQL_DataTable_Fill(mcnnMate, mobjcommDB, "mclsKMF.fncSQL_DataTable_Index_Get_1", strSQL, dtbKmf,
                                         "KAISYA", mintKaisya)
        End Function

        ''' <summary>会社 mintKaisya の得意先 mlngCd を探し、あれば mstrKmf_Name を入れて True。無ければ（失敗も）"" で False。</summary>
        Public Function fncKmf_Check() As Boolean
            Dim strSQL As String = "SELECT NM FROM KMF WHERE KAISYA = :KAISYA AND CD = :CD"
            ' Cleared first, so a miss or a failure never leaves the previous customer's name
            ' behind.
            mstrKmf_Name = ""
            Dim dtb As DataTable = fncSQL_Get(mcnnMate, mobjcommDB, "mclsKMF.fncKmf_Check", strSQL,
                                              "KAISYA", mintKaisya, "CD", mlngCd)
            ' A Nothing table and a table with zero rows both count as not found.
            If dtb Is Nothing OrElse dtb.Rows.Count = 0 Then Return False
            ' A row whose name is NULL still counts as found, with an empty name.
            mstrKmf_Name = If(IsDBNull(dtb.Rows(0)("NM")), "", CStr(dtb.Rows(0)("NM")))
            Return True
        End Function

    End Class

End Namespace
