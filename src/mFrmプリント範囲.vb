' Holds the state for a Windows Forms dialog. It has public fields named for ini settings, flags
' for database, cancel, error and function-button state, handles for a pair of sales-time text
' boxes and their labels, and integer constants. The constants follow parallel numbering schemes:
' each condition kind from 1 to 30 maps to a fixed pair of From and To slot numbers by simple
' arithmetic. That pairing is what lets range code find both ends of a condition from its kind
' alone. Screen-position constants fix where the From and To calendars and combo boxes are placed.
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports System.Text

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class mFrmプリント範囲
    Inherits System.Windows.Forms.Form

    '***************************************************************
    '機  能：プリント範囲を指定する
    '引  数: enum処理区分 P_Option_Flg（オプション区分）
    '           0:入力データのみ             1:基本                    2:基本１
    '           3:基本２　                   4:基本３                  5:消込
    '           6:仕入返品１（入力データのみ）
    '           101:注文書　                 102:検収書（入力データのみ）
    '           103:注文書（伝票発行）     104:検収書（伝票発行）
    '           201:基本（受託処理）
    '           202:基本（受託処理・委託編）　　　                
    '           301:１９ＣＢＣ基本情報Ｆ    302:１９ＣＢＣ基本情報Ｆ変換  
    '           303:１７ＣＢＣ基本情報Ｆ    304:１２ＣＢＣ基本情報Ｆ
    '           305:４２ＣＢＣ初調データ    1000:店舗在庫
    '           enumOffice_Kind Office_Flg(エクセル：Excel,ワード:Word)
    '返  値: 
    '備  考: ガット表示
    ' 
    '****************************************************************

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblVer As System.Windows.Forms.Label

    'DBComand
    Public mdrdMate As Oracle.DataAccess.Client.OracleDataReader
    ' Dataset
    ' 大分類情報テーブル 
    ' 分類情報テーブル 
    ' 部門情報テーブル 
    ' レポートマスターテーブル 
    '商品情報所（基本情報マスター）
    ' 担当者情報マスター 
    ' 仕入先情報マスター 
    ' メーカーマスター 
    ' 商品マスター 
    ' キーマスター 
    'クラスマスター 
    ' 商品略称マスター 
    'パスワード情報
    ' 日付情報

    'マスター参照
    'ＪＡＮ管理クラス

    'フォーム

    ' 12CBC移行時 2002/10/30

    ' ini
    Public gintIni会社 As Integer
    Public gintIni店舗 As Integer
    Public gstrIni名称 As String
    Public gintIni端末 As Integer       '1=レジ１
    Public gstrIni端末名称 As String
    Public glngIni担当者 As Long
    Public gintInt複数起動 As Integer
    Public gstrIniオラクル As String
    ''' <summary>
    ''' Read and write paths each come as three separate fields: a base path, a last-used path and
    ''' an integer. Code that updates one direction should update all three together.
    ''' </summary>
    Public gstrIniCSV_READ_PATH As String
    Public gstrIniCSV_READ_PATHLast As String
    Public gintIniCSV_READ_Last As Integer
    Public gstrIniCSV_WRITE_PATH As String
    Public gstrIniCSV_WRITE_PATHLast As String
    Public gintIniCSV_WRITE_Last As Integer
    Public gstrIniEXCEL_PATH As String
    Public gstrIniPDF_PATH As String
    Public gstrIniLOG_PATH As String
    Public gstrIniLOG As String
    Public gintIni端末Level As Integer
    Public gintIni担当Level As Integer
    Public gintIniメンテMode As Integer         '1=メンテモード
    Public gblnIni実行chk As Boolean
    Public gintIniSuperPassWord As Integer      '1=スーパーパスワード
    Public gintIniPrintNo As Integer            '0=なし,1=あり:プリントした日を更新する
    Public gintIni検索 As Integer               '0=完全一致,1=前方一致
    Public gintIni処理店舗 As Integer               '処理店舗
    Public gstrIniプリンター As String              'プリンタ名称
    'REG追加******************************************************
    Public gintIni週開始曜日 As Integer              '

    '//20130130追加
    Public gintIniMATE As Integer             '0(店舗),1(本部), 2(百貨店)

    'REG追加******************************************************


    '***********************************************************
    '2011/02/16
    Public gintIniSyohnCbo As Integer          '商品コード自動表示（コンボボックス）1:表示 0:非表示
    Public gintSyohnTenpoLock As Integer       '商品情報で使用している店舗情報のロック 1:ロック 0:フリー
    '***********************************************************
    '2018/10/26  マスター参照方式強制解除


    '***********************************************************
    Public gintIniKmfCbo As Integer             'コンボボックス　分類・大分類取込み　0:あり 1:なし
    ''' <summary>
    ''' Start date and time are kept as Integer rather than Date, so any comparison or formatting
    ''' must convert them explicitly.
    ''' </summary>
    Public gstrAPL_PATH As String
    Public gintSTART_Date As Integer
    Public gintSTART_Time As Integer
    Public gint期首 As Integer
    Public gint締日 As Integer
    Public gintPrintType As Integer         'プリントタイプ　１＝メーカー仕入先別

    'Form
    Public gHeaderTitle As String

    Public gintRbnFlag As Integer
    Public gstrPrinterNm As String
    Public gHandle As IntPtr
    '■SQL文読込DP追加■＆分割追加■
    '店舗データ
    '大分類データ
    '分類データ
    '部門データ
    '仕入先データ(RANK)
    'メーカーデータ(RANK)
    '担当者データ
    '商品データ
    'キーマスター
    'クラスマスター
    'JAN情報品番
    'JAN情報カラー
    'JAN情報サイズ

    '15/03/04 カテゴリーマスター 追加 Start
    '■カテゴリーマスター取得■
    '15/03/04 カテゴリーマスター 追加 End

    Public mblnFromTo As Boolean
    Private mblnDBOpen As Boolean       'DB接続フラグ

    Private mstrXml画面定義_File As String
    ''' <summary>
    ''' Declared without bounds, so the array is Nothing until it is assigned or ReDim'd. Any
    ''' indexing must come after that sizing.
    ''' </summary>
    Public gudtCommandData() As Command項目

    '20131124 REG追加  ***********************************
    '*****************************************************

    '64bit対応 Add 2010/07/23
    Public mblnChk_Cancel As Boolean       'ADD 2011/02/18
    Public mblnERR_On As Boolean           'ADD 2011/05/11
    Private mblnFButton_On As Boolean       'ADD 2011/05/18

    ''' <summary>
    ''' These hold a code, a name, a text box reference and a tag value as instance state. The text
    ''' box reference is Nothing until assigned, so code reading it must run after it has been set.
    ''' </summary>
    Private mstrCd As String
    Private mstrNm As String
    Private mTxtBox As NnsTextBox.NnsTextBox
    Private mintTag As Integer

    Private mstrCommand As String

    '　ｲﾍﾞﾝﾄ定義


    '　ﾌｧﾝｸｼｮﾝ定義
    Const C_F終了 As Integer = 1
    ''' <summary>
    ''' Function-button ids are distinct values between 1 and 17 with gaps, not a contiguous run. A
    ''' new button needs an unused value, and these values cannot be treated as dense array
    ''' positions.
    ''' </summary>
    Const C_F中止 As Integer = 3
    Const C_F印刷 As Integer = 5
    Const C_F即印刷 As Integer = 6
    Const C_FＰＤＦ As Integer = 7
    Const C_FＣＳＶ As Integer = 8
    Const C_F実行 As Integer = 12
    Const C_F担当 As Integer = 13
    Const C_F設定 As Integer = 17
    ''' <summary>
    ''' Radio-button ids follow 20 + 10 × group + item. For example, group 2, item 3 gives 20 + 20 +
    ''' 3 = 43, which is C_RBN2_3. Each group of eight stays inside its own ten-wide band, so the
    ''' groups never overlap.
    ''' </summary>
    Const C_RBN1_1 As Integer = 31
    Const C_RBN1_2 As Integer = 32
    Const C_RBN1_3 As Integer = 33
    Const C_RBN1_4 As Integer = 34
    Const C_RBN1_5 As Integer = 35
    Const C_RBN1_6 As Integer = 36
    Const C_RBN1_7 As Integer = 37
    Const C_RBN1_8 As Integer = 38
    Const C_RBN2_1 As Integer = 41
    Const C_RBN2_2 As Integer = 42
    Const C_RBN2_3 As Integer = 43
    Const C_RBN2_4 As Integer = 44
    Const C_RBN2_5 As Integer = 45
    Const C_RBN2_6 As Integer = 46
    Const C_RBN2_7 As Integer = 47
    Const C_RBN2_8 As Integer = 48
    Const C_RBN3_1 As Integer = 51
    Const C_RBN3_2 As Integer = 52
    Const C_RBN3_3 As Integer = 53
    Const C_RBN3_4 As Integer = 54
    Const C_RBN3_5 As Integer = 55
    Const C_RBN3_6 As Integer = 56
    Const C_RBN3_7 As Integer = 57
    Const C_RBN3_8 As Integer = 58


    Const C_Top_A As Integer = 28
    Const C_Left_C As Integer = 355

    ''' <summary>
    ''' Condition kinds are numbered 1 to 30 with no gaps. The F and T slot constants below are
    ''' derived from these numbers, so inserting or renumbering a kind shifts its slot pair too.
    ''' </summary>
    Const C_店舗 As Integer = 1
    Const C_年月 As Integer = 2
    Const C_日付 As Integer = 3
    Const C_大分 As Integer = 4
    Const C_分類 As Integer = 5
    Const C_部門 As Integer = 6
    Const C_仕入先 As Integer = 7
    Const C_メーカー As Integer = 8
    Const C_商品 As Integer = 9
    Const C_得意先 As Integer = 10
    Const C_担当者 As Integer = 11
    Const C_クラス As Integer = 12
    Const C_委託 As Integer = 13
    Const C_レポート As Integer = 14
    Const C_レジ As Integer = 15
    Const C_品番 As Integer = 16
    Const C_カラー As Integer = 17
    Const C_サイズ As Integer = 18
    Const C_季節 As Integer = 19
    Const C_年月日 As Integer = 20
    Const C_年月日２ As Integer = 21
    Const C_年月日３ As Integer = 22
    Const C_年月日４ As Integer = 23
    Const C_年月日５ As Integer = 24
    Const C_カラー名称 As Integer = 25
    Const C_サイズ名称 As Integer = 26
    Const C_店舗１ As Integer = 27
    Const C_テンダー As Integer = 28
    Const C_メーカーGP As Integer = 29
    Const C_売上時刻 As Integer = 30

    ''' <summary>
    ''' Each From slot equals 2 × kind − 1. For example, C_分類 is 5, so C_分類F is 2 × 5 − 1 = 9. A new
    ''' kind must keep this formula so its slot lines up with the others.
    ''' </summary>
    Const C_店舗F As Integer = 1
    Const C_年月F As Integer = 3
    Const C_日付F As Integer = 5
    Const C_大分F As Integer = 7
    Const C_分類F As Integer = 9
    Const C_部門F As Integer = 11
    Const C_仕入先F As Integer = 13
    Const C_メーカーF As Integer = 15
    Const C_商品F As Integer = 17
    Const C_得意先F As Integer = 19
    Const C_担当者F As Integer = 21
    Const C_クラスF As Integer = 23
    Const C_委託F As Integer = 25
    Const C_レポートF As Integer = 27
    Const C_レジF As Integer = 29
    Const C_品番F As Integer = 31
    Const C_カラーF As Integer = 33
    Const C_サイズF As Integer = 35
    Const C_季節F As Integer = 37
    Const C_年月日F As Integer = 39
    Const C_年月日２F As Integer = 41
    Const C_年月日３F As Integer = 43
    Const C_年月日４F As Integer = 45
    Const C_年月日５F As Integer = 47
    Const C_カラー名称F As Integer = 49
    Const C_サイズ名称F As Integer = 51
    Const C_店舗１F As Integer = 53
    Const C_テンダーF As Integer = 55
    Const C_メーカーGPF As Integer = 57
    Const C_売上時刻F As Integer = 59

    ''' <summary>
    ''' Each To slot equals 2 × kind, directly after its From slot. For example, C_分類 is 5, so C_分類T
    ''' is 10. From and To therefore occupy adjacent numbers, odd then even.
    ''' </summary>
    Const C_店舗T As Integer = 2
    Const C_年月T As Integer = 4
    Const C_日付T As Integer = 6
    Const C_大分T As Integer = 8
    Const C_分類T As Integer = 10
    Const C_部門T As Integer = 12
    Const C_仕入先T As Integer = 14
    Const C_メーカーT As Integer = 16
    Const C_商品T As Integer = 18
    Const C_得意先T As Integer = 20
    Const C_担当者T As Integer = 22
    Const C_クラスT As Integer = 24
    Const C_委託T As Integer = 26
    Const C_レポートT As Integer = 28
    Const C_レジT As Integer = 30
    Const C_品番T As Integer = 32
    Const C_カラーT As Integer = 34
    Const C_サイズT As Integer = 36
    Const C_季節T As Integer = 38
    Const C_年月日T As Integer = 40
    Const C_年月日２T As Integer = 42
    Const C_年月日３T As Integer = 44
    Const C_年月日４T As Integer = 46
    Const C_年月日５T As Integer = 48
    Const C_カラー名称T As Integer = 50
    Const C_サイズ名称T As Integer = 52
    Const C_店舗１T As Integer = 54
    Const C_テンダーT As Integer = 56
    Const C_メーカーGPT As Integer = 58

    ''' <summary>
    ''' Free-entry codes run from 101 to 110. They sit above every kind (1 to 30) and every From/To
    ''' slot (1 to 59), so none of these values collides with those ranges.
    ''' </summary>
    Const C_店舗Free As Integer = 101
    Const C_部門Free As Integer = 102
    Const C_仕入先Free As Integer = 103
    Const C_メーカーFree As Integer = 104
    Const C_季節Free As Integer = 105
    Const C_店舗１Free As Integer = 106
    Const C_担当Free As Integer = 107
    Const C_品番Free As Integer = 108
    Const C_レジFree As Integer = 109
    Const C_商品Free As Integer = 110

    ''' <summary>
    ''' Check-box, radio and header numbers all start at 1. The only zero-based pair is C_基本 = 0 and
    ''' C_バラ = 1 below.
    ''' </summary>
    Const C_チェック1 As Integer = 1
    Const C_チェック2 As Integer = 2
    Const C_チェック3 As Integer = 3

    Const C_ラジオ1 As Integer = 1
    Const C_ラジオ2 As Integer = 2
    Const C_ラジオ3 As Integer = 3

    Const C_ヘッダー1 As Integer = 1
    Const C_ヘッダー2 As Integer = 2
    Const C_ヘッダー3 As Integer = 3
    Const C_ヘッダー4 As Integer = 4

    Const C_基本 As Integer = 0
    Const C_バラ As Integer = 1

    ''' <summary>
    ''' The From calendar sits at x = 535 and the To calendar at x = 768, 233 pixels apart. With a
    ''' width of 136, the two never overlap horizontally, so moving one needs the gap rechecked.
    ''' </summary>
    Const C_CalendarX_From As Integer = 535
    Const C_CalendarX_To As Integer = 768
    Const C_CalendarWidth As Integer = 136
    Const C_CalendarHeight As Integer = 145

    ''' <summary>
    ''' The From and To combo boxes sit at x = 333 and x = 568, 235 pixels apart. Their shared
    ''' height of 20 keeps them level when both are shown on one row.
    ''' </summary>
    Const C_ComboBoxX_From As Integer = 333
    Const C_ComboBoxX_To As Integer = 568          '延長　17
    Const C_ComboBoxWidth_Org As Integer = 20
    Const C_ComboBoxHeight As Integer = 20

    Const C_strSyohinZaiko As String = "H2413MT"                                            ' 商品ごとの在庫（店舗）
    Public intKYAKU_Lable_CD As Integer       '20190305


    ''' <summary>
    ''' These are plain Public fields, not WithEvents. A Handles clause cannot bind to them, so any
    ''' event handling for the sales-time boxes must be attached with AddHandler. They stay Nothing
    ''' until the controls are created and assigned.
    ''' </summary>
    Public txtUTimeFrom As NnsTextBox.NnsTextBox                    'REG 2014 02 01
    Public txtUTimeTo As NnsTextBox.NnsTextBox                    'REG 2014 02 01
    Public lblUTimeNote As System.Windows.Forms.Label                    'REG 2014 02 01
    Public lblUTimeNmTo As System.Windows.Forms.Label                    'REG 2014 02 01
    Public lblUTimeNmFrom As System.Windows.Forms.Label                    'REG 2014 02 01
    Public lblUTimeから As System.Windows.Forms.Label                    'REG 2014 02 01
    Public lblUTime As System.Windows.Forms.Label                    'REG 2014 02 01

End Class
