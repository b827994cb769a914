Imports Oracle.DataAccess.Client
Imports clsMaster

Namespace clsTANTO

    ''' <summary>担当者データクラス</summary>
    Public Class mclsTANTO

        Public mcnnMate As OracleConnection
        Public mobjcommDB As clsCommDB.mclsCommDB
        ''' <summary>
        ''' Used by both the list and the check, so one instance serves one company at a time.
        ''' </summary>
        Public mintKAISYA As Integer        '会社
        Public mlngCD As Long               'チェックする担当者コード
        Public mstrTANTO_Name As String = ""    'チェック結果：担当者名
        Public mintPassWord As Integer          'チェック結果：パスワード（0 はパスワード無し）

        ''' <summary>会社の担当者をコード順に dtbTanto（列 CD, NM）へ読む。失敗すれば False。</summary>
        Public Function fncSQL_DataTable_Index_Get(ByVal dtbTanto As DataTable) As Boolean
            ' All staff of the company are listed. No other condition or password column is
            ' involved.
            Dim strSQL As String = "SELECT CD, NM FROM TANTO WHERE KAISYA = :KAISYA ORDER BY CD"
            Return fncSQL_DataTable_Fill(mcnnMate, mobjcommDB, "mclsTANTO.fncSQL_DataTable_Index_Get", strSQL, dtbTanto,
                                         "KAISYA", mintKAISYA)
        End Function

        ''' <summary>
        ''' 会社 mintKAISYA の担当者 mlngCD を探し、あれば mstrTANTO_Name と mintPassWord を入れて True。
        ''' 無ければ（失敗も）名称 ""・パスワード 0 で False。
        ''' </summary>
        Public Function fncTANTO_Check() As Boolean
            Dim strSQL As String = "SELECT NM, PASSWORD FROM TANTO WHERE KAISYA = :KAISYA AND CD = :CD"
            ' Both results are reset before the query runs, so a missing row or a failed query
            ' cannot leave the previous staff member's name or password in place.
            mstrTANTO_Name = ""
            mintPassWord = 0
            Dim dtb As DataTable = fncSQL_Get(mcnnMate, mobjcommDB, "mclsTANTO.fncTANTO_Check", strSQL,
                                              "KAISYA", mintKAISYA, "CD", mlngCD)
            If dtb Is Nothing OrElse dtb.Rows.Count = 0 Then Return False
            ' A NULL name becomes "", and the row still counts as found.
            mstrTANTO_Name = If(IsDBNull(dtb.Rows(0)("NM")), "", CStr(dtb.Rows(0)("NM")))
            ' Only the first row is read. The password is taken as an Integer, matching the
            ' meaning of 0 given on the field.
            mintPassWord = CInt(dtb.Rows(0)("PASSWORD"))
            Return True
        End Function

    End Class

End Namespace
