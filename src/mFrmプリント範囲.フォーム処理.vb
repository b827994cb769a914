' Runs the print-range form. Load starts the shared system object, opens or reuses the Oracle
' connection, and hands that connection and the system object to every data class and selection
' form. It then copies XML start-up settings and company-level option values into globals, and
' loads name data and combo contents. Shown runs after Load: it puts the range text boxes, radio
' buttons and check boxes into indexed arrays whose Tag holds the index, wires their handlers and
' raises Frmプリント範囲_ShownGo. Function-key clicks and focus changes become Frmプリント範囲_Out and
' Frmプリント範囲_Got events, with date checks gating most output keys.
Imports clsCommDB                                      'CommDBクラスの定義
Imports clsTENPO                                        '店舗データクラス
Imports clsDBNRI                                  'データベース管理部分クラス
Imports clsBUNRI                                  '分類データクラス
Imports clsBUMON                                  '部門データクラス
Imports clsSIIRE                                        '仕入先データクラス
Imports clsSYOHN                            '商品マスターデータクラス
Imports clsMAKER
Imports clsSYSTM                                        'システムマスタークラス
Imports clsTANTO                                        '担当者データクラス
Imports clsREGMF                                        'レジマスタークラス

Imports Oracle.DataAccess
Imports Oracle.DataAccess.Client                        'Oracle.DataAccess.dllの名前空間

Partial Public Class mFrmプリント範囲
    Inherits System.Windows.Forms.Form

#Region " 変数定義 "


#End Region

