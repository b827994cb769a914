Imports Oracle.DataAccess.Client

Namespace clsMaster

    ''' <summary>マスタークラス共通：パラメータ付き SQL を実行して DataTable に読む。</summary>
    Friend Module mdlMaster

        ''' <summary>
        ''' strSQL を arrPrm（名前, 値, 名前, 値 …。SQL 側は :名前）で実行し、結果を新しい DataTable で返す。
        ''' 失敗すれば mobjcommDB のログに書いて Nothing。
        ''' </summary>
        Friend Function fncSQL_Get(ByVal cnnMate As OracleConnection, ByVal objCommDB As clsCommDB.mclsCommDB,
                                   ByVal strPGMID As String, ByVal strSQL As String,
                                   ByVal ParamArray arrPrm() As Object) As DataTable
            Try
                Using cmd As New OracleCommand(strSQL, cnnMate)
                    ' Pairs are read two at a time; an odd last element has no value and is
                    ' skipped, e.g. ("CD", 5, "NM") binds only CD.
                    For i As Integer = 0 To arrPrm.Length - 2 Step 2
                        ' ODP.NET binds by position unless BindByName is set, so the pairs must
                        ' follow the order of the placeholders in strSQL.
                        cmd.Parameters.Add(CStr(arrPrm(i)), arrPrm(i + 1))
                    Next
                    Using drd As OracleDataReader = cmd.ExecuteReader()
                        Dim dtb As New DataTable
                        ' Load reads every row before the reader and command are disposed, so the
                        ' table stays usable after the return.
                        dtb.Load(drd)
                        Return dtb
                    End Using
                End Using
            Catch ex As Exception
                objCommDB.psbログ出力ERR(strPGMID, strSQL, ex)
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' strSQL（列 CD, NM）の結果を呼出し元の DataTable（列 CD, NM、CD が主キー）に行として加える。
        ''' 失敗すればログに書いて False。名称が NULL なら空文字。
        ''' </summary>
        Friend Function fncSQL_DataTable_Fill(ByVal cnnMate As OracleConnection, ByVal objCommDB As clsCommDB.mclsCommDB,
                                              ByVal strPGMID As String, ByVal strSQL As String, ByVal dtb As DataTable,
                                              ByVal ParamArray arrPrm() As Object) As Boolean
            ' The array is passed on as the ParamArray itself, so the pairs reach fncSQL_Get
            ' unchanged; a failure there is already logged.
            Dim dtbSQL As DataTable = fncSQL_Get(cnnMate, objCommDB, strPGMID, strSQL, arrPrm)
            If dtbSQL Is Nothing Then Return False
            Try
                For Each drw As DataRow In dtbSQL.Rows
                    ' Rows.Add fills by position, so CD and NM must be the first two columns of
                    ' the caller's table; a duplicate CD breaks the primary key and lands in the
                    ' Catch, and rows added before it stay.
                    dtb.Rows.Add(drw("CD"), If(IsDBNull(drw("NM")), "", drw("NM")))
                Next
            Catch ex As Exception
                objCommDB.psbログ出力ERR(strPGMID, strSQL, ex)
                Return False
            End Try
            Return True
        End Function

        ''' <summary>１行１列の SQL（NVL(MIN(CD), -1) など）の値を返す。失敗すれば -1（ログに書く）。</summary>
        Friend Function fncSQL_CD_Get(ByVal cnnMate As OracleConnection, ByVal objCommDB As clsCommDB.mclsCommDB,
                                      ByVal strPGMID As String, ByVal strSQL As String,
                                      ByVal ParamArray arrPrm() As Object) As Integer
            Dim dtbSQL As DataTable = fncSQL_Get(cnnMate, objCommDB, strPGMID, strSQL, arrPrm)
            ' An empty result and a failure both give -1, so a real value of -1 cannot be told
            ' apart from them.
            If dtbSQL Is Nothing OrElse dtbSQL.Rows.Count = 0 Then Return -1
            ' A NULL value is not caught here, because CInt of DBNull throws, so the SQL needs NVL
            ' or similar.
            Return CInt(dtbSQL.Rows(0)(0))
        End Function

    End Module

End Namespace
