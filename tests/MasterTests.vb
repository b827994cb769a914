Imports System.IO

''' <summary>マスタークラス：会社 91 の行を入れて一覧・名称チェック・自動表示を確かめる。</summary>
Public Class MasterTests

    ''' <summary>
    ''' Company 9100 is cleared too, because several tests put rows under it to show that other
    ''' companies' rows are left out.
    ''' </summary>
    Private Const C_KAISYA As Integer = 91

    ''' <summary>
    ''' Deletes the rows of both companies from every table these tests fill, so each test sees only
    ''' its own rows. The connection is returned open, and each test closes it when done.
    ''' </summary>
    Private Shared Function fncOpen() As clsCommDB.mclsCommDB
        Dim objCommDB As clsCommDB.mclsCommDB = TestDb.Open()
        For Each strTable As String In {"TENPO", "TENPO_SCD", "DBNRI", "BUNRI", "BUMON", "SIIRE", "MAKER", "TANTO",
                                        "SYOHN", "KMF", "CLASS", "REGMF", "SNAME", "SYSTM"}
            TestDb.Exec(objCommDB, "DELETE FROM " & strTable & " WHERE KAISYA IN (" & C_KAISYA & ", 9100)")
        Next
        Return objCommDB
    End Function

    ''' <summary>
    ''' Builds the shape the list methods fill: CD as the primary key, of the type given, plus NM.
    ''' Long is needed where a code exceeds the Integer range.
    ''' </summary>
    Private Shared Function fncTable(ByVal typCD As Type) As DataTable
        Dim dtb As New DataTable
        dtb.PrimaryKey = {dtb.Columns.Add("CD", typCD)}
        dtb.Columns.Add("NM", GetType(String))
        Return dtb
    End Function

    ''' <summary>
    ''' Joins rows as "CD:NM" in row order, so a single string comparison checks content, count and
    ''' order together.
    ''' </summary>
    Private Shared Function fncRows(ByVal dtb As DataTable) As String
        Return String.Join(",", dtb.Rows.Cast(Of DataRow).Select(Function(r) r("CD").ToString() & ":" & r("NM").ToString()))
    End Function

    <Fact>
    Public Sub Lists_hold_the_company_rows_in_code_order()
        Dim objCommDB As clsCommDB.mclsCommDB = fncOpen()
        ' Codes go in out of order and one row is put under 9100. The expected "10:店A,20:店B" thus
        ' shows both sorting by CD and filtering by company.
        TestDb.Exec(objCommDB, "INSERT INTO TENPO (KAISYA, CD, NM) VALUES (91, 20, '店B'), (91, 10, '店A'), (9100, 5, '他社')")
        TestDb.Exec(objCommDB, "INSERT INTO TENPO_SCD (KAISYA, CD, NM) VALUES (91, 101, '表示A')")
        ' Only code 2 has TYOAI 1, and only that row comes back from the 帳合 list.
        TestDb.Exec(objCommDB, "INSERT INTO SIIRE (KAISYA, CD, NM, TYOAI) VALUES (91, 2, '卸', 1), (91, 1, '仕入', 0)")
        ' Registers sit under two stores; mintTenpo 20 keeps only register 2.
        TestDb.Exec(objCommDB, "INSERT INTO REGMF (KAISYA, TENPO, CD, NM) VALUES (91, 10, 1, 'レジ1'), (91, 20, 2, 'レジ2')")
        ' With mintMain 8, only SUB 3 is listed and MAIN 6 is left out.
        TestDb.Exec(objCommDB, "INSERT INTO SNAME (KAISYA, MAIN, SUB, NM) VALUES (91, 8, 3, '赤'), (91, 6, 1, 'S')")
        ' 1234567890123 exceeds Integer's maximum of 2147483647, so this list is read into the
        ' Long-keyed table.
        TestDb.Exec(objCommDB, "INSERT INTO TANTO (KAISYA, CD, NM) VALUES (91, 1234567890123, '長コード')")

        Dim dtb As DataTable = fncTable(GetType(Integer))
        Dim objTenpo As New clsTENPO.mclsTENPO With {.mcnnMate = objCommDB.mcnnMate, .mobjcommDB = objCommDB, .mintKAISYA = C_KAISYA}
        Assert.True(objTenpo.fncSQL_DataTable_Index_Get(dtb))
        Assert.Equal("10:店A,20:店B", fncRows(dtb))
        ' Rows.Find works only because fncTable made CD the primary key, and it finds 20 because
        ' the stored key is Integer.
        Assert.Equal("店B", dtb.Rows.Find(20)("NM"))

        dtb = fncTable(GetType(Integer))
        ' The same TENPO_SCD row is reached through clsTENPO and, below, through clsTENPO_SCD, and
        ' both give the same single row.
        Assert.True(objTenpo.fncSQL_DataTable_Index_Get_SCD(dtb))
        Assert.Equal("101:表示A", fncRows(dtb))
        dtb = fncTable(GetType(Integer))
        Dim objScd As New clsTENPO_SCD.mclsTENPO_SCD With {.mcnnMate = objCommDB.mcnnMate, .mobjcommDB = objCommDB, .mintKAISYA = C_KAISYA}
        Assert.True(objScd.fncSQL_DataTable_Index_Get(dtb))
        Assert.Equal("101:表示A", fncRows(dtb))

        Dim objSiire As New clsSIIRE.mclsSIIRE With {.mcnnMate = objCommDB.mcnnMate, .mobjcommDB = objCommDB, .mintKAISYA = C_KAISYA}
        dtb = fncTable(GetType(Integer))
        Assert.True(objSiire.fncSQL_DataTable_Index_Get(dtb))
        Assert.Equal("1:仕入,2:卸", fncRows(dtb))
        dtb = fncTable(GetType(Integer))
        Assert.True(objSiire.fncSQL_DataTable_DataGridIndex_Get帳合(dtb))
        Assert.Equal("2:卸", fncRows(dtb))

        dtb = fncTable(GetType(Integer))
        Dim objRegmf As New clsREGMF.mclsREGMF With {.mcnnMate = objCommDB.mcnnMate, .mobjcommDB = objCommDB, .mintKaisya = C_KAISYA, .mintTenpo = 20}
        Assert.True(objRegmf.fncSQL_DataTable_Index_Get(dtb))
        Assert.Equal("2:レジ2", fncRows(dtb))

        dtb = fncTable(GetType(Integer))
        Dim objSName As New clsSNAME.mclsSNAME With {.mcnnMate = objCommDB.mcnnMate, .mobjcommDB = objCommDB, .mintKaisya = C_KAISYA, .mintMain = 8}
        Assert.True(objSName.fncSNAME_DataTable_Get_NM(dtb))
        Assert.Equal("3:赤", fncRows(dtb))

        dtb = fncTable(GetType(Long))
        Dim objTanto As New clsTANTO.mclsTANTO With {.mcnnMate = objCommDB.mcnnMate, .mobjcommDB = objCommDB, .mintKAISYA = C_KAISYA}
        Assert.True(objTanto.fncSQL_DataTable_Index_Get(dtb))
        Assert.Equal("1234567890123:長コード", fncRows(dtb))
        objCommDB.mcnnMate.Close()
    End Sub

    ''' <summary>
    ''' Rows go in out of order, so first and last depend on sorting by code. DBNRI 1 covers 110 and
    ''' 120, and BUNRI 110 covers BUMON 1101 and 1103. DBNRI 3, company 9100 and BUNRI 210 (which
    ''' exists but has no BUMON) each give -1.
    ''' </summary>
    <Fact>
    Public Sub Auto_fill_gives_first_or_last_classification_and_department_or_minus_1()
        Dim objCommDB As clsCommDB.mclsCommDB = fncOpen()
        TestDb.Exec(objCommDB, "INSERT INTO BUNRI (KAISYA, CD, NM, DBNRI) VALUES (91, 120, '分B', 1), (91, 110, '分A', 1), (91, 210, '分C', 2)")
        TestDb.Exec(objCommDB, "INSERT INTO BUMON (KAISYA, CD, NM, BUNRI) VALUES (91, 1103, '部C', 110), (91, 1101, '部A', 110), (91, 1201, '部D', 120)")
        Dim objBunri As New clsBUNRI.mclsBUNRI With {.mcnnMate = objCommDB.mcnnMate, .mobjcommDB = objCommDB}
        Dim objBumon As New clsBUMON.mclsBUMON With {.mcnnMate = objCommDB.mcnnMate, .mobjcommDB = objCommDB}

        Assert.Equal(110, objBunri.FncDBNRI_From_Get(C_KAISYA, 1))
        Assert.Equal(-1, objBunri.FncDBNRI_From_Get(C_KAISYA, 3))
        Assert.Equal(-1, objBunri.FncDBNRI_From_Get(9100, 1))
        Assert.Equal(120, objBunri.FncDBNRI_To_Get(C_KAISYA, 1))
        Assert.Equal(-1, objBunri.FncDBNRI_To_Get(C_KAISYA, 3))
        Assert.Equal(1101, objBumon.FncBUNRI_From_Get(C_KAISYA, 110))
        Assert.Equal(1103, objBumon.FncBUNRI_To_Get(C_KAISYA, 110))
        Assert.Equal(-1, objBumon.FncBUNRI_From_Get(C_KAISYA, 210))
        Assert.Equal(-1, objBumon.FncBUNRI_To_Get(C_KAISYA, 210))
        objCommDB.mcnnMate.Close()
    End Sub

    ''' <summary>
    ''' One object is reused across a hit and a miss, so the miss must also clear the name and set
    ''' the password to 0. The list call keys on Long.
    ''' </summary>
    <Fact>
    Public Sub Staff_and_customer_checks_set_the_name_or_clear_it()
        Dim objCommDB As clsCommDB.mclsCommDB = fncOpen()
        TestDb.Exec(objCommDB, "INSERT INTO TANTO (KAISYA, CD, NM, PASSWORD) VALUES (91, 7, '山田', 1234)")
        TestDb.Exec(objCommDB, "INSERT INTO KMF (KAISYA, CD, NM) VALUES (91, 5001, '得意先A')")

        Dim objTanto As New clsTANTO.mclsTANTO With {.mcnnMate = objCommDB.mcnnMate, .mobjcommDB = objCommDB, .mintKAISYA = C_KAISYA, .mlngCD = 7}
        Assert.True(objTanto.fncTANTO_Check())
        Assert.Equal("山田", objTanto.mstrTANTO_Name)
        Assert.Equal(1234, objTanto.mintPassWord)
        objTanto.mlngCD = 8
        Assert.False(objTanto.fncTANTO_Check())
        Assert.Equal("", objTanto.mstrTANTO_Name)
        Assert.Equal(0, objTanto.mintPassWord)

        Dim objKmf As New clsKMF.mclsKMF With {.mcnnMate = objCommDB.mcnnMate, .mobjcommDB = objCommDB, .mintKaisya = C_KAISYA, .mlngCd = 5001}
        Assert.True(objKmf.fncKmf_Check())
        Assert.Equal("得意先A", objKmf.mstrKmf_Name)
        objKmf.mlngCd = 5002
        Assert.False(objKmf.fncKmf_Check())
        Assert.Equal("", objKmf.mstrKmf_Name)
        Dim dtb As DataTable = fncTable(GetType(Long))
        Assert.True(objKmf.fncSQL_DataTable_Index_Get_1(dtb))
        Assert.Equal("5001:得意先A", fncRows(dtb))
        objCommDB.mcnnMate.Close()
    End Sub

    ''' <summary>
    ''' Codes 1 and 4 have TENPO 0; code 4 has a nonzero DELDATE, and codes 2 and 3 belong to stores
    ''' 10 and 20.
    ''' </summary>
    <Fact>
    Public Sub Products_are_found_by_store_when_locked_and_listed_by_ranges()
        Dim objCommDB As clsCommDB.mclsCommDB = fncOpen()
        TestDb.Exec(objCommDB, "INSERT INTO SYOHN (KAISYA, CD, NM, BUNRI, BUMON, TENPO, DELDATE) VALUES " &
                    "(91, 1, '共通品', 110, 1101, 0, 0), (91, 2, '店10品', 110, 1102, 10, 0), " &
                    "(91, 3, '店20品', 120, 1201, 20, 0), (91, 4, '削除品', 110, 1101, 0, 20240101)")
        Dim objSyohn As New clsSYOHN.mclsSYOHN With {.mcnnMate = objCommDB.mcnnMate, .mobjcommDB = objCommDB, .mintKaisya = C_KAISYA}

        ' 店舗ロック無し：店舗に関係なく探す
        objSyohn.mintTenpo = 10 : objSyohn.mlngCd = 3
        ' Without the lock, store 10 still finds store 20's code 3.
        Assert.True(objSyohn.fncSyohn_Check())
        Assert.Equal("店20品", objSyohn.mstrSyohn_Name)
        ' 店舗ロック有り：その店舗の商品と共通商品だけ
        objSyohn.mintSyohnTenpoLock = 1
        ' With the lock, code 3 is no longer found from store 10, but common code 1 is.
        Assert.False(objSyohn.fncSyohn_Check())
        Assert.Equal("", objSyohn.mstrSyohn_Name)
        objSyohn.mlngCd = 1
        Assert.True(objSyohn.fncSyohn_Check())
        Assert.Equal("共通品", objSyohn.mstrSyohn_Name)

        ' fnc商品_get：店舗 0 は全店舗から
        objSyohn.sub商品_Clear_All()
        ' After the clear, the test sets only the company and code in element 0, and the get is
        ' expected to fill the name into that same element.
        objSyohn.mudtSYOHN(0).mintKAISYA = C_KAISYA
        objSyohn.mudtSYOHN(0).mlngCD = 3
        Assert.True(objSyohn.fnc商品_get())
        Assert.Equal("店20品", objSyohn.mudtSYOHN(0).mstrNM)
        objSyohn.mudtSYOHN(0).mlngCD = 9
        Assert.False(objSyohn.fnc商品_get())

        ' 分類 110、部門 1101～1102、ロック店舗 10：削除品と他店の商品は出ない
        Dim dtb As DataTable = fncTable(GetType(Long))
        ' Store 10 with BUNRI 110 and BUMON 1101..1102 gives 1 and 2. Code 3 is excluded by its
        ' store and code 4 by DELDATE.
        Assert.True(objSyohn.FncSQL_DataTable_Get_条件_100(dtb, 10, 110, 110, 1101, 1102))
        Assert.Equal("1:共通品,2:店10品", fncRows(dtb))
        ' Clearing between calls keeps earlier rows from mixing into the next result.
        dtb.Clear()
        ' Store 20 with wide ranges gives 1 and 3; code 2 is another store's, and code 4 is still
        ' excluded.
        Assert.True(objSyohn.FncSQL_DataTable_Get_条件_100(dtb, 20, 0, 9999, 0, 9999))
        Assert.Equal("1:共通品,3:店20品", fncRows(dtb))
        dtb.Clear()
        ' The plain list ignores stores but still leaves out the deleted code 4.
        Assert.True(objSyohn.fncSQL_DataTable_Index_Get(dtb))
        Assert.Equal("1:共通品,2:店10品,3:店20品", fncRows(dtb))
        objCommDB.mcnnMate.Close()
    End Sub

    ''' <summary>
    ''' SNAME is looked up by company, MAIN and SUB taken from element 0. VALUE2 comes back as 2.5D,
    ''' so the value is read as Decimal.
    ''' </summary>
    <Fact>
    Public Sub Name_master_and_system_values_come_by_key()
        Dim objCommDB As clsCommDB.mclsCommDB = fncOpen()
        TestDb.Exec(objCommDB, "INSERT INTO SNAME (KAISYA, MAIN, SUB, NM, VALUE1, VALUE2) VALUES (91, 999, 414, '顧客', 1, 2.5)")
        TestDb.Exec(objCommDB, "INSERT INTO SYSTM (KAISYA, HAJIME, SIME) VALUES (91, 4, 20)")

        Dim objSName As New clsSNAME.mclsSNAME With {.mcnnMate = objCommDB.mcnnMate, .mobjcommDB = objCommDB}
        objSName.mudtSNAME(0).mintKAISYA = C_KAISYA
        objSName.mudtSNAME(0).mintMAIN = 999
        objSName.mudtSNAME(0).mlngSUB = 414
        Assert.True(objSName.fncその他名_get())
        Assert.Equal(1D, objSName.mudtSNAME(0).mdecVALUE1)
        Assert.Equal(2.5D, objSName.mudtSNAME(0).mdecVALUE2)
        objSName.subその他名_Clear_All()
        ' The clear resets values as well as keys, so the keys are set again before the next
        ' lookup.
        Assert.Equal(0D, objSName.mudtSNAME(0).mdecVALUE1)
        objSName.mudtSNAME(0).mintKAISYA = C_KAISYA
        objSName.mudtSNAME(0).mintMAIN = 999
        objSName.mudtSNAME(0).mlngSUB = 415
        Assert.False(objSName.fncその他名_get())

        ' SYSTM is looked up by company alone; 9100 has no row, so the get returns False.
        Dim objSystm As New clsSYSTM.mclsSYSTM With {.mcnnMate = objCommDB.mcnnMate, .mobjcommDB = objCommDB}
        objSystm.subシステム_Clear_All()
        objSystm.mudtSYSTM(0).mintKAISYA = C_KAISYA
        Assert.True(objSystm.fncシステム_get())
        Assert.Equal(4, objSystm.mudtSYSTM(0).mintHAJIME)
        Assert.Equal(20, objSystm.mudtSYSTM(0).mintSIME)
        objSystm.mudtSYSTM(0).mintKAISYA = 9100
        Assert.False(objSystm.fncシステム_get())
        objCommDB.mcnnMate.Close()
    End Sub

    ''' <summary>
    ''' Closing the connection first makes both queries fail. The methods are expected to return
    ''' False and -1 rather than throw, and to log their class and method names.
    ''' </summary>
    <Fact>
    Public Sub A_failed_query_is_logged_and_returns_False_or_minus_1()
        Dim objCommDB As clsCommDB.mclsCommDB = TestDb.Open()
        objCommDB.mcnnMate.Close()
        Dim objMaker As New clsMAKER.mclsMAKER With {.mcnnMate = objCommDB.mcnnMate, .mobjcommDB = objCommDB, .mintKaisya = C_KAISYA}
        Assert.False(objMaker.fncSQL_DataTable_Index_Get(fncTable(GetType(Integer))))
        Dim objBumon As New clsBUMON.mclsBUMON With {.mcnnMate = objCommDB.mcnnMate, .mobjcommDB = objCommDB}
        Assert.Equal(-1, objBumon.FncBUNRI_To_Get(C_KAISYA, 110))
        ' The log path is the settings folder joined with XmlLOG_PATH, and the file is named by
        ' today's date in yyyyMMdd form.
        Dim strLog As String = File.ReadAllText(Path.Combine(objCommDB.mstrPATH, objCommDB.Xml初期設定.XmlLOG_PATH, Now.ToString("yyyyMMdd") & ".log"))
        Assert.Contains("mclsMAKER.fncSQL_DataTable_Index_Get", strLog)
        Assert.Contains("mclsBUMON.FncBUNRI_To_Get", strLog)
    End Sub
End Class