#Region " FromClose "
    ''' <summary>
    ''' Ends the shared system object, then closes the connection only if this form opened it, and
    ''' finally drops the globals. The order matters: psb共通終了 runs while gobjCommDB still exists,
    ''' and the connection is closed before the reference to its owner is released.
    ''' </summary>
    Private Sub mFrmプリント範囲_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        'システムクラスの終了処理
        gobjCommDB.psb共通終了()
        ' mblnDBOpen is True only when Load opened the connection itself; a connection inherited
        ' from the caller is left open for its owner.
        If mblnDBOpen = True Then
            gobjCommDB.mcnnMate.Close()
        End If
        ' After this, any later use of these globals (for example a second Load) needs them to be
        ' created again before it touches them.
        gobjCommDB = Nothing
        gobjTenpo = Nothing                             '店舗データクラス
        gobjDbnri = Nothing                             'データベース管理部分クラス
        gobjBunri = Nothing                             '分類データクラス
        gobjBumon = Nothing                             '部門データクラス
        gobjTanto = Nothing
        gobjSiire = Nothing
        gobjMaker = Nothing
        gobjRegmf = Nothing
        gobjSystm = Nothing                             'システムマスタークラスクラス
        gobjClass = Nothing                             'クラスマスタークラス
        gobjSName = Nothing                             'SName
        gFrmMs_Get = Nothing
        gFrm店舗選択 = Nothing
        gFrm店舗１選択 = Nothing
        gFrm部門選択 = Nothing
        gFrm季節選択 = Nothing
        gFrm仕入選択 = Nothing
        gFrmメーカー選択 = Nothing
        gFrm担当選択 = Nothing
        gFrm品番選択 = Nothing
        gobjTenpoScd = Nothing
        gFrm表示店舗選択 = Nothing
        gFrmレジ選択 = Nothing
        gFrm商品選択 = Nothing
        Exit Sub
    End Sub
#End Region

#Region " FromLoad "
    ''' <summary>
    ''' Builds all shared state in a fixed order: paths, system start, connection, hand-out of
    ''' connection and system object, system date, XML settings, option lookups, name data, system
    ''' master, combos and the first screen fill. Each later step depends on the ones before it, so
    ''' new lookups belong after the hand-out.
    ''' </summary>
    Private Sub mFrmプリント範囲_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'パス設定
        gstrAPL_PATH = Application.StartupPath
        ' The path is given to the system object before pfc共通開始 runs, because start-up happens
        ' after the path is set.
        gobjCommDB.mstrPATH = gstrAPL_PATH
        'システムクラスの初期処理
        If gobjCommDB.pfc共通開始(True) = False Then
            ' Closes the form, so every later step of Load, and Shown, is skipped.
            MsgBox("プログラム開始できませんでした。強制終了いたします。")
            Me.Close()
            Exit Sub
        End If
        ' If no open connection was passed in, one is opened through the system object and this
        ' form becomes its owner. Otherwise the existing connection is pushed into the system
        ' object, and mblnDBOpen stays False so FormClosed leaves it open.
        If mcnnMate.State = ConnectionState.Closed Then
            If gobjCommDB.pfcDBOpen = False Then
                MsgBox("データベースに接続できませんでした。強制終了いたします。")
                Me.Close()
                Exit Sub
            Else
                mcnnMate = gobjCommDB.mcnnMate
                mblnDBOpen = True
            End If
        Else
            gobjCommDB.mcnnMate = mcnnMate
            mblnDBOpen = False
        End If
        ' From here to the end of the hand-out, every data class and selection form gets the same
        ' connection and the same system object. This must run before the option lookups below,
        ' which go through gobjSName.
        gobjTenpo.mcnnMate = gobjCommDB.mcnnMate
        gobjDbnri.mcnnMate = gobjCommDB.mcnnMate
        gobjBunri.mcnnMate = gobjCommDB.mcnnMate
        gobjBumon.mcnnMate = gobjCommDB.mcnnMate
        gobjTanto.mcnnMate = gobjCommDB.mcnnMate
        gobjSiire.mcnnMate = gobjCommDB.mcnnMate
        gobjMaker.mcnnMate = gobjCommDB.mcnnMate
        gobjSyohn.mcnnMate = gobjCommDB.mcnnMate
        gobjKmf.mcnnMate = gobjCommDB.mcnnMate
        gobjClass.mcnnMate = gobjCommDB.mcnnMate
        gobjSName.mcnnMate = gobjCommDB.mcnnMate
        gobjRegmf.mcnnMate = gobjCommDB.mcnnMate
        gobjSystm.mcnnMate = gobjCommDB.mcnnMate
        gFrmMs_Get.mcnnMate = gobjCommDB.mcnnMate
        gFrm店舗選択.mcnnMate = gobjCommDB.mcnnMate
        gFrm部門選択.mcnnMate = gobjCommDB.mcnnMate
        gFrm季節選択.mcnnMate = gobjCommDB.mcnnMate
        gFrm仕入選択.mcnnMate = gobjCommDB.mcnnMate
        gFrmメーカー選択.mcnnMate = gobjCommDB.mcnnMate
        gFrmMT2_Syohn_Get.mcnnMate = gobjCommDB.mcnnMate
        gFrm店舗１選択.mcnnMate = gobjCommDB.mcnnMate
        gFrm顧客選択.mcnnMate = gobjCommDB.mcnnMate
        gFrm担当選択.mcnnMate = gobjCommDB.mcnnMate
        gFrm品番選択.mcnnMate = gobjCommDB.mcnnMate
        gobjTenpoScd.mcnnMate = gobjCommDB.mcnnMate
        gFrm表示店舗選択.mcnnMate = gobjCommDB.mcnnMate
        gFrmレジ選択.mcnnMate = gobjCommDB.mcnnMate
        gFrm商品選択.mcnnMate = gobjCommDB.mcnnMate
        gFrmテンダー選択.mcnnMate = gobjCommDB.mcnnMate
        gobjTenpo.mobjcommDB = gobjCommDB
        gobjDbnri.mobjcommDB = gobjCommDB
        gobjBunri.mobjcommDB = gobjCommDB
        gobjBumon.mobjcommDB = gobjCommDB
        gobjTanto.mobjcommDB = gobjCommDB
        gobjSiire.mobjcommDB = gobjCommDB
        gobjMaker.mobjcommDB = gobjCommDB
        gobjRegmf.mobjcommDB = gobjCommDB
        gobjSystm.mobjcommDB = gobjCommDB
        gobjSyohn.mobjcommDB = gobjCommDB
        gobjKmf.mobjcommDB = gobjCommDB
        gobjClass.mobjcommDB = gobjCommDB
        gobjSName.mobjcommDB = gobjCommDB
        gFrm店舗選択.gobjcommDB = gobjCommDB
        gFrm部門選択.gobjcommDB = gobjCommDB
        gFrm季節選択.gobjcommDB = gobjCommDB
        gFrm仕入選択.gobjcommDB = gobjCommDB
        gFrmメーカー選択.gobjcommDB = gobjCommDB
        ' gFrmMT2_Syohn_Get takes the system object through mobjCmn rather than gobjcommDB.
        gFrmMT2_Syohn_Get.mobjCmn = gobjCommDB
        gFrm店舗１選択.gobjcommDB = gobjCommDB
        gFrm顧客選択.gobjcommDB = gobjCommDB
        gFrm担当選択.gobjcommDB = gobjCommDB
        gFrm品番選択.gobjcommDB = gobjCommDB
        gobjTenpoScd.mobjcommDB = gobjCommDB
        gFrm表示店舗選択.gobjcommDB = gobjCommDB
        gFrmレジ選択.gobjcommDB = gobjCommDB
        gFrm商品選択.gobjcommDB = gobjCommDB
        'システム日付取得
        gobjCommDB.pfcGetSysdate()
        'ワーク変数への格納
        gintSTART_Date = gobjCommDB.mintSYSDATE
        gintSTART_Time = gobjCommDB.mintSYSDATE_Time
        ' XML settings are copied into globals, and numeric ones are converted with CInt, CLng or
        ' CBool as they are read.
        gintIni会社 = CInt(gobjCommDB.Xml初期設定.Xml会社)
        gintIni店舗 = CInt(gobjCommDB.Xml初期設定.Xml店舗)
        gstrIni名称 = gobjCommDB.Xml初期設定.Xml名称
        gintIni端末 = CInt(gobjCommDB.Xml初期設定.Xml端末)
        gstrIni端末名称 = gobjCommDB.Xml初期設定.Xml端末名称
        glngIni担当者 = CLng(gobjCommDB.Xml初期設定.Xml担当者)
        gintInt複数起動 = CInt(gobjCommDB.Xml初期設定.Xml複数起動)
        gstrIniオラクル = gobjCommDB.Xml初期設定.Xmlオラクル
        gstrIniCSV_READ_PATH = gobjCommDB.Xml初期設定.XmlCSV_READ_PATH
        gstrIniCSV_READ_PATHLast = gobjCommDB.Xml初期設定.XmlCSV_READ_PATHLast
        gintIniCSV_READ_Last = CInt(gobjCommDB.Xml初期設定.XmlCSV_READ_Last)
        gstrIniCSV_WRITE_PATH = gobjCommDB.Xml初期設定.XmlCSV_WRITE_PATH
        gstrIniCSV_WRITE_PATHLast = gobjCommDB.Xml初期設定.XmlCSV_WRITE_PATHLast
        gintIniCSV_WRITE_Last = CInt(gobjCommDB.Xml初期設定.XmlCSV_WRITE_Last)
        gstrIniEXCEL_PATH = gobjCommDB.Xml初期設定.XmlEXCEL_PATH
        gstrIniPDF_PATH = gobjCommDB.Xml初期設定.XmlPDF_PATH
        gstrIniLOG_PATH = gobjCommDB.Xml初期設定.XmlLOG_PATH
        gstrIniLOG = gobjCommDB.Xml初期設定.XmlLOG
        gintIni端末Level = CInt(gobjCommDB.Xml初期設定.Xml端末Level)
        gintIni担当Level = CInt(gobjCommDB.Xml初期設定.Xml担当Level)
        gintIniメンテMode = CInt(gobjCommDB.Xml初期設定.XmlメンテMode)
        gblnIni実行chk = CBool(gobjCommDB.Xml初期設定.Xml実行チェック)
        gintIniSuperPassWord = CInt(gobjCommDB.Xml初期設定.XmlSuperPassWord)
        gintIniPrintNo = CInt(gobjCommDB.Xml初期設定.XmlPrintNo)
        gintIni検索 = CInt(gobjCommDB.Xml初期設定.Xml検索)
        If gintIni処理店舗 = 0 Then
            gintIni処理店舗 = CInt(gobjCommDB.Xml初期設定.Xml処理店舗)
        End If
        gstrIniプリンター = gobjCommDB.Xml初期設定.Xmlプリンター
        gintIni週開始曜日 = CInt(gobjCommDB.Xml初期設定.Xml週開始曜日)
        gintIniMATE = CInt(gobjCommDB.Xml初期設定.XmlMATE)
        If gint処理店舗 <> 0 Then
            gintIni処理店舗 = gint処理店舗
        End If
        ' Each option below follows the same pattern. The global is first set to 0. Entry 0 is
        ' keyed by company, MAIN 999 and a SUB code, and VALUE1 replaces the 0 only when
        ' fncその他名_get returns True.
        gintIniSyohnCbo = 0
        With gobjSName                               '商品抽出コンボ
            .mudtSNAME(0).mintKAISYA = (gintIni会社)
            .mudtSNAME(0).mintMAIN = 999
            .mudtSNAME(0).mlngSUB = 31
            If .fncその他名_get() = True Then
                gintIniSyohnCbo = CInt(.mudtSNAME(0).mdecVALUE1)
            End If
        End With
        '商品ロック店舗取得
        gintSyohnTenpoLock = 0
        With gobjSName
            .mudtSNAME(0).mintKAISYA = (gintIni会社)
            .mudtSNAME(0).mintMAIN = 999
            .mudtSNAME(0).mlngSUB = 40
            If .fncその他名_get() = True Then
                gintSyohnTenpoLock = CInt(.mudtSNAME(0).mdecVALUE1)
            End If
        End With
        ' The lock value is handed to the product class right after it is read, so the class sees
        ' the same setting as the globals.
        gobjSyohn.mintSyohnTenpoLock = gintSyohnTenpoLock
        gintMakerSiire = 0
        With gobjSName                               'メーカー仕入先データ使用方法
            .mudtSNAME(0).mintKAISYA = (gintIni会社)
            .mudtSNAME(0).mintMAIN = 999
            .mudtSNAME(0).mlngSUB = 330
            If .fncその他名_get() = True Then
                gintMakerSiire = CInt(.mudtSNAME(0).mdecVALUE1)
            End If
        End With
        intKYAKU_Lable_CD = 0
        With gobjSName                               '名称取得時のラベル
            ' The clear call runs before the key fields are set, so this lookup starts from an
            ' emptied entry.
            .subその他名_Clear_All()
            .mudtSNAME(0).mintKAISYA = (gintIni会社)
            .mudtSNAME(0).mintMAIN = 999
            .mudtSNAME(0).mlngSUB = 63
            If .fncその他名_get() = True Then
                intKYAKU_Lable_CD = CInt(.mudtSNAME(0).mdecVALUE1)
            End If
        End With
        intKYAKU_EDIT_FLG = 0
        intKYAKU_COMBO_FLG = 0
        With gobjSName                               '名称取得時のラベル
            .subその他名_Clear_All()
            .mudtSNAME(0).mintKAISYA = (gintIni会社)
            .mudtSNAME(0).mintMAIN = 999
            .mudtSNAME(0).mlngSUB = 414

            ' One record supplies two settings: VALUE1 gives the edit flag and VALUE2 gives the
            ' combo flag, and both stay 0 on a failed read.
            If .fncその他名_get() = True Then
                intKYAKU_EDIT_FLG = CInt(.mudtSNAME(0).mdecVALUE1)
                intKYAKU_COMBO_FLG = CInt(.mudtSNAME(0).mdecVALUE2)
            End If
        End With
        gintBumonAutoDispType = 0
        With gobjSName                               '名称取得時のラベル
            .subその他名_Clear_All()
            .mudtSNAME(0).mintKAISYA = (gintIni会社)
            .mudtSNAME(0).mintMAIN = 999
            .mudtSNAME(0).mlngSUB = 439

            If .fncその他名_get() = True Then
                gintBumonAutoDispType = CInt(.mudtSNAME(0).mdecVALUE1)
            End If
        End With
        ' All fourteen display-order globals are zeroed first, so any SUB code that is not found
        ' leaves its order at 0.
        gintDispSort_03 = 0
        gintDispSort_07 = 0
        gintDispSort_06 = 0
        gintDispSort_05 = 0
        gintDispSort_08 = 0
        gintDispSort_09 = 0
        gintDispSort_14 = 0
        gintDispSort_22 = 0
        gintDispSort_23 = 0
        gintDispSort_1308 = 0
        gintDispSort_1306 = 0
        gintDispSort_1303 = 0
        gintDispSort_10 = 0
        gintDispSort_04 = 0
        ' The company and MAIN keys are set once and only the SUB changes between reads. SUB codes
        ' 101 to 114 map in turn to the display-order globals below, for example 101 to
        ' gintDispSort_03 and 114 to gintDispSort_04.
        With gobjSName
            .mudtSNAME(0).mintKAISYA = gintIni会社
            .mudtSNAME(0).mintMAIN = 999
            .mudtSNAME(0).mlngSUB = 101
            If .fncその他名_get() = True Then gintDispSort_03 = CInt(.mudtSNAME(0).mdecVALUE1)
            .mudtSNAME(0).mlngSUB = 102
            If .fncその他名_get() = True Then gintDispSort_07 = CInt(.mudtSNAME(0).mdecVALUE1)
            .mudtSNAME(0).mlngSUB = 103
            If .fncその他名_get() = True Then gintDispSort_06 = CInt(.mudtSNAME(0).mdecVALUE1)
            .mudtSNAME(0).mlngSUB = 104
            If .fncその他名_get() = True Then gintDispSort_05 = CInt(.mudtSNAME(0).mdecVALUE1)
            .mudtSNAME(0).mlngSUB = 105
            If .fncその他名_get() = True Then gintDispSort_08 = CInt(.mudtSNAME(0).mdecVALUE1)
            .mudtSNAME(0).mlngSUB = 106
            If .fncその他名_get() = True Then gintDispSort_09 = CInt(.mudtSNAME(0).mdecVALUE1)
            .mudtSNAME(0).mlngSUB = 107
            If .fncその他名_get() = True Then gintDispSort_14 = CInt(.mudtSNAME(0).mdecVALUE1)
            .mudtSNAME(0).mlngSUB = 108
            If .fncその他名_get() = True Then gintDispSort_22 = CInt(.mudtSNAME(0).mdecVALUE1)
            .mudtSNAME(0).mlngSUB = 109
            If .fncその他名_get() = True Then gintDispSort_23 = CInt(.mudtSNAME(0).mdecVALUE1)
            .mudtSNAME(0).mlngSUB = 110
            If .fncその他名_get() = True Then gintDispSort_1308 = CInt(.mudtSNAME(0).mdecVALUE1)
            .mudtSNAME(0).mlngSUB = 111
            If .fncその他名_get() = True Then gintDispSort_1306 = CInt(.mudtSNAME(0).mdecVALUE1)
            .mudtSNAME(0).mlngSUB = 112
            If .fncその他名_get() = True Then gintDispSort_1303 = CInt(.mudtSNAME(0).mdecVALUE1)
            .mudtSNAME(0).mlngSUB = 113
            If .fncその他名_get() = True Then gintDispSort_10 = CInt(.mudtSNAME(0).mdecVALUE1)
            .mudtSNAME(0).mlngSUB = 114
            If .fncその他名_get() = True Then gintDispSort_04 = CInt(.mudtSNAME(0).mdecVALUE1)
        End With
        With gFrmMs_Get
            '※クラスでの静的定数に格納されている表示順を構造体変数に移す。
            If CInt(Replace(.ProductVersion, ".", "")) >= 2000 Then
                .intDispSort_03 = gintDispSort_03
                .intDispSort_07 = gintDispSort_07
                .intDispSort_06 = gintDispSort_06
                .intDispSort_05 = gintDispSort_05
                .intDispSort_08 = gintDispSort_08
                .intDispSort_09 = gintDispSort_09
                .intDispSort_14 = gintDispSort_14
                .intDispSort_22 = gintDispSort_22
                .intDispSort_23 = gintDispSort_23
                .intDispSort_1308 = gintDispSort_1308
                .intDispSort_1306 = gintDispSort_1306
                .intDispSort_1303 = gintDispSort_1303
                .intDispSort_10 = gintDispSort_10
                .intDispSort_04 = gintDispSort_04
            End If
        End With
        'kmfの本体コンボの初期表示No1:=本体売単価で表示 2:=本体掛単価で売で表示
        gintIniKmfCbo = 0
        With gobjSName
            .mudtSNAME(0).mintKAISYA = (gintIni会社)
            .mudtSNAME(0).mintMAIN = 999
            .mudtSNAME(0).mlngSUB = 353
            If .fncその他名_get() = True Then
                gintIniKmfCbo = CInt(.mudtSNAME(0).mdecVALUE1)
            End If
        End With
        '単品分類１・２表示条件
        gintViewBunrui = 0
        With gobjSName                               '名称取得時のラベル
            .mudtSNAME(0).mintKAISYA = (gintIni会社)
            .mudtSNAME(0).mintMAIN = 999
            .mudtSNAME(0).mlngSUB = 441

            If .fncその他名_get() = True Then
                ' Val is applied before CInt here, unlike the other lookups, so the stored value
                ' goes through Val's numeric parse first.
                gintViewBunrui = CInt(Val(.mudtSNAME(0).mdecVALUE1))
            End If
        End With
        '名称マスター取得
        '項目設定処理データセット-----開始----------------------------------------------------------

        '法人マスタ名データセット
        subGetTenpoNM()
        'データベース名称名データセット
        subGetDbnriNM()
        '分類名データセット
        subGetBunriNM()
        '部門名データセット
        subGetBumonNM()
        '仕入先名データセット
        subGetSiireNM()
        'メーカー名データセット
        subGetMakerNM()
        '担当者名データセット
        subGetTantoNM()
        '商品マスタデータセット
        If gudt項目Data(C_商品).mintFlag = 1 Then
            subGetSyohnNM()
        End If
        If gudt項目Data(C_得意先).mintFlag = 1 Then
            subGetKmfNM()
        End If
        'クラスデータセット
        subGetclassNM()
        'レジマスタデータセット
        subGetRegmfNM()
        '色名称取得
        subGetColorNM()
        'サイズ名称取得
        subGetsizeNM()
        '季節名称取得
        subGetkisetuNM()
        'テンダー名称取得
        subGetTenderNM()
        'メーカーG名称取得
        If gudt項目Data.Length > 29 Then
            subGetMakerGpNM()
        End If
        '項目設定処理データセット-----終了----------------------------------------------------------

        'システムマスタークラス
        gobjSystm.subシステム_Clear_All()
        ' The system master is keyed only by company. The fiscal start and closing day are then
        ' taken from entry 0 as it stands after fncシステム_get.
        gobjSystm.mudtSYSTM(0).mintKAISYA = (gintIni会社)
        gobjSystm.fncシステム_get()
        gint期首 = gobjSystm.mudtSYSTM(0).mintHAJIME
        gint締日 = gobjSystm.mudtSYSTM(0).mintSIME

        'コンボボックスデータ設定
        subコンボボックスデータ設定()

        ' Passed on after the combo setup step, which runs just before it.
        gFrmMs_Get.gintIniTenpoScd = gintIniTenpoScd
        '-初期表示-------------------------------------------------------
        Call sub画面項目セット処理()
    End Sub
#End Region
#Region " Form_Shown "
    ''' <summary>
    ''' Runs after Load has finished, so the shared objects and settings already exist. It registers
    ''' the controls by index, wires handlers, checks the staff member, formats the header,
    ''' initialises the screen and finally notifies listeners.
    ''' </summary>
    Private Sub Frmプリント範囲_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' A Load that could not start has closed the form, and nothing is set up to show.
        If Me.IsDisposed Then Exit Sub
        'テキストボックス登録
        cntTextBox(C_店舗F) = txt店舗From                '店舗Ｆ
        cntTextBox(C_年月F) = txt年月From                 '年月度
        cntTextBox(C_日付F) = txt日付From                  '日付
        cntTextBox(C_大分F) = txt大分類From                '大分類
        cntTextBox(C_分類F) = txt分類From                 '分類
        cntTextBox(C_部門F) = txt部門From                 '部門
        cntTextBox(C_仕入先F) = txt仕入先From                '仕入先
        cntTextBox(C_メーカーF) = txtメーカーFrom             'メーカー
        cntTextBox(C_商品F) = txt商品From                 '商品
        cntTextBox(C_得意先F) = txt得意先From                '得意先
        cntTextBox(C_担当者F) = txt担当者From                '担当者
        cntTextBox(C_クラスF) = txtクラスFrom             'クラス
        cntTextBox(C_委託F) = txt委託From                 '委託
        cntTextBox(C_レポートF) = txtレポートFrom              'レポート
        cntTextBox(C_レジF) = txtレジFrom                 'レジ
        cntTextBox(C_品番F) = txt品番From                 '品番
        cntTextBox(C_カラーF) = txtカラーFrom                'カラー
        cntTextBox(C_サイズF) = txtサイズFrom                'サイズ
        cntTextBox(C_季節F) = txt季節From                 '季節
        cntTextBox(C_年月日F) = txt年月日From                '年月日
        cntTextBox(C_年月日２F) = txt年月日２From                    '年月日２
        cntTextBox(C_年月日３F) = txt年月日３From                    '年月日３
        cntTextBox(C_年月日４F) = txt年月日４From                    '年月日４
        cntTextBox(C_年月日５F) = txt年月日５From                    '年月日５
        cntTextBox(C_カラー名称F) = txtカラー名称From              'カラー名称
        cntTextBox(C_サイズ名称F) = txtサイズ名称From
        cntTextBox(C_店舗１F) = txt店舗１From              '店舗
        cntTextBox(C_テンダーF) = txtテンダーFrom
        cntTextBox(C_メーカーGPF) = txtメーカーGPFrom             'メーカーGP
        cntTextBox(C_売上時刻F) = txtUTimeFrom             '売上時刻

        cntTextBox(C_店舗T) = txt店舗To                  '店舗Ｔ
        cntTextBox(C_年月T) = txt年月To                   '年月度
        cntTextBox(C_日付T) = txt日付To                  '日付
        cntTextBox(C_大分T) = txt大分類To                '大分類
        cntTextBox(C_分類T) = txt分類To                 '分類
        cntTextBox(C_部門T) = txt部門To                 '部門
        cntTextBox(C_仕入先T) = txt仕入先To                '仕入先
        cntTextBox(C_メーカーT) = txtメーカーTo             'メーカー
        cntTextBox(C_商品T) = txt商品To                 '商品
        cntTextBox(C_得意先T) = txt得意先To                '得意先
        cntTextBox(C_担当者T) = txt担当者To                '担当者
        cntTextBox(C_クラスT) = txtクラスTo             'クラス
        cntTextBox(C_委託T) = txt委託To                 '委託
        cntTextBox(C_レポートT) = txtレポートTo              'レポート
        cntTextBox(C_レジT) = txtレジTo                 'レジ
        cntTextBox(C_品番T) = txt品番to                 '品番
        cntTextBox(C_カラーT) = txtカラーTo                'カラー
        cntTextBox(C_サイズT) = txtサイズTo                'サイズ
        cntTextBox(C_季節T) = txt季節To                 '季節
        cntTextBox(C_年月日T) = txt年月日To                '年月日
        cntTextBox(C_年月日２T) = txt年月日２To                    '年月日２
        cntTextBox(C_年月日３T) = txt年月日３To                    '年月日３
        cntTextBox(C_年月日４T) = txt年月日４To                    '年月日４
        cntTextBox(C_年月日５T) = txt年月日５To                    '年月日５
        cntTextBox(C_カラー名称T) = txtカラー名称To              'カラー名称
        cntTextBox(C_サイズ名称T) = txtサイズ名称To
        cntTextBox(C_店舗１T) = txt店舗１To              '店舗
        cntTextBox(C_テンダーT) = txtテンダーTo
        cntTextBox(C_メーカーGPT) = txtメーカーGPTo             'メーカーGP
        cntTextBox(C_売上時刻T) = txtUTimeTo             '売上時刻

        cntTextBox(C_店舗Free) = txt店舗Free              '店舗Free
        cntTextBox(C_店舗１Free) = txt店舗１Free              '店舗１Free
        cntTextBox(C_部門Free) = txt部門Free              '部門Free    
        cntTextBox(C_仕入先Free) = txt仕入先Free              '仕入先Free    
        cntTextBox(C_メーカーFree) = txtメーカーFree             'メーカーFree   
        cntTextBox(C_季節Free) = txt季節Free              '季節Free    
        cntTextBox(C_担当Free) = txt担当者Free              '担当Free    
        cntTextBox(C_品番Free) = txt品番Free              '品番Free    
        cntTextBox(C_レジFree) = txtレジFree              'レジFree    
        cntTextBox(C_商品Free) = txt商品Free              '商品Free    

        Dim index As Integer
        ' Every slot from 1 to mintMax_項目 must hold a text box by now, or AddHandler fails on an
        ' empty slot. The Tag is set to the slot number so shared handlers can find the item.
        For index = 1 To mintMax_項目
            AddHandler cntTextBox(index).LostFocus, AddressOf subTextBox_Lost
            AddHandler cntTextBox(index).Leave, AddressOf subTextBox_Leave
            AddHandler cntTextBox(index).GotFocus, AddressOf subTextBox_GotFocus
            cntTextBox(index).Tag = index
        Next

        ' The Free boxes are wired by a second loop over C_店舗Free to C_商品Free. This assumes those
        ' constants form one unbroken range with a box in every slot.
        For index = C_店舗Free To C_商品Free
            AddHandler cntTextBox(index).LostFocus, AddressOf subTextBox_Lost
            AddHandler cntTextBox(index).Leave, AddressOf subTextBox_Leave
            AddHandler cntTextBox(index).GotFocus, AddressOf subTextBox_GotFocus
            cntTextBox(index).Tag = index
        Next

        ' Three radio groups and three check groups of eight controls each are indexed 1 to 8,
        ' matching the loop below.
        cntRbn1(1) = rbn1_1
        cntRbn1(2) = rbn1_2
        cntRbn1(3) = rbn1_3
        cntRbn1(4) = rbn1_4
        cntRbn1(5) = rbn1_5
        cntRbn1(6) = rbn1_6
        cntRbn1(7) = rbn1_7
        cntRbn1(8) = rbn1_8
        '
        cntRbn2(1) = rbn2_1
        cntRbn2(2) = rbn2_2
        cntRbn2(3) = rbn2_3
        cntRbn2(4) = rbn2_4
        cntRbn2(5) = rbn2_5
        cntRbn2(6) = rbn2_6
        cntRbn2(7) = rbn2_7
        cntRbn2(8) = rbn2_8
        '
        cntRbn3(1) = rbn3_1
        cntRbn3(2) = rbn3_2
        cntRbn3(3) = rbn3_3
        cntRbn3(4) = rbn3_4
        cntRbn3(5) = rbn3_5
        cntRbn3(6) = rbn3_6
        cntRbn3(7) = rbn3_7
        cntRbn3(8) = rbn3_8
        '
        cntChk1(1) = chk1_1
        cntChk1(2) = chk1_2
        cntChk1(3) = chk1_3
        cntChk1(4) = chk1_4
        cntChk1(5) = chk1_5
        cntChk1(6) = chk1_6
        cntChk1(7) = chk1_7
        cntChk1(8) = chk1_8
        '
        cntChk2(1) = chk2_1
        cntChk2(2) = chk2_2
        cntChk2(3) = chk2_3
        cntChk2(4) = chk2_4
        cntChk2(5) = chk2_5
        cntChk2(6) = chk2_6
        cntChk2(7) = chk2_7
        cntChk2(8) = chk2_8
        '
        cntChk3(1) = chk3_1
        cntChk3(2) = chk3_2
        cntChk3(3) = chk3_3
        cntChk3(4) = chk3_4
        cntChk3(5) = chk3_5
        cntChk3(6) = chk3_6
        cntChk3(7) = chk3_7
        cntChk3(8) = chk3_8
        '
        For index = 1 To 8
            AddHandler cntRbn1(index).CheckedChanged, AddressOf subRbn1_Change
            AddHandler cntRbn2(index).CheckedChanged, AddressOf subRbn2_Change
            AddHandler cntRbn3(index).CheckedChanged, AddressOf subRbn3_Change
            AddHandler cntChk1(index).CheckedChanged, AddressOf subChk1_Change
            AddHandler cntChk2(index).CheckedChanged, AddressOf subChk2_Change
            AddHandler cntChk3(index).CheckedChanged, AddressOf subChk3_Change
            cntRbn1(index).Tag = index
            cntRbn2(index).Tag = index
            cntRbn3(index).Tag = index
            cntChk1(index).Tag = index
            cntChk2(index).Tag = index
            cntChk3(index).Tag = index
        Next

        '担当者ID取得後に行うこと
        sub担当者チェック(glngIni担当者)

        '---------------------------------------------------------------------------------------
        '画面ヘッダー設定
        CntHP.mcntHP_NAME(4) = Format(CInt(CntHP.mcntHP_NAME(4)), "#0")
        ' Each numeric header field is converted to an integer and formatted without leading
        ' zeros, so "05" is shown as "5".
        CntHP.mcntHP_NAME(6) = Format(CInt(CntHP.mcntHP_NAME(6)), "#0")
        CntHP.mcntHP_NAME(8) = Format(CInt(CntHP.mcntHP_NAME(8)), "#0")
        CntHP.mcntHP_Disp()

        '画面初期処理    

        sub画面初期化()

        'フォームタイトル表示

        Me.Text = " "
        ' The form caption is set blank, and the version appears in lblVer instead.
        Me.lblVer.Text = "(範囲指定 " & gstrVer & ")"

        ' Raised last, so listeners see a fully registered and initialised screen.
        RaiseEvent Frmプリント範囲_ShownGo()
    End Sub
