Imports System.IO
Imports System.Xml.Serialization
Imports Oracle.DataAccess.Client

Namespace clsCommDB

    ''' <summary>メッセージ番号（FncGET_MSG の第１引数）</summary>
    Public Enum ConErr
        開始以降終了 = 16
    End Enum

    ''' <summary>メッセージ区分（FncGET_MSG の第２引数）</summary>
    Public Enum ConRange
        終了 = 16
    End Enum

    ''' <summary>ファンクションパネルの表示形式（cntsubFP_Disp の引数）</summary>
    Public Enum ConfrmFormat
        F5のみ = 5
    End Enum

    ''' <summary>初期設定XML（プログラムフォルダの 初期設定.xml）の内容。値はすべて文字列のまま持つ。</summary>
    <XmlRoot("初期設定")>
    Public Class Xml初期設定Data
        ''' <summary>
        ''' Every setting is kept as text. Numeric ones are converted where used; for example, Xml会社
        ''' goes through Val in the selection forms.
        ''' </summary>
        Public Xml会社 As String
        Public Xml店舗 As String
        Public Xml名称 As String
        Public Xml端末 As String
        Public Xml端末名称 As String
        Public Xml担当者 As String
        Public Xml複数起動 As String
        ''' <summary>
        ''' Used as the connection string exactly as read.
        ''' </summary>
        Public Xmlオラクル As String
        Public XmlCSV_READ_PATH As String
        Public XmlCSV_READ_PATHLast As String
        Public XmlCSV_READ_Last As String
        Public XmlCSV_WRITE_PATH As String
        Public XmlCSV_WRITE_PATHLast As String
        Public XmlCSV_WRITE_Last As String
        Public XmlEXCEL_PATH As String
        Public XmlPDF_PATH As String
        ''' <summary>
        ''' When this is empty or missing, nothing is logged at all.
        ''' </summary>
        Public XmlLOG_PATH As String
        Public XmlLOG As String
        Public Xml端末Level As String
        Public Xml担当Level As String
        Public XmlメンテMode As String
        Public Xml実行チェック As String
        Public XmlSuperPassWord As String
        Public XmlPrintNo As String
        Public Xml検索 As String
        Public Xml処理店舗 As String
        Public Xmlプリンター As String
        Public Xml週開始曜日 As String
        Public XmlMATE As String
    End Class

    ''' <summary>共通処理：初期設定、データベース接続、システム日付、メッセージ、ログ</summary>
    Public Class mclsCommDB

        Public Const C_XML_FILE As String = "初期設定.xml"

        ''' <summary>
        ''' Set before pfc共通開始. The XML file and a relative log folder are resolved from it, and an
        ''' empty value means the current directory.
        ''' </summary>
        Public mstrPATH As String = ""                      'プログラムフォルダ
        Public Xml初期設定 As New Xml初期設定Data
        ''' <summary>
        ''' Opened by pfcDBOpen and used afterwards by pfcGetSysdate and FncGET_MSG.
        ''' </summary>
        Public mcnnMate As New OracleConnection
        Public mcmdMate As New OracleCommand
        ''' <summary>
        ''' Both stay 0 until pfcGetSysdate reads a row.
        ''' </summary>
        Public mintSYSDATE As Integer                       'yyyymmdd
        Public mintSYSDATE_Time As Integer                  'hhmmss
        Public mstrMsg_1 As String = ""
        ''' <summary>
        ''' Set before pfc共通開始 and psb共通終了 to keep start and end lines out of the log.
        ''' </summary>
        Public mbln起動終了No_Log As Boolean = False         'True:開始・終了をログに書かない

        ''' <summary>初期設定XMLを読む。読めなければ False。blnLog が True なら開始をログに書く。</summary>
        Public Function pfc共通開始(ByVal blnLog As Boolean) As Boolean
            Try
                Using sr As New StreamReader(Path.Combine(mstrPATH, C_XML_FILE))
                    ' Replaces the whole settings object. Elements missing from the file come back
                    ' as Nothing, because the fields have no initial values.
                    Xml初期設定 = CType(New XmlSerializer(GetType(Xml初期設定Data)).Deserialize(sr), Xml初期設定Data)
                End Using
            Catch ex As Exception
                ' A read failure returns False without writing anything to the log.
                Return False
            End Try
            ' Logging comes after the read, because the log folder is taken from the settings.
            If blnLog AndAlso Not mbln起動終了No_Log Then psbログ出力("開始", "", Nothing)
            Return True
        End Function

        Public Sub psb共通終了()
            If Not mbln起動終了No_Log Then psbログ出力("終了", "", Nothing)
        End Sub

        ''' <summary>初期設定の接続文字列（Xmlオラクル）で接続する。失敗すれば False。</summary>
        Public Function pfcDBOpen() As Boolean
            Try
                mcnnMate.ConnectionString = Xml初期設定.Xmlオラクル
                mcnnMate.Open()
                ' mcmdMate is bound to the connection only once it has opened.
                mcmdMate.Connection = mcnnMate
                Return True
            Catch ex As Exception
                psbログ出力ERR("pfcDBOpen", "", ex)
                Return False
            End Try
        End Function

        ''' <summary>データベースの時計で mintSYSDATE（yyyymmdd）と mintSYSDATE_Time（hhmmss）を設定する。</summary>
        Public Sub pfcGetSysdate()
            ' Uses the database server's clock, not the PC's.
            Dim strSQL As String = "SELECT TO_CHAR(SYSDATE,'YYYYMMDD'), TO_CHAR(SYSDATE,'HH24MISS') FROM DUAL"
            Try
                Using cmd As New OracleCommand(strSQL, mcnnMate), drd As OracleDataReader = cmd.ExecuteReader()
                    If drd.Read() Then
                        mintSYSDATE = CInt(drd(0))
                        ' The text is zero-padded, so 9 o'clock reads "090000", which CInt turns
                        ' into 90000.
                        mintSYSDATE_Time = CInt(drd(1))
                    End If
                End Using
            Catch ex As Exception
                psbログ出力ERR("pfcGetSysdate", strSQL, ex)
            End Try
        End Sub

        ''' <summary>メッセージテーブル（MSG）から番号・区分のメッセージを mstrMsg_1 に読む。あれば True。</summary>
        Public Function FncGET_MSG(ByVal intNo As Integer, ByVal intKbn As Integer) As Boolean
            Dim strSQL As String = "SELECT MSG1 FROM MSG WHERE MSGNO = :MSGNO AND MSGKBN = :MSGKBN"
            Try
                Using cmd As New OracleCommand(strSQL, mcnnMate)
                    cmd.Parameters.Add("MSGNO", intNo)
                    cmd.Parameters.Add("MSGKBN", intKbn)
                    Dim objMsg As Object = cmd.ExecuteScalar()
                    ' Nothing means no row, and DBNull means a NULL message. Both return False and
                    ' leave mstrMsg_1 unchanged.
                    If objMsg Is Nothing OrElse IsDBNull(objMsg) Then Return False
                    mstrMsg_1 = CStr(objMsg)
                    Return True
                End Using
            Catch ex As Exception
                psbログ出力ERR("FncGET_MSG", strSQL, ex)
                Return False
            End Try
        End Function

        ''' <summary>エラーをログファイルに書く。</summary>
        Public Sub psbログ出力ERR(ByVal strPGMID As String, ByVal strSQL As String, ByVal ex As Exception)
            psbログ出力ERR_LOG(strPGMID, strSQL, ex)
        End Sub

        Public Sub psbログ出力ERR_LOG(ByVal strPGMID As String, ByVal strSQL As String, ByVal ex As Exception)
            ' The kind column becomes "ERR " followed by the program id.
            psbログ出力("ERR " & strPGMID, strSQL, ex)
        End Sub

        ''' <summary>初期設定のログフォルダ（相対ならプログラムフォルダ基準）の yyyymmdd.log に１行追記する。</summary>
        Private Sub psbログ出力(ByVal strKind As String, ByVal strSQL As String, ByVal ex As Exception)
            ' With no log folder set, nothing is written.
            If String.IsNullOrEmpty(Xml初期設定.XmlLOG_PATH) Then Exit Sub
            Try
                Dim strDir As String = Path.Combine(mstrPATH, Xml初期設定.XmlLOG_PATH)
                ' CreateDirectory does nothing if the folder already exists.
                Directory.CreateDirectory(strDir)
                ' One tab-separated line: time, kind, SQL with CRLF flattened to spaces, and the
                ' exception message. The file is named after today's local date.
                File.AppendAllText(Path.Combine(strDir, Now.ToString("yyyyMMdd") & ".log"),
                    Now.ToString("HH:mm:ss") & vbTab & strKind & vbTab & Replace(strSQL, vbCrLf, " ") &
                    vbTab & If(ex Is Nothing, "", ex.Message) & vbCrLf)
            Catch
                'ログが書けなくても処理は続ける
            End Try
        End Sub
    End Class

End Namespace
