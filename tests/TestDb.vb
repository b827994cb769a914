Imports Oracle.DataAccess.Client

' The tests share one database and open real forms: run them one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Opens the shipped settings' database (stubs/db.sh must have run) for tests that need it.</summary>
Public Module TestDb

    Public Function Open() As clsCommDB.mclsCommDB
        Dim objCommDB As New clsCommDB.mclsCommDB With {.mstrPATH = AppDomain.CurrentDomain.BaseDirectory}
        Assert.True(objCommDB.pfc共通開始(False))
        Assert.True(objCommDB.pfcDBOpen())
        Return objCommDB
    End Function

    Public Sub Exec(ByVal objCommDB As clsCommDB.mclsCommDB, ByVal strSQL As String)
        Using cmd As New OracleCommand(strSQL, objCommDB.mcnnMate)
            cmd.ExecuteNonQuery()
        End Using
    End Sub
End Module
