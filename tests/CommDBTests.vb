Imports System.IO

Public Class CommDBTests

    <Fact>
    Public Sub Settings_are_read_and_a_missing_file_fails()
        Dim objCommDB As New clsCommDB.mclsCommDB With {.mstrPATH = AppDomain.CurrentDomain.BaseDirectory}
        Assert.True(objCommDB.pfc共通開始(False))
        Assert.Equal("1", objCommDB.Xml初期設定.Xml会社)
        Assert.Contains("127.0.0.1", objCommDB.Xml初期設定.Xmlオラクル)
        ' The temp folder is expected to hold no settings file, so pfc共通開始 must now report False.
        objCommDB.mstrPATH = Path.GetTempPath()
        Assert.False(objCommDB.pfc共通開始(False))
    End Sub

    <Fact>
    Public Sub A_connection_that_fails_returns_False_and_is_logged()
        ' A fresh random folder means the log folder under it holds only the file written by this
        ' failed open, which the assertion below reads as the first file found.
        Dim strDir As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Dim objCommDB As New clsCommDB.mclsCommDB With {.mstrPATH = strDir}
        objCommDB.Xml初期設定.XmlLOG_PATH = "log"
        ' Host and port are in the form the client parses, but the password is wrong, so the
        ' failure comes from the login itself.
        objCommDB.Xml初期設定.Xmlオラクル = "User Id=mate;Password=wrong;Data Source=127.0.0.1:3306/MATE"
        Assert.False(objCommDB.pfcDBOpen())
        Assert.Contains("pfcDBOpen", File.ReadAllText(Directory.GetFiles(Path.Combine(strDir, "log"))(0)))
    End Sub

    <Fact>
    Public Sub Sysdate_and_messages_come_from_the_database()
        Dim objCommDB As clsCommDB.mclsCommDB = TestDb.Open()
        objCommDB.pfcGetSysdate()
        ' mintSYSDATE holds today as a yyyyMMdd integer, for example 20240420.
        Assert.Equal(CInt(Now.ToString("yyyyMMdd")), objCommDB.mintSYSDATE)
        Assert.True(objCommDB.FncGET_MSG(clsCommDB.ConErr.開始以降終了, clsCommDB.ConRange.終了))
        Assert.Equal("開始が終了より大きくなっています。", objCommDB.mstrMsg_1)
        Assert.False(objCommDB.FncGET_MSG(999, 1))
        objCommDB.mcnnMate.Close()
    End Sub
End Class
