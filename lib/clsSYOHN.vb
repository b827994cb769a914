Imports Oracle.DataAccess.Client
Imports clsMaster

Namespace clsSYOHN

    ''' <summary>商品マスター（SYOHN）の１行：fnc商品_get のキー（会社・店舗・コード）と結果（名称）</summary>
    Public Structure udtClsSyohn
        Public mintKAISYA As Integer        '会社
        Public mintTENPO As Integer         '店舗（0 は全店舗から探す）
        Public mlngCD As Long               '商品コード
        Public mstrNM As String             '商品名
    End Structure

    ''' <summary>
    ''' 商品マスターデータクラス。商品の TENPO はその商品を持つ店舗（0 は全店共通）。
    ''' 店舗での絞込み（その店舗の商品と共通商品）は、店舗 0 なら行わない。削除済み（DELDATE が 0 以外）は一覧に出さない。
    ''' </summary>
    Public Class mclsSYOHN

        Public mcnnMate As OracleConnection
        Public mobjcommDB As clsCommDB.mclsCommDB
        Public mintKaisya As Integer            '会社
        Public mintTenpo As Integer             'fncSyohn_Check の店舗
        Public mlngCd As Long                   'fncSyohn_Check の商品コード
        Public mstrSyohn_Name As String = ""    'fncSyohn_Check の結果：商品名
        Public mintSyohnTenpoLock As Integer    '商品の店舗ロック（0 以外：店舗を指定した検索・一覧をその店舗の商品に絞る）
        ''' <summary>
        ''' This is a single-element array. The keys are set in mudtSYOHN(0), fnc商品_get is called,
        ''' and the name is then read from mudtSYOHN(0).mstrNM.
        ''' </summary>
        Public mudtSYOHN(0) As udtClsSyohn      'fnc商品_get のキーと結果（0 行目）

        '店舗での絞込み（:TENPO が 0 なら絞らない）
        Private Const C_TENPO条件 As String = " AND (:TENPO = 0 OR TENPO IN (0, :TENPO))"

        ''' <summary>会社の商品をコード順に dtbSyohn（列 CD, NM）へ読む。失敗すれば False。</summary>
        Public Function fncSQL_DataTable_Index_Get(ByVal dtbSyohn As DataTable) As Boolean
            ' This list is not narrowed by store at all. Only rows whose DELDATE is not 0 are
            ' dropped.
            Dim strSQL As String = "SELECT CD, NM FROM SYOHN WHERE KAISYA = :KAISYA AND DELDATE = 0 ORDER BY CD"
            Return fncSQL_DataTable_Fill(mcnnMate, mobjcommDB, "mclsSYOHN.fncSQL_DataTable_Index_Get", strSQL, dtbSyohn,
                                         "KAISYA", mintKaisya)
        End Function

        ''' <summary>
        ''' 会社の商品のうち分類 intBunriFrom～intBunriTo・部門 intBumonFrom～intBumonTo のものを
        ''' コード順に dtbSyohn（列 CD, NM）へ読む。店舗ロック時は店舗 intTenpo の商品に絞る。失敗すれば False。
        ''' </summary>
        Public Function FncSQL_DataTable_Get_条件_100(ByVal dtbSyohn As DataTable, ByVal intTenpo As Integer,
                                                   ByVal intBunriFrom As Integer, ByVal intBunriTo As Integer,
                                                   ByVal intBumonFrom As Integer, ByVal intBumonTo As Integer) As Boolean
            ' BETWEEN includes both ends, and a From above its To returns no rows. Example: with
            ' the lock on and intTenpo 5, products with TENPO 0 or 5 pass. With the lock off, 0 is
            ' bound, :TENPO = 0 becomes true, and products from every store pass.
            Dim strSQL As String = "SELECT CD, NM FROM SYOHN WHERE KAISYA = :KAISYA AND DELDATE = 0" &
                " AND BUNRI BETWEEN :BUNRI_FROM AND :BUNRI_TO AND BUMON BETWEEN :BUMON_FROM AND :BUMON_TO" &
                C_TENPO条件 & " ORDER BY CD"
            ' The lock decides what is bound for TENPO. A lock of 0 forces 0, so intTenpo is
            ' ignored and no store filter applies.
            Return fncSQL_DataTable_Fill(mcnnMate, mobjcommDB, "mclsSYOHN.FncSQL_DataTable_Get_条件_100", strSQL, dtbSyohn,
                                         "KAISYA", mintKaisya, "TENPO", If(mintSyohnTenpoLock = 0, 0, intTenpo),
                                         "BUNRI_FROM", intBunriFrom, "BUNRI_TO", intBunriTo,
                                         "BUMON_FROM", intBumonFrom, "BUMON_TO", intBumonTo)
        End Function

        ''' <summary>
        ''' 会社 mintKaisya の商品 mlngCd を探し（店舗ロック時は店舗 mintTenpo の商品から）、
        ''' あれば mstrSyohn_Name を入れて True。無ければ（失敗も）"" で False。
        ''' </summary>
        Public Function fncSyohn_Check() As Boolean
            ' Cleared first so that a failed check never leaves the previous product's name
            ' behind.
            mstrSyohn_Name = ""
            ' Example: with the lock on, mintTenpo 3 and mlngCd 1001, code 1001 is found under
            ' store 3 or under common store 0. With the lock off, every store is searched.
            Dim strNM As String = fncNM_Get("mclsSYOHN.fncSyohn_Check", mintKaisya, If(mintSyohnTenpoLock = 0, 0, mintTenpo), mlngCd)
            ' fncNM_Get returns "" for a found row whose name is NULL, so a product with no name
            ' still counts as found. Only Nothing means not found.
            If strNM Is Nothing Then Return False
            mstrSyohn_Name = strNM
            Return True
        End Function

        ''' <summary>
        ''' mudtSYOHN(0) の会社・店舗（0 は全店舗）・コードで商品を探し、あれば mudtSYOHN(0).mstrNM を入れて True。
        ''' 無ければ（失敗も）False。
        ''' </summary>
        Public Function fnc商品_get() As Boolean
            With mudtSYOHN(0)
                ' Unlike fncSyohn_Check, the store key is used exactly as given and does not go
                ' through the lock.
                Dim strNM As String = fncNM_Get("mclsSYOHN.fnc商品_get", .mintKAISYA, .mintTENPO, .mlngCD)
                ' .mstrNM is not cleared before the search, so on False it still holds the name
                ' from any earlier successful call.
                If strNM Is Nothing Then Return False
                .mstrNM = strNM
            End With
            Return True
        End Function

        ''' <summary>fnc商品_get のキーと結果を消す。</summary>
        Public Sub sub商品_Clear_All()
            ' This resets the keys to 0 and mstrNM to Nothing, because String is a reference type
            ' with no default text.
            ReDim mudtSYOHN(0)
        End Sub

        '商品名（NULL は ""）。無ければ（失敗も）Nothing
        Private Function fncNM_Get(ByVal strPGMID As String, ByVal intKaisya As Integer, ByVal intTenpo As Integer,
                                   ByVal lngCd As Long) As String
            ' Deleted products are not excluded here, unlike in the lists, so a code whose DELDATE
            ' is set still resolves to its name.
            Dim strSQL As String = "SELECT NM FROM SYOHN WHERE KAISYA = :KAISYA AND CD = :CD" & C_TENPO条件
            Dim dtb As DataTable = fncSQL_Get(mcnnMate, mobjcommDB, strPGMID, strSQL,
                                              "KAISYA", intKaisya, "CD", lngCd, "TENPO", intTenpo)
            If dtb Is Nothing OrElse dtb.Rows.Count = 0 Then Return Nothing
            ' A NULL name becomes "" so that a found row is never returned as Nothing. Callers
            ' rely on Nothing alone to mean that no row was found.
            Return If(IsDBNull(dtb.Rows(0)("NM")), "", CStr(dtb.Rows(0)("NM")))
        End Function

    End Class

End Namespace