#End Region
#Region "Fkeyファンクション設定"
    ''' <summary>
    ''' Copies the 24 function-key flags from Fkey into the key panel in order, then redraws it.
    ''' Callers must set Fkey(1 to 24) before calling.
    ''' </summary>
    Public Sub subFkey_Function()
        'fKeyFunction使用方法
        'マスターFkeyに使用するFunctionキーのfalse,trueをセットする(外部変数)()
        Dim index As Integer
        For index = 1 To 24
            CntFP.mcntFPintF_FUNC(index) = Fkey(index)
        Next
        CntFP.cntsubFP_Disp(1)                          'VB6のmcntFP_Dispに該当
    End Sub
#End Region
#Region " テキストボックスイベント処理 "

#End Region
#Region " 汎用関数 "


#End Region
#Region " Fキーファンクション "

    ''' <summary>
    ''' When e is False, the cancel and button flags are cleared and the exit check is turned back
    ''' on. When e is True, the exit check is turned off only for keys 1, 3 and 13, which are the
    ''' cases handled specially in CntFP_cntFkey_Down.
    ''' </summary>
    Private Sub CntFP_cntFkey_Mouse(ByVal e As Boolean, ByVal intI As Integer) Handles CntFP.cntFkey_Mouse
        'e=true:MOUSE_LEAVE e = MOUSE_ENTER
        If Not (e) Then
            mblnChk_Cancel = False
            mblnFButton_On = False
            NnsTextBox.NnsTextBox.NnsExitCheckSh = True     '知らないけどFTextBoxでも同じ処理だった。
        Else
            If intI = 1 Or intI = 3 Or intI = 13 Then
                NnsTextBox.NnsTextBox.NnsExitCheckSh = False
                '入力エラーで、F2→取消キーorF3→次へキーをクリックした時にカーソルがエラーフィールドに移る現象♪()
                If mblnERR_On = True And mblnFButton_On = False Then
                    ' A pending input error while no function button is active marks the move as a
                    ' cancel, so the cursor is not sent back to the error field.
                    mblnChk_Cancel = True
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Turns a function-key number into an action. Key 1 cancels and key 3 reinitialises the
    ''' screen; both raise Frmプリント範囲_Out without a date check. Key 13 never raises the Out event.
    ''' All other keys raise it only after FncDateCheck2 passes, except numbers above 30.
    ''' </summary>
    Private Sub CntFP_cntFkey_Down(ByVal e As Integer) Handles CntFP.cntFkey_Down

        Select Case e
            Case 1:      'No.1　取消
                mblnChk_Cancel = True
                'Windows移動ボタンの取消なので、sub取消処理ではなく、保留中の値に戻すことが望ましい。F7でも可と
                RaiseEvent Frmプリント範囲_Out(e)
            Case 3:  'No.3　次へ
                ' The screen is cleared before the listener is told, so the listener sees the
                ' reset state.
                sub画面初期化()
                RaiseEvent Frmプリント範囲_Out(e)
                Exit Select
            Case 13 'F14=回収
                '回収ファンクションの時は出力処理は行わない。(ファンクションの内容に拠って回収処理時のチェック内容が違う為)
                '日付の中の詳細指定で、年月日指定の時に、うしろの日付は”当月の末”現在は”月末”にしている。しかししかも遡って過去を検索したければ、
                'うしろの日付を空白にしなければ遡った日付で入力で回収ができないから、その時は"20040630"等の入力をした時にあたかも”当月の末”と
                '同じような動作になるから日付が大小逆転しないか？と言うエラーチェックを設けた。(過去遡りを許すためにこういう変更を行った)

                'エントリーチェック
                If FncDateCheck2() = True Then
                    '正常終了(_処理終了_オフ)時処理
                    mblnChk_Cancel = True
                    ' On a passed check, mintTag is set before subHome_Key_Down so both point at
                    ' the staff-change item. On a failed check, nothing else happens.
                    mintTag = C_担当者変更
                    subHome_Key_Down(C_担当者変更)
                Else
                    Exit Select
                End If
            Case Else

                ' Numbers above 30 bypass the date check; for example, e = 31 is passed straight
                ' out, while e = 5 needs FncDateCheck2 to succeed first.
                If e > 30 Then
                    RaiseEvent Frmプリント範囲_Out(e)
                Else
                    If FncDateCheck2() = True Then
                        RaiseEvent Frmプリント範囲_Out(e)
                    End If
                End If

        End Select
        e = 0
    End Sub
#End Region
#Region " Enterイベントの発生 "
    ''' <summary>
    ''' Shared GotFocus handler for every registered text box. The Tag set in Shown gives the item
    ''' index, which drives subメモ設定 and is then passed out through Frmプリント範囲_Got.
    ''' </summary>
    Public Sub subTextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim intIndex As Integer
        ' DirectCast requires the sender to be a TextBox or derived from one, which holds for the
        ' boxes wired in Shown.
        intIndex = CInt(DirectCast(sender, System.Windows.Forms.TextBox).Tag)        'SENDERからTAG値を取得()
        Call subメモ設定(intIndex)
        RaiseEvent Frmプリント範囲_Got(intIndex)
    End Sub
#End Region
End Class
