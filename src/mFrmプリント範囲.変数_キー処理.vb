' Shared state and input handling for the print-range form. It holds the Oracle connection and
' command, master-data helper objects, lookup forms, cached DataTables, control arrays and
' function-key flags. Each text box, radio button and check box handler reads the sender's Tag as
' an index and raises a form event carrying it, so one handler can serve a whole control array.
' KeyDown turns keys into function-key panel calls and focus moves. FncTENPO_DataTable_Get loads
' the lowest store code in a range through the shared command.
Option Strict On
Option Explicit On

Imports System.Data.OleDb
Imports Microsoft.VisualBasic
Imports System
Imports System.Text
Imports System.Xml.Serialization
Imports clsCommDB
Imports System.Data.SqlClient
Imports cls共通
Imports FrmMCalendar

Partial Public Class mFrmプリント範囲
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Read from the form's assembly version when the instance is created.
    ''' </summary>
    Public gstrVer As String = Me.ProductVersion                    'Verion
    ''' <summary>
    ''' Program ID written to the error log when a query fails.
    ''' </summary>
    Public gstrPGMID As String = "プリント範囲"                  'PGMID
    ''' <summary>
    ''' Shared by every query that uses mcmdMate; nothing here opens it, so it must already be open
    ''' before FncTENPO_DataTable_Get runs, since ExecuteReader needs an open connection.
    ''' </summary>
    Public mcnnMate As New Oracle.DataAccess.Client.OracleConnection
    Public gobjCommDB As New clsCommDB.mclsCommDB

    ''' <summary>
    ''' Reused across calls; each query overwrites CommandText and Connection before executing.
    ''' </summary>
    Public mcmdMate As New Oracle.DataAccess.Client.OracleCommand

    Public gobjTenpo As New clsTENPO.mclsTENPO  '店舗クラス
    Public gobjDbnri As New clsDBNRI.mclsDBNRI  '大分類クラス
    Public gobjBunri As New clsBUNRI.mclsBUNRI  '分類クラス
    Public gobjBumon As New clsBUMON.mclsBUMON  '部門クラス
    Public gobjRegmf As New clsREGMF.mclsREGMF  'レジマスタクラス
    Public gobjSystm As New clsSYSTM.mclsSYSTM  'システムマスタクラス
    Public gobjTanto As New clsTANTO.mclsTANTO  '担当者クラス
    Public gobjSiire As New clsSIIRE.mclsSIIRE  '仕入先クラス
    Public gobjMaker As New clsMAKER.mclsMAKER  'メーカークラス
    Public gobjSyohn As New clsSYOHN.mclsSYOHN  '商品クラス
    Public gobjKmf As New clsKMF.mclsKMF  'KMFマスタークラス
    Public gobjClass As New clsCLASS.mclsCLASS  'CLASSマスタークラス
    Public gobjSName As New clsSNAME.mclsSNAME  'SNAMEマスタークラス
    Public gobjPassWord As New cls共通.mFrmPassWord    'パスワードクラス
    Public gobj日付管理 As New cls共通.mCls日付管理    '日付管理クラス
    Public gFrmMs_Get As New frmMASTER_GET.mfrmMASTER_GET

    Public gobjJAN管理 As New cls共通.mClsＪＡＮ管理   'JANマスタークラス
    Public gFrm店舗選択 As New Frm店舗選択.mFrm店舗選択
    Public gFrm店舗１選択 As New Frm店舗選択.mFrm店舗選択
    Public gFrm顧客選択 As New Frm顧客選択.mFrm顧客選択
    Public gFrm部門選択 As New Frm部門選択.mFrm部門選択
    Public gFrm季節選択 As New Frm季節選択.mFrm季節選択
    Public gFrm仕入選択 As New Frm仕入先選択.mFrm仕入先選択
    Public gFrmメーカー選択 As New Frmメーカー選択.mFrmメーカー選択
    Public gFrm担当選択 As New Frm担当選択.mFrm担当選択
    Public gFrm品番選択 As New Frm品番選択.mFrm品番選択
    Public gFrmレジ選択 As New Frmレジ選択.mFrmレジ選択
    Public gFrm商品選択 As New Frm商品選択.mFrm商品選択
    Public gFrmMT2_Syohn_Get As New FrmMT2_SYOHN_GET.mFrmMT2_SYOHN_GET

    Public gobjTenpoScd As New clsTENPO_SCD.mclsTENPO_SCD

    Public gFrm表示店舗選択 As New Frm表示店舗選択.mFrm表示店舗選択

    Public gobj顧客JAN As New cls共通.mClsＪＡＮ管理 'JANマスタークラス
    Public gFrmテンダー選択 As New Frmテンダー選択.mFrmテンダー選択
    '----------------------------------------------------------------------------------------------------------------------------------
    Private gint処理店舗 As Integer = 0 '処理店舗店舗------------------------20140814
    Private gblnRbn2_Date_Syori As Boolean = True
    Public gintIniTenpoScd As Integer = 0 '初期店舗選択対象選択
    Public gintIniFocusCtrl As Integer = 0  'システムマスター 区分：InfoCtr 項目：FocusCtrl  01:送信ボタン 02:切替ボタン
    Public gblnSNAME_Home_get As Boolean = False 'システムマスター SNAME個別取得(True:個別取得)
    Public gintMakerSiire As Integer = 0
    Public gintDispSort_03 As Integer = 0
    Public gintDispSort_07 As Integer = 0
    Public gintDispSort_06 As Integer = 0
    Public gintDispSort_05 As Integer = 0
    Public gintDispSort_08 As Integer = 0
    Public gintDispSort_09 As Integer = 0
    Public gintDispSort_14 As Integer = 0
    Public gintDispSort_22 As Integer = 0
    Public gintDispSort_23 As Integer = 0
    Public gintDispSort_1308 As Integer = 0
    Public gintDispSort_1306 As Integer = 0
    Public gintDispSort_1303 As Integer = 0
    Public gintDispSort_10 As Integer = 0
    Public gintDispSort_04 As Integer = 0


    Public gcntFP As New cntFkeyPanel.cntFkeyPanel

    Public gdtbTenpo As New DataTable
    Public gdtbTenpoS As New DataTable
    Public gdtbDbnri As New DataTable
    Public gdtbBunri As New DataTable
    Public gdtbBumon As New DataTable
    Public gdtbSiire As New DataTable
    Public gdtbMaker As New DataTable
    Public gdtbTanto As New DataTable
    Public gdtbSyohn As New DataTable
    Public gdtbKmf As New DataTable
    Public gdtbClass As New DataTable
    Public gdtbRegmf As New DataTable
    Public gdtbHinban As New DataTable
    Public gdtbColor As New DataTable
    Public gdtbSize As New DataTable
    Public gdtbKisetu As New DataTable
    Public gdtbTender As New DataTable
    Public gdtbMakerGp As New DataTable

    '有効項目制御
    Public mbln有効(60) As Boolean
    ''' <summary>
    ''' Instance field initializers run in declaration order, so this is already 60 when gudt項目Data
    ''' is sized further down.
    ''' </summary>
    Private mintMax_項目 As Integer = 60

#Region " XML関連ソース定義 "

    ''' <summary>
    ''' Stays empty until a layout file path is assigned.
    ''' </summary>
    Public mstr画面定義_File As String = ""    '画面レイアウト定義ファイルを保持する
    Private Shift_JIS As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")
    Public mXml画面定義 As XmlData = New XmlData
    ''' <summary>
    ''' Built for the XmlData type, the same type held in mXml画面定義.
    ''' </summary>
    Private serializer As System.Xml.Serialization.XmlSerializer = New XmlSerializer(GetType(XmlData))

#End Region

    ''' <summary>
    ''' An upper bound of 3 gives four entries, 0 to 3.
    ''' </summary>
    Public gudtチェックボックス項目Data(3) As チェックボックス項目
    ''' <summary>
    ''' Uses the check box item type, with the same four slots as the check box data.
    ''' </summary>
    Public gudtラジオボックス項目Data(3) As チェックボックス項目
    ''' <summary>
    ''' 60 / 2 is the Double 30.0, CInt makes it 30, and the upper bound of 30 gives 31 entries, 0
    ''' to 30.
    ''' </summary>
    Public gudt項目Data(CInt(mintMax_項目 / 2)) As 項目


    Public g日付管理 As New cls共通.mCls日付管理    '日付管理クラス

    Public gblnTENPO_NOChk As Boolean = False
    Public gblnCLASS_NOChk As Boolean = False
    Public gblnREGMF_NOChk As Boolean = False
    Public gblnCOLOR_NOChk As Boolean = False
    Public gblnSIZE_NOChk As Boolean = False
    '----------------------------------------------------------------------------------------------------------------------------------

    Public cntTextBox(110) As System.Windows.Forms.TextBox
    Public cntRbn1(8) As System.Windows.Forms.RadioButton
    Public cntRbn2(8) As System.Windows.Forms.RadioButton
    Public cntRbn3(8) As System.Windows.Forms.RadioButton
    Public cntChk1(8) As System.Windows.Forms.CheckBox
    Public cntChk2(8) As System.Windows.Forms.CheckBox
    Public cntChk3(8) As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' 25 slots, so F1 to F24 can index 1 to 24 directly; subChangeState sets slots 3 and 5 to 8.
    ''' </summary>
    Public Fkey(24) As Boolean
    ''' <summary>
    ''' Holds the control that was active when a text box last raised Leave or LostFocus.
    ''' </summary>
    Private mconCONTROL As New Control
    Private mdecRec_Cnt As Decimal = 0
    Private mdecRec_Cnt_M As Decimal = 0
    Private mdecRec_Cnt_T As Decimal = 0
    Private mintHomeFlag As Integer = 0

    Private Const C_売上時刻T As Integer = 60      '売上時刻

    Public intKYAKU_EDIT_FLG As Integer = 0
    Public intKYAKU_COMBO_FLG As Integer = 0
    Public gintBumonAutoDispType As Integer = 0
    Public gintViewBunrui As Integer = 0

    ''' <summary>
    ''' The Tag must hold a value convertible to Integer, or the cast throws. The memo label is
    ''' cleared on every leave before Frmプリント範囲_Txtchg is raised with that index.
    ''' </summary>
    Public Sub subTextBox_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim intLoop As Integer
        intLoop = CType(CType(sender, System.Windows.Forms.TextBox).Tag, Integer)

        Me.lblMemo1.Text = ""

        'コントロール保存
        mconCONTROL = Me.ActiveControl

        RaiseEvent Frmプリント範囲_Txtchg(intLoop)
    End Sub
    ''' <summary>
    ''' Same steps as subTextBox_Leave, but raises Frmプリント範囲_Lost, so listeners can tell the two
    ''' text box events apart.
    ''' </summary>
    Public Sub subTextBox_Lost(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim intLoop As Integer
        intLoop = CType(CType(sender, System.Windows.Forms.TextBox).Tag, Integer)

        Me.lblMemo1.Text = ""

        'コントロール保存
        mconCONTROL = Me.ActiveControl

        RaiseEvent Frmプリント範囲_Lost(intLoop)
    End Sub
    ''' <summary>
    ''' The three radio handlers differ only in the event they raise, one for each of the cntRbn1 to
    ''' cntRbn3 arrays, passing the button's Tag as its index.
    ''' </summary>
    Public Sub subRbn1_Change(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim intLoop As Integer
        intLoop = CType(CType(sender, System.Windows.Forms.RadioButton).Tag, Integer)

        RaiseEvent Frmプリント範囲_Rbn1Chg(intLoop)

    End Sub
    Public Sub subRbn2_Change(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim intLoop As Integer
        intLoop = CType(CType(sender, System.Windows.Forms.RadioButton).Tag, Integer)

        RaiseEvent Frmプリント範囲_Rbn2Chg(intLoop)

    End Sub
    Public Sub subRbn3_Change(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim intLoop As Integer
        intLoop = CType(CType(sender, System.Windows.Forms.RadioButton).Tag, Integer)

        RaiseEvent Frmプリント範囲_Rbn3Chg(intLoop)

    End Sub

    ''' <summary>
    ''' Check box counterpart of the radio handlers; each raises its own event with the box's Tag as
    ''' the index.
    ''' </summary>
    Public Sub subChk1_Change(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim intLoop As Integer
        intLoop = CType(CType(sender, System.Windows.Forms.CheckBox).Tag, Integer)

        RaiseEvent Frmプリント範囲_Chk1Chg(intLoop)


    End Sub
    Public Sub subChk2_Change(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim intLoop As Integer
        intLoop = CType(CType(sender, System.Windows.Forms.CheckBox).Tag, Integer)

        RaiseEvent Frmプリント範囲_Chk2chg(intLoop)

    End Sub
    Public Sub subChk3_Change(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim intLoop As Integer
        intLoop = CType(CType(sender, System.Windows.Forms.CheckBox).Tag, Integer)

        RaiseEvent Frmプリント範囲_Chk3chg(intLoop)

    End Sub


    Private Sub Frmプリント範囲_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.ShiftKey Then
            ' Holding Shift switches the function-key panel to display mode 2; KeyUp switches it
            ' back to 1.
            CntFP.cntsubFP_Disp(2)
        ElseIf e.KeyCode >= Keys.F1 And e.KeyCode <= Keys.F24 Then
            ' Keys.F1 is 112, so subtracting 111 maps F1 to F24 onto 1 to 24; for example F5 (116)
            ' becomes 5.
            CntFP.cntFkey_Down_Chk(e.KeyCode - 111)
        ElseIf e.KeyCode = Keys.Home Then
            subタグ処理()
        ElseIf e.KeyCode = Keys.Up Then
            ' Moves backward in tab order over tab-stop controls, including nested ones, and wraps
            ' past the first control.
            Me.SelectNextControl(Me.ActiveControl, False, True, True, True)
        ElseIf e.KeyCode = Keys.Down Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        ElseIf e.KeyCode = Keys.PageUp Then

            ' The starting control for the focus search depends on whether the store From box is
            ' enabled.
            If Me.txt店舗From.Enabled = True Then
                Me.SelectNextControl(Me.txt店舗To, False, True, True, True)
            Else
                Me.SelectNextControl(Me.txt店舗From, True, True, True, True)
            End If

        ElseIf e.KeyCode = Keys.PageDown Then
            ' Selects the control just before the check box group box in tab order.
            Me.SelectNextControl(Me.gbox_chk_1, False, True, True, True)
        ElseIf e.KeyCode = Keys.End Then
            ' The active control's Tag must convert to Integer; it is stored in mintTag before
            ' SubEnd_Key_Down runs.
            mintTag = CType(Me.ActiveControl.Tag, Integer)
            SubEnd_Key_Down()
        End If

    End Sub

    Private Sub Frmプリント範囲_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp

        If e.KeyCode = Keys.ShiftKey Then
            CntFP.cntsubFP_Disp(1)
        End If

        ' Every key release is marked handled, not only Shift.
        e.Handled = True

    End Sub

    ''' <summary>
    ''' Sets the function-key flags and then has subFkey_Function apply them. Mode 0 turns off F3
    ''' and any other mode turns it on. F5 to F8 are on only when mbln有効(0) is False. For example,
    ''' mode 1 with mbln有効(0) True gives F3 on and F5 to F8 off.
    ''' </summary>
    Private Sub subChangeState(ByVal mode As Integer)

        If mode = 0 Then
            '新規ボタンを押せないようにする
            Fkey(3) = False

        Else
            '新規ボタンを押せるようにする
            Fkey(3) = True
        End If

        If mbln有効(0) = False Then
            Fkey(5) = True
            Fkey(6) = True
            Fkey(7) = True
            Fkey(8) = True
        Else
            Fkey(5) = False
            Fkey(6) = False
            Fkey(7) = False
            Fkey(8) = False
        End If


        subFkey_Function()

    End Sub

    Private Sub cbo年月日４From_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo年月日４From.SelectedIndexChanged

    End Sub

    Private Sub cbo年月日２To_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo年月日２To.SelectedIndexChanged

    End Sub

    Private Sub cbo店舗１To_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo店舗１To.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' InitializeComponent runs first so the designer-created controls exist before InitializeUTime
    ''' is called.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        InitializeUTime()
    End Sub

    ''' <summary>
    ''' Loads one row whose CD column is the smallest store code from intStart to intEnd inclusive
    ''' for company gintIni会社. Returns True on success and False if the query throws, after logging
    ''' the SQL. For example, stores 3 and 7 in range 1 to 50 give CD 3.
    ''' </summary>
    Public Function FncTENPO_DataTable_Get(ByRef DBTable As DataTable, ByVal intStart As Integer, ByVal intEnd As Integer) As Boolean
        Dim blnRet As Boolean = True
        Dim strSQL As String = ""

        ' MIN over no rows gives NULL, and NVL turns that into 0, so an empty range, including
        ' intStart greater than intEnd, still yields one row with CD 0.
        strSQL &= " select NVL(MIN(CD) ,0) AS CD  "
        strSQL &= "   FROM TENPO "
        strSQL = strSQL & "  WHERE KAISYA  = " & CStr(gintIni会社)
        strSQL = strSQL & "    AND CD BETWEEN " & CStr(intStart) & " AND " & CStr(intEnd)

        ' Cleared before the query, so the caller gets an empty table if execution fails.
        DBTable.Clear()

        Try
            With mcmdMate
                .CommandText = strSQL
                .Connection = mcnnMate
            End With
            mdrdMate = mcmdMate.ExecuteReader()
            DBTable.Clear()
            ' OverwriteChanges replaces both the current and original values of any matching rows.
            DBTable.Load(mdrdMate, LoadOption.OverwriteChanges)
        Catch ex As Exception
            gobjCommDB.psbログ出力ERR(gstrPGMID, strSQL, Nothing)
            blnRet = False
        End Try

        ' The reader is closed whether the load succeeded or threw, so the shared connection is
        ' left free for the next command.
        If mdrdMate IsNot Nothing Then mdrdMate.Close()

        Return blnRet
    End Function
End Class
