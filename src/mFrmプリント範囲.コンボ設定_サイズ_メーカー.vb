' Fills the From/To combo box pairs of this print-range form from shared lookup DataTables, and
' runs the size, maker and register range fields. subコンボボックスデータ設定 can sort each enabled item's
' table first, then binds both combos of the pair to that same table. Because the combo is bound
' to the same table, the SelectionChangeCommitted handlers can read the chosen row by its list
' index. The text-box handlers share form state: KeyDown sets mblnFromTo so that the From field's
' LostFocus copies its value to To, and mblnChk_Cancel, set on a field error, makes the next
' LostFocus handler skip its work once. Name labels are filled by the fnc*_Nm_Get lookups, which
' return an empty string when the item is off or its code is not found.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports clsCommDB
Imports clsTENPO
Imports clsDBNRI
Imports clsBUNRI
Imports clsBUMON
Imports clsREGMF
Imports clsSYSTM
Imports clsTANTO
Imports clsSIIRE
Imports clsMAKER
Imports clsSYOHN
Imports clsKMF
Imports clsCLASS
Imports clsSNAME
Imports clsTENPO_SCD   'V5.7.0 ADD

Partial Public Class mFrmプリント範囲
    Inherits System.Windows.Forms.Form

#Region "コンボボックスにデータ設定"
    ''' <summary>
    ''' An item is wired only when its mintFlag is 1, and both combos of its pair get the same
    ''' table, with NM as the shown column. Sorting comes before binding because SubCboBox_Sort
    ''' replaces the global table variable with a new sorted table and empties the old one. Binding
    ''' afterwards points the combos at the new table, which is the same object the
    ''' SelectionChangeCommitted handlers index into.
    ''' </summary>
    Public Sub subコンボボックスデータ設定()

        '-------------------------------
        ' 店舗
        '------------------------------
        If gudt項目Data(C_店舗).mintFlag = 1 Then
            ' Both store tables are sorted even though only one is bound below, because mintHome
            ' decides which of them the pair uses.
            If gintDispSort_03 = 1 Then
                Call SubCboBox_Sort(gdtbTenpo)
                Call SubCboBox_Sort(gdtbTenpoS)
            End If
            ' mintHome 3 binds the pair to gdtbTenpo and 1003 binds it to gdtbTenpoS; any other
            ' value leaves both combos without a data source.
            Select Case gudt項目Data(C_店舗).mintHome
                Case 3
                    cbo店舗From.DataSource = gdtbTenpo
                    cbo店舗From.DisplayMember = "NM"

                    cbo店舗To.DataSource = gdtbTenpo
                    cbo店舗To.DisplayMember = "NM"
                Case 1003
                    cbo店舗From.DataSource = gdtbTenpoS
                    cbo店舗From.DisplayMember = "NM"

                    cbo店舗To.DataSource = gdtbTenpoS
                    cbo店舗To.DisplayMember = "NM"
            End Select
        End If

        '-------------------------------
        ' 大分類
        '------------------------------
        If gudt項目Data(C_大分).mintFlag = 1 Then
            If gintDispSort_07 = 1 Then
                Call SubCboBox_Sort(gdtbDbnri)
            End If
            cbo大分類From.DataSource = gdtbDbnri
            cbo大分類From.DisplayMember = "NM"

            cbo大分類To.DataSource = gdtbDbnri
            cbo大分類To.DisplayMember = "NM"
        End If
        '-------------------------------
        ' 分類
        '------------------------------
        If gudt項目Data(C_分類).mintFlag = 1 Then
            If gintDispSort_06 = 1 Then
                Call SubCboBox_Sort(gdtbBunri)
            End If
            cbo分類From.DataSource = gdtbBunri
            cbo分類From.DisplayMember = "NM"

            cbo分類To.DataSource = gdtbBunri
            cbo分類To.DisplayMember = "NM"
        End If

        '-------------------------------
        ' 部門
        '------------------------------
        If gudt項目Data(C_部門).mintFlag = 1 Then
            If gintDispSort_05 = 1 Then
                Call SubCboBox_Sort(gdtbBumon)
            End If
            cbo部門From.DataSource = gdtbBumon
            cbo部門From.DisplayMember = "NM"

            cbo部門To.DataSource = gdtbBumon
            cbo部門To.DisplayMember = "NM"
        End If

        '-------------------------------
        ' 仕入先
        '------------------------------
        If gudt項目Data(C_仕入先).mintFlag = 1 Then
            If gintDispSort_08 = 1 Then
                Call SubCboBox_Sort(gdtbSiire)
            End If
            cbo仕入先from.DataSource = gdtbSiire
            cbo仕入先from.DisplayMember = "NM"

            cbo仕入先To.DataSource = gdtbSiire
            cbo仕入先To.DisplayMember = "NM"

        End If

        '-------------------------------
        ' メーカー
        '------------------------------
        If gudt項目Data(C_メーカー).mintFlag = 1 Then
            If gintDispSort_09 = 1 Then
                Call SubCboBox_Sort(gdtbMaker)
            End If
            cboメーカーFrom.DataSource = gdtbMaker
            cboメーカーFrom.DisplayMember = "NM"

            cboメーカーTo.DataSource = gdtbMaker
            cboメーカーTo.DisplayMember = "NM"
        End If

        '-------------------------------
        ' 担当者
        '------------------------------
        If gudt項目Data(C_担当者).mintFlag = 1 Then
            If gintDispSort_14 = 1 Then
                Call SubCboBox_Sort(gdtbTanto)
            End If
            cbo担当者From.DataSource = gdtbTanto
            cbo担当者From.DisplayMember = "NM"

            cbo担当者To.DataSource = gdtbTanto
            cbo担当者To.DisplayMember = "NM"
        End If

        '-------------------------------
        ' 得意先V8.0.2 20190730 add
        '------------------------------
        If gudt項目Data(C_得意先).mintFlag = 1 Then
            ' With intKYAKU_COMBO_FLG at 0 the customer table is bound; with any other value both
            ' customer combos stay unbound and are disabled.
            If intKYAKU_COMBO_FLG = 0 Then
                If gintDispSort_22 = 1 Then
                    Call SubCboBox_Sort(gdtbKmf)
                End If
                cbo得意先From.DataSource = gdtbKmf
                cbo得意先From.DisplayMember = "NM"

                cbo得意先to.DataSource = gdtbKmf
                cbo得意先to.DisplayMember = "NM"
            Else
                cbo得意先From.Enabled = False
                cbo得意先to.Enabled = False
            End If
        End If

        '-------------------------------
        ' クラス
        '------------------------------
        If gudt項目Data(C_クラス).mintFlag = 1 Then
            If gintDispSort_23 = 1 Then
                Call SubCboBox_Sort(gdtbClass)
            End If
            cboクラスFrom.DataSource = gdtbClass
            cboクラスFrom.DisplayMember = "NM"

            cboクラスTo.DataSource = gdtbClass
            cboクラスTo.DisplayMember = "NM"
        End If

        ''''V2.6.0 Add
        '----------------------------
        'カラー
        '----------------------------
        If gudt項目Data(C_カラー).mintFlag = 1 Then
            If gintDispSort_1308 = 1 Then
                Call SubCboBox_Sort(gdtbColor)
            End If
            cboカラーFrom.DataSource = gdtbColor
            cboカラーFrom.DisplayMember = "NM"

            cboカラーto.DataSource = gdtbColor
            cboカラーto.DisplayMember = "NM"
        End If

        '-------------------------------
        ' サイズ
        '------------------------------
        If gudt項目Data(C_サイズ).mintFlag = 1 Then
            If gintDispSort_1306 = 1 Then
                Call SubCboBox_Sort(gdtbSize)
            End If

            cboサイズFrom.DataSource = gdtbSize
            cboサイズFrom.DisplayMember = "NM"

            cboサイズTo.DataSource = gdtbSize
            cboサイズTo.DisplayMember = "NM"

        End If
        '''''Ｖ2.6.0 End

        '-------------------------------
        ' 季節
        '------------------------------
        If gudt項目Data(C_季節).mintFlag = 1 Then   'V2.5.0 Change
            ' The season table is reordered in every case: by name when gintDispSort_1303 is 1,
            ' otherwise by code from highest to lowest, so codes 1, 3, 2 end up as 3, 2, 1.
            If gintDispSort_1303 = 1 Then
                Call SubCboBox_Sort(gdtbKisetu)
            Else
                Call SubCboBox_Sort_CD(gdtbKisetu)
            End If
            cbo季節From.DataSource = gdtbKisetu
            cbo季節From.DisplayMember = "NM"

            cbo季節To.DataSource = gdtbKisetu
            cbo季節To.DisplayMember = "NM"
        End If

        ' The product and register pairs are wired by their own helpers, using the same flag, sort
        ' and bind steps as above.
        Call subGdtbSyohn_To_cbo商品()

        Call subGdtbRegmf_To_cboレジ()

        'V5.7.0 ADD START
        '-------------------------------
        ' 表示用店舗分類
        '------------------------------
        If gudt項目Data.Length > 27 Then
            If gudt項目Data(C_店舗１).mintFlag = 1 Then
                ' Not when the store row (item 1) has sorted them already: a second sort would clear
                ' the tables its combos are bound to.
                If gintDispSort_03 = 1 And gudt項目Data(C_店舗).mintFlag <> 1 Then
                    Call SubCboBox_Sort(gdtbTenpo)
                    Call SubCboBox_Sort(gdtbTenpoS)
                End If
                Select Case gudt項目Data(C_店舗１).mintHome
                    Case 3
                        cbo店舗１from.DataSource = gdtbTenpo
                        cbo店舗１from.DisplayMember = "NM"

                        cbo店舗１To.DataSource = gdtbTenpo
                        cbo店舗１To.DisplayMember = "NM"
                    Case 1003
                        cbo店舗１from.DataSource = gdtbTenpoS
                        cbo店舗１from.DisplayMember = "NM"

                        cbo店舗１To.DataSource = gdtbTenpoS
                        cbo店舗１To.DisplayMember = "NM"
                End Select
            End If
        End If
        'V5.7.0 ADD END

        'V8.1.7 add start
        '-------------------------------
        ' テンダー
        '------------------------------
        If gudt項目Data.Length > 28 Then
            ' The tender and maker-group tables are bound in their stored order, because no
            ' display-sort flag is checked for them.
            If gudt項目Data(C_テンダー).mintFlag = 1 Then

                cboテンダーFrom.DataSource = gdtbTender
                cboテンダーFrom.DisplayMember = "NM"

                cboテンダーTo.DataSource = gdtbTender
                cboテンダーTo.DisplayMember = "NM"
            End If
        End If
        'V8.1.7 add end


        'V8.2.4 add start
        '-------------------------------
        ' メーカーGP
        '------------------------------
        If gudt項目Data.Length > 29 Then
            If gudt項目Data(C_メーカーGP).mintFlag = 1 Then

                cboメーカーGPFrom.DataSource = gdtbMakerGp
                cboメーカーGPFrom.DisplayMember = "NM"

                cboメーカーGPto.DataSource = gdtbMakerGp
                cboメーカーGPto.DisplayMember = "NM"
            End If
        End If
        'V8.2.4 add end

    End Sub

    ''' <summary>
    ''' Binds both product combos to gdtbSyohn when the product item is enabled, first sorting by
    ''' name if gintDispSort_10 is 1.
    ''' </summary>
    Private Sub subGdtbSyohn_To_cbo商品()
        '-------------------------------
        ' 品番
        '------------------------------
        If gudt項目Data(C_商品).mintFlag = 1 Then
            If gintDispSort_10 = 1 Then
                Call SubCboBox_Sort(gdtbSyohn)
            End If
            Cbo商品From.DataSource = gdtbSyohn
            Cbo商品From.DisplayMember = "NM"

            cbo商品To.DataSource = gdtbSyohn
            cbo商品To.DisplayMember = "NM"
        End If
    End Sub

    ''' <summary>
    ''' Binds both register combos to gdtbRegmf when the register item is enabled, first sorting by
    ''' name if gintDispSort_04 is 1.
    ''' </summary>
    Private Sub subGdtbRegmf_To_cboレジ()
        '-------------------------------
        '　レジ
        '------------------------------
        If gudt項目Data(C_レジ).mintFlag = 1 Then
            If gintDispSort_04 = 1 Then
                Call SubCboBox_Sort(gdtbRegmf)
            End If
            cboレジFrom.DataSource = gdtbRegmf
            cboレジFrom.DisplayMember = "NM"

            cboレジTo.DataSource = gdtbRegmf
            cboレジTo.DisplayMember = "NM"
        End If
    End Sub

    'V1.2.6 ADD START
    Private Sub SubCboBox_Sort(ByRef dtbtable As DataTable)

        ' Builds a sorted copy instead of sorting in place. Clone copies the schema, including any
        ' primary key, but no rows; rows are then imported in the view's NM ascending order, so
        ' names C, A, B arrive as A, B, C. Because the key carries over, Rows.Find still works on
        ' the copy.
        Dim dtbSort As DataTable
        Dim strSortView As String = " NM "
        Dim dvRowView As DataView
        Dim drRowView As DataRowView
        dvRowView = dtbtable.DefaultView

        dtbSort = dtbtable.Clone

        dvRowView.Sort = strSortView

        For Each drRowView In dvRowView
            dtbSort.ImportRow(drRowView.Row)
        Next

        ' Clear has to wait until after the loop, because the view being enumerated reads from
        ' this table. After it runs, any control still bound to the old table shows no rows.
        dtbtable.Clear()
        ' Because the parameter is ByRef, the caller's variable now refers to the sorted copy.
        ' Later lookups and index reads on that global therefore see the new order, and combos
        ' must be bound after this call.
        dtbtable = dtbSort
    End Sub
    'V1.2.6 ADD END
    'V2.5.0 ADD START
    Private Sub SubCboBox_Sort_CD(ByRef dtbtable As DataTable)

        ' Uses the same copy-and-replace steps as SubCboBox_Sort but orders by CD descending, so
        ' codes 5, 12, 9 are imported as 12, 9, 5.
        Dim dtbSort As DataTable
        Dim strSortView As String = " CD DESC "
        Dim dvRowView As DataView
        Dim drRowView As DataRowView
        dvRowView = dtbtable.DefaultView

        dtbSort = dtbtable.Clone

        dvRowView.Sort = strSortView

        For Each drRowView In dvRowView
            dtbSort.ImportRow(drRowView.Row)
        Next

        dtbtable.Clear()
        dtbtable = dtbSort
    End Sub
    'V2.5.0 ADD END

    '変更 2007/03/22
    Public Function fncSize_Nm_Get(ByVal intCd As Long) As String
        ' Returns the size name for a code, or an empty string when the size item is not enabled
        ' or no row matches. Rows.Find searches the primary key with a one-element key array, so
        ' gdtbSize needs a single-column primary key; a code of 25 returns the NM of the row whose
        ' key is 25.
        Dim drRow As DataRow        '宣言
        Dim kigou(0) As Object
        Dim strRtrn As String       '関数の戻り値

        strRtrn = ""

        If gudt項目Data(C_サイズ).mintFlag <> 1 Then
            '使う事が赦された項目でないといけないのです
            fncSize_Nm_Get = strRtrn
            Exit Function
        End If

        kigou(0) = intCd    '定数を配列に入れるの

        drRow = gdtbSize.Rows.Find(kigou)

        If drRow Is Nothing Then
        Else
            strRtrn = drRow.Item("NM").ToString
        End If

        fncSize_Nm_Get = strRtrn

    End Function
#End Region

#Region "サイズFromTo"
    ''' <summary>
    ''' Double-clicking either size text box hands off to subタグ処理, the shared handler that the label
    ''' click also uses.
    ''' </summary>
    Private Sub txtサイズFrom_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtサイズFrom.DoubleClick
        Call subタグ処理()
    End Sub
    Private Sub txtサイズFrom_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtサイズFrom.LostFocus

        ' mblnERR_On is reset here and later set to True in two cases: when an empty field had to
        ' be filled with the configured default, or, in the To handlers, when the range is out of
        ' order.
        mblnERR_On = False

        ' mconCONTROL records the form's ActiveControl at the moment focus leaves this field.
        mconCONTROL = Me.ActiveControl

        ' All processing is skipped when an earlier field set mblnChk_Cancel, or when this field
        ' reports an input error through NnsErrValue.
        If mblnChk_Cancel = True Or txtサイズFrom.NnsErrValue = True Then
        Else
            ' An empty field gets the item's mlngInitFrom default, and the label shows the name
            ' for that code. The text is converted with CInt before the lookup.
            If txtサイズFrom.Text = vbNullString Then
                txtサイズFrom.Text = gudt項目Data(C_サイズ).mlngInitFrom
                lblサイズNmFrom.Text = fncSize_Nm_Get(CInt(txtサイズFrom.Text))
                mblnERR_On = True
            Else
                'path fns005   chg 95.04.20
                lblサイズNmFrom.Text = fncSize_Nm_Get(CInt(txtサイズFrom.Text))
            End If

            ' KeyDown sets mblnFromTo when copying is enabled and Enter is pressed on a value
            ' other than empty or "0". With From at 15, that means the To pair receives 15 and its
            ' name here. Leaving the field without that key press copies nothing.
            If mblnFromTo = True Then
                txtサイズTo.Text = txtサイズFrom.Text
                lblサイズNmTo.Text = lblサイズNmFrom.Text
            End If
            ' The copy request is used up here so it does not carry over to a later focus loss.
            ' When processing was skipped, the flag keeps its value.
            mblnFromTo = False
        End If

        ' mblnChk_Cancel is cleared after use and set again if this field has an error, so the
        ' next LostFocus handler that runs skips its processing once.
        mblnChk_Cancel = False

        If txtサイズFrom.NnsErrValue = True Then

            mblnChk_Cancel = True
            Exit Sub
        End If
    End Sub
    Private Sub txtサイズTo_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtサイズTo.DoubleClick
        Call subタグ処理()
    End Sub

    Private Sub txtサイズTo_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtサイズTo.LostFocus

        mblnERR_On = False

        mconCONTROL = Me.ActiveControl

        ' Follows the same skip rule as the From field, using this field's own NnsErrValue.
        If mblnChk_Cancel = True Or txtサイズTo.NnsErrValue = True Then
        Else

            'Insert start 05.06.22
            If txtサイズTo.Text = vbNullString Then
                ' An empty end field gets the configured end default and its name.
                txtサイズTo.Text = gudt項目Data(C_サイズ).mlngInitTo
                lblサイズNmTo.Text = fncSize_Nm_Get(CInt(txtサイズTo.Text))
                mblnERR_On = True
            Else
                'path fns005   chg 95.04.20
                lblサイズNmTo.Text = fncSize_Nm_Get(CInt(txtサイズTo.Text))
            End If

            ' When gblnSIZE_NOChk is True the order check is turned off, so a To code lower than
            ' the From code is accepted.
            If gblnSIZE_NOChk = False Then
                ' Both texts are converted to Integer and compared. With From 30 and To 20, focus
                ' returns to the To field and message (16, 16) from gobjCommDB is shown through
                ' CntFP.cntsubFP_Disp(5). With From 20 and To 30, that message is cleared.
                If CInt(txtサイズFrom.Text) > CInt(txtサイズTo.Text) Then
                    With gobjCommDB
                        txtサイズTo.Focus()
                        ' If the message cannot be fetched, CntFP still shows whatever text it
                        ' already held.
                        If .FncGET_MSG(16, 16) = True Then
                            CntFP.mcntFPstrMsg = .mstrMsg_1
                        End If
                        CntFP.cntsubFP_Disp(5)

                        mblnERR_On = True
                    End With
                Else
                    CntFP.mcntFPstrMsg = ""
                    CntFP.cntsubFP_Disp(5)

                    mblnERR_On = False
                End If
            End If
        End If

        mblnChk_Cancel = False

        If txtサイズTo.NnsErrValue = True Then
            mblnChk_Cancel = True
            Exit Sub
        End If
    End Sub
    Private Sub txtサイズFrom_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtサイズFrom.KeyDown

        ' Nothing happens unless the size item's mintCopyFlag is 1. In that case, Enter on a field
        ' holding anything other than empty or "0" requests the From-to-To copy, which the From
        ' LostFocus handler then carries out.
        If gudt項目Data(C_サイズ).mintCopyFlag <> 1 Then

        ElseIf eventArgs.KeyCode = Keys.Enter Then

            If txtサイズFrom.Text = vbNullString Then
            ElseIf txtサイズFrom.Text = "0" Then
            Else
                mblnFromTo = True
            End If
        End If

    End Sub

    Private Sub lblサイズ_MouseClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lblサイズ.MouseClick
        ' When mintToTxtFlag is 1 the label click does nothing; otherwise the active control's Tag
        ' is set to 35 before subタグ処理 is called.
        If gudt項目Data(C_サイズ).mintToTxtFlag = 1 Then
        Else
            ActiveControl.Tag = 35
            Call subタグ処理()
        End If
    End Sub


    Private Sub cboサイズFrom_DropDown(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboサイズFrom.DropDown
        With cboサイズFrom
            ' Opening the list widens the combo to C_ComboBoxWidth by C_ComboBoxHeight at the
            ' item's X position plus C_Left_A, with at most 10 visible rows.
            .SetBounds(gudt項目Data(C_サイズ).mintPosX + C_Left_A, gudt項目Data(C_サイズ).mintPosY, C_ComboBoxWidth, C_ComboBoxHeight)
            .MaxDropDownItems = 10
        End With
    End Sub

    Private Sub cboサイズFrom_DropDownClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboサイズFrom.DropDownClosed
        With cboサイズFrom
            ' Closing shrinks the combo back to 20 by 20 at the X position plus C_Left_B, then
            ' moves focus to the To text box.
            .SetBounds(gudt項目Data(C_サイズ).mintPosX + C_Left_B, gudt項目Data(C_サイズ).mintPosY, 20, 20)
            .Refresh()
        End With
        txtサイズTo.Focus()

    End Sub

    Private Sub cboサイズTo_DropDown(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboサイズTo.DropDown
        With cboサイズTo
            ' Uses the same enlarge-on-open step for the To combo, offset by C_Left_D.
            .SetBounds(gudt項目Data(C_サイズ).mintPosX + C_Left_D, gudt項目Data(C_サイズ).mintPosY, C_ComboBoxWidth, C_ComboBoxHeight)
            .MaxDropDownItems = 10
        End With
    End Sub

    Private Sub cboサイズTo_DropDownClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboサイズTo.DropDownClosed
        With cboサイズTo
            .SetBounds(gudt項目Data(C_サイズ).mintPosX + C_Left_E, gudt項目Data(C_サイズ).mintPosY, 20, 20)
            .Refresh()
        End With
        txtサイズTo.Focus()
        ' After focus goes to the To text box, SelectNextControl moves forward through tab stops
        ' (nested, wrapping), so focus leaves that text box for the next stop.
        Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
    End Sub

    Private Sub cboサイズFrom_SelectionChangeCommitted(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboサイズFrom.SelectionChangeCommitted
        Dim drRow As DataRow       '宣言

        ' The combo is bound to this same gdtbSize object, whose default view is unsorted, so the
        ' list index equals the row index. Binding the combo to a different or re-sorted table
        ' would make this read the wrong row.
        drRow = gdtbSize.Rows(cboサイズFrom.SelectedIndex())
        ' The code is written without padding, so CD 7 gives "7". When mintCopyFlag is 1, the To
        ' pair gets the same code and name straight away.
        txtサイズFrom.Text = Format(CInt(drRow.Item("CD")), "###0")
        lblサイズNmFrom.Text = CStr(drRow.Item("NM"))

        If gudt項目Data(C_サイズ).mintCopyFlag = 1 Then
            txtサイズTo.Text = txtサイズFrom.Text
            lblサイズNmTo.Text = lblサイズNmFrom.Text
        End If

    End Sub

    Private Sub cboサイズTo_SelectionChangeCommitted(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboサイズTo.SelectionChangeCommitted
        Dim drRow As DataRow       '宣言

        ' Picks the To row by list index in the same way; nothing is copied back to the From pair.
        drRow = gdtbSize.Rows(cboサイズTo.SelectedIndex())
        txtサイズTo.Text = Format(CInt(drRow.Item("CD")), "###0")
        lblサイズNmTo.Text = CStr(drRow.Item("NM"))

    End Sub

#End Region

#Region " メモ設定 処理 "
    '===================================================================================================
    '   機能　：　メモ設定
    '---------------------------------------------------------------------------------------------------
    '	Create	:	95.08.30
    '===================================================================================================
    Private Sub subメモ設定(ByVal intTag As Integer)

        ' Each From/To tag constant pair maps to its item, and that item's mstrMemo1 text is shown
        ' in lblMemo1. A tag not listed here leaves the label unchanged.
        Select Case intTag
            Case C_店舗F, C_店舗T
                lblMemo1.Text = gudt項目Data(C_店舗).mstrMemo1
            Case C_年月F, C_年月T
                lblMemo1.Text = gudt項目Data(C_年月).mstrMemo1
            Case C_日付F, C_日付T
                lblMemo1.Text = gudt項目Data(C_日付).mstrMemo1
            Case C_大分F, C_大分T
                lblMemo1.Text = gudt項目Data(C_大分).mstrMemo1
            Case C_分類F, C_分類T
                lblMemo1.Text = gudt項目Data(C_分類).mstrMemo1
            Case C_部門F, C_部門T
                lblMemo1.Text = gudt項目Data(C_部門).mstrMemo1
            Case C_仕入先F, C_仕入先T
                lblMemo1.Text = gudt項目Data(C_仕入先).mstrMemo1
            Case C_メーカーF, C_メーカーT
                lblMemo1.Text = gudt項目Data(C_メーカー).mstrMemo1
            Case C_商品F, C_商品T
                lblMemo1.Text = gudt項目Data(C_商品).mstrMemo1
            Case C_得意先F, C_得意先T
                lblMemo1.Text = gudt項目Data(C_得意先).mstrMemo1
            Case C_担当者F, C_担当者T
                lblMemo1.Text = gudt項目Data(C_担当者).mstrMemo1
            Case C_クラスF, C_クラスT
                lblMemo1.Text = gudt項目Data(C_クラス).mstrMemo1
            Case C_委託F, C_委託T
                lblMemo1.Text = gudt項目Data(C_委託).mstrMemo1
            Case C_レポートF, C_レポートT
                lblMemo1.Text = gudt項目Data(C_レポート).mstrMemo1
            Case C_レジF, C_レジT
                lblMemo1.Text = gudt項目Data(C_レジ).mstrMemo1
            Case C_品番F, C_品番T
                lblMemo1.Text = gudt項目Data(C_品番).mstrMemo1
            Case C_カラーF, C_カラーT
                lblMemo1.Text = gudt項目Data(C_カラー).mstrMemo1
            Case C_サイズF, C_サイズT
                lblMemo1.Text = gudt項目Data(C_サイズ).mstrMemo1
            Case C_季節F, C_季節T
                lblMemo1.Text = gudt項目Data(C_季節).mstrMemo1
            Case C_年月日F, C_年月日T
                lblMemo1.Text = gudt項目Data(C_年月日).mstrMemo1
            Case C_年月日２F, C_年月日２T
                lblMemo1.Text = gudt項目Data(C_年月日２).mstrMemo1
            Case C_年月日３F, C_年月日３T
                lblMemo1.Text = gudt項目Data(C_年月日３).mstrMemo1
            Case C_年月日４F, C_年月日４T
                lblMemo1.Text = gudt項目Data(C_年月日４).mstrMemo1
            Case C_年月日５F, C_年月日５T
                lblMemo1.Text = gudt項目Data(C_年月日５).mstrMemo1
            Case C_カラー名称F, C_カラー名称T
                lblMemo1.Text = gudt項目Data(C_カラー名称).mstrMemo1
            Case C_サイズ名称F, C_サイズ名称T
                lblMemo1.Text = gudt項目Data(C_サイズ名称).mstrMemo1
            Case C_店舗１F, C_店舗１T
                lblMemo1.Text = gudt項目Data(C_店舗１).mstrMemo1
            Case C_テンダーF, C_テンダーT
                lblMemo1.Text = gudt項目Data(C_テンダー).mstrMemo1
            Case C_メーカーGPF, C_メーカーGPT
                lblMemo1.Text = gudt項目Data(C_メーカーGP).mstrMemo1
            Case C_売上時刻F, C_売上時刻T
                lblMemo1.Text = gudt項目Data(C_売上時刻).mstrMemo1
            Case Else
        End Select

    End Sub
#End Region

#Region "メーカーFromTo処理"
    '変更 2007/03/22
    Public Function fncmaker_Nm_Get(ByVal intCd As Integer) As String
        ' Performs the same lookup as fncSize_Nm_Get against gdtbMaker, gated by the maker item's
        ' mintFlag. The parameter is an Integer, and callers pass the text box's text, which is
        ' converted implicitly because Option Strict is off.
        Dim drRow As DataRow        '宣言
        Dim kigou(0) As Object
        Dim strRtrn As String       '関数の戻り値

        strRtrn = ""

        If gudt項目Data(C_メーカー).mintFlag <> 1 Then
            '使う事が赦された項目でないといけないのです
            fncmaker_Nm_Get = strRtrn
            Exit Function
        End If

        kigou(0) = intCd    '定数を配列に入れるの

        drRow = gdtbMaker.Rows.Find(kigou)

        If drRow Is Nothing Then
        Else
            strRtrn = drRow.Item("NM").ToString
        End If

        fncmaker_Nm_Get = strRtrn

    End Function

    Private Sub txtメーカーFrom_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtメーカーFrom.DoubleClick
        Call subタグ処理()
    End Sub

    Private Sub txtメーカーFrom_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtメーカーFrom.LostFocus


        mblnERR_On = False

        mconCONTROL = Me.ActiveControl

        ' Follows the same flow as the size From field, except that mblnFromTo is cleared after
        ' the block, so a copy request is dropped even when processing was skipped.
        If mblnChk_Cancel = True Or txtメーカーFrom.NnsErrValue = True Then
        Else
            If txtメーカーFrom.Text = vbNullString Then
                txtメーカーFrom.Text = gudt項目Data(C_メーカー).mlngInitFrom
                lblメーカーNmFrom.Text = fncmaker_Nm_Get(txtメーカーFrom.Text)
                mblnERR_On = True
            Else
                'path fns005   chg 95.04.20
                lblメーカーNmFrom.Text = fncmaker_Nm_Get(txtメーカーFrom.Text)
            End If

            If mblnFromTo = True Then
                txtメーカーTo.Text = txtメーカーFrom.Text
                lblメーカーNmTo.Text = lblメーカーNmFrom.Text
            End If
        End If
        mblnFromTo = False


        mblnChk_Cancel = False

        If txtメーカーFrom.NnsErrValue = True Then

            mblnChk_Cancel = True
            Exit Sub
        End If



    End Sub

    Private Sub txtメーカーTo_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtメーカーTo.DoubleClick
        Call subタグ処理()
    End Sub

    Private Sub txtメーカーTo_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtメーカーTo.LostFocus

        mblnERR_On = False

        mconCONTROL = Me.ActiveControl
        If mblnChk_Cancel = True Or txtメーカーTo.NnsErrValue = True Then
        Else
            If txtメーカーTo.Text = vbNullString Then
                txtメーカーTo.Text = gudt項目Data(C_メーカー).mlngInitTo
                lblメーカーNmTo.Text = fncmaker_Nm_Get(txtメーカーTo.Text)
                mblnERR_On = True
            Else
                'path fns005   chg 95.04.20
                lblメーカーNmTo.Text = fncmaker_Nm_Get(txtメーカーTo.Text)
            End If

            ' Unlike the size To field, this check has no switch to turn it off. Whenever
            ' processing runs, a From code above the To code, such as 500 against 100, returns
            ' focus to To and shows message (16, 16).
            If CInt(txtメーカーFrom.Text) > CInt(txtメーカーTo.Text) Then
                With gobjCommDB
                    txtメーカーTo.Focus()
                    If .FncGET_MSG(16, 16) = True Then
                        CntFP.mcntFPstrMsg = .mstrMsg_1
                    End If
                    CntFP.cntsubFP_Disp(5)

                    mblnERR_On = True
                End With
            Else
                CntFP.mcntFPstrMsg = ""
                CntFP.cntsubFP_Disp(5)

                mblnERR_On = False
            End If
        End If

        mblnChk_Cancel = False

        If txtメーカーTo.NnsErrValue = True Then
            mblnChk_Cancel = True
            Exit Sub
        End If
    End Sub
    Private Sub txtメーカーFrom_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtメーカーFrom.KeyDown
        ' The copy is requested by Enter or Home, when mintCopyFlag is 1 and the text is neither
        ' empty nor "0".
        If gudt項目Data(C_メーカー).mintCopyFlag <> 1 Then
        ElseIf eventArgs.KeyCode = Keys.Enter Or eventArgs.KeyCode = Keys.Home Then

            If txtメーカーFrom.Text = vbNullString Then

            ElseIf txtメーカーFrom.Text = "0" Then

            Else

                mblnFromTo = True

            End If

        End If

    End Sub

    Private Sub lblメーカー_MouseClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lblメーカー.MouseClick
        ' A mintFlag of 10 or 11 sends a label click to Subメーカー自由選択 instead of the tag handler.
        ' Otherwise, a nonzero mintToTxtFlag makes the click do nothing, and zero sets Tag 15
        ' before subタグ処理 runs.
        If gudt項目Data(C_メーカー).mintFlag = 10 Or gudt項目Data(C_メーカー).mintFlag = 11 Then
            Call Subメーカー自由選択()
        Else
            If gudt項目Data(C_メーカー).mintToTxtFlag <> 0 Then
            Else
                ActiveControl.Tag = 15
                Call subタグ処理()
            End If
        End If
    End Sub

    Private Sub cboメーカーFrom_DropDown(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboメーカーFrom.DropDown
        With cboメーカーFrom
            ' Uses the same enlarge-on-open step as the size combos, with the maker item's
            ' position.
            .SetBounds(gudt項目Data(C_メーカー).mintPosX + C_Left_A, gudt項目Data(C_メーカー).mintPosY, C_ComboBoxWidth, C_ComboBoxHeight)
            .MaxDropDownItems = 10
        End With
    End Sub

    Private Sub cboメーカーFrom_DropDownClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboメーカーFrom.DropDownClosed
        With cboメーカーFrom
            ' Closing shrinks the combo to 20 by 20 at the X position plus C_Left_B and moves
            ' focus to the maker To text box.
            .SetBounds(gudt項目Data(C_メーカー).mintPosX + C_Left_B, gudt項目Data(C_メーカー).mintPosY, 20, 20)
            .Refresh()
        End With
        txtメーカーTo.Focus()
    End Sub

    Private Sub cboメーカーTo_DropDown(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboメーカーTo.DropDown
        With cboメーカーTo
            .SetBounds(gudt項目Data(C_メーカー).mintPosX + C_Left_D, gudt項目Data(C_メーカー).mintPosY, C_ComboBoxWidth, C_ComboBoxHeight)
            .MaxDropDownItems = 10
        End With
    End Sub

    Private Sub cboメーカーTo_DropDownClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboメーカーTo.DropDownClosed
        cboメーカーTo.SetBounds(gudt項目Data(C_メーカー).mintPosX + C_Left_E, gudt項目Data(C_メーカー).mintPosY, 20, 20)
        cboメーカーTo.Refresh()
        txtメーカーTo.Focus()

        ' Focus goes to the maker To text box and then forward to the next tab stop.
        Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
    End Sub

    Private Sub cboメーカーFrom_SelectionChangeCommitted(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboメーカーFrom.SelectionChangeCommitted
        Dim drRow As DataRow       '宣言

        ' Reads the row by list index, as for size. The longer format pattern still adds no
        ' padding, so CD 1234 gives "1234".
        drRow = gdtbMaker.Rows(cboメーカーFrom.SelectedIndex())
        txtメーカーFrom.Text = Format(CInt(drRow.Item("CD")), "########0")
        lblメーカーNmFrom.Text = CStr(drRow.Item("NM"))

        If gudt項目Data(C_メーカー).mintCopyFlag = 1 Then
            txtメーカーTo.Text = txtメーカーFrom.Text
            lblメーカーNmTo.Text = lblメーカーNmFrom.Text
        End If

    End Sub

    Private Sub cboメーカーTo_SelectionChangeCommitted(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboメーカーTo.SelectionChangeCommitted
        Dim drRow As DataRow       '宣言

        drRow = gdtbMaker.Rows(cboメーカーTo.SelectedIndex())
        txtメーカーTo.Text = Format(CInt(drRow.Item("CD")), "########0")
        lblメーカーNmTo.Text = CStr(drRow.Item("NM"))
        ' Unlike the size To combo, focus is put back on the maker To text box after a pick.
        txtメーカーTo.Focus()
    End Sub

#End Region

#Region "レジFromTo処理"
    ''' <summary>
    ''' Performs the same lookup against gdtbRegmf, gated by the register item's mintFlag. It
    ''' returns an empty string when that flag is not 1 or the code has no row.
    ''' </summary>
    Public Function fncRegmf_Nm_Get(ByVal intCd As Long) As String
        Dim drRow As DataRow        '宣言
        Dim kigou(0) As Object
        Dim strRtrn As String       '関数の戻り値

        strRtrn = ""

        If gudt項目Data(C_レジ).mintFlag <> 1 Then
            '使う事が赦された項目でないといけないのです
            fncRegmf_Nm_Get = strRtrn
            Exit Function
        End If

        kigou(0) = intCd    '定数を配列に入れるの

        drRow = gdtbRegmf.Rows.Find(kigou)

        If drRow Is Nothing Then
        Else
            strRtrn = drRow.Item("NM").ToString
        End If

        fncRegmf_Nm_Get = strRtrn

    End Function

    Private Sub txtレジFrom_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtレジFrom.DoubleClick
        Call subタグ処理()
    End Sub

    Private Sub txtレジFrom_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtレジFrom.LostFocus

        mblnERR_On = False

        mconCONTROL = Me.ActiveControl

        ' When processing runs, subgdtbRegmf_Nm_Get条件 is called before any name lookup. The field
        ' then follows the same default, lookup and copy steps as the size From field.
        If mblnChk_Cancel = True Or txtレジFrom.NnsErrValue = True Then
        Else
            'GdtbRegMf抽出2
            Call subgdtbRegmf_Nm_Get条件()

            If txtレジFrom.Text = vbNullString Then
                txtレジFrom.Text = gudt項目Data(C_レジ).mlngInitFrom
                lblレジNmFrom.Text = fncRegmf_Nm_Get(txtレジFrom.Text)
                mblnERR_On = True
            Else
                'path fns005   chg 95.04.20
                lblレジNmFrom.Text = fncRegmf_Nm_Get(txtレジFrom.Text)
            End If

            If mblnFromTo = True Then
                txtレジTo.Text = txtレジFrom.Text
                lblレジNmTo.Text = lblレジNmFrom.Text
            End If
            mblnFromTo = False
        End If


        mblnChk_Cancel = False

        If txtレジFrom.NnsErrValue = True Then

            mblnChk_Cancel = True
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Double-clicking the register To text box goes to the shared tag handler, as the other fields
    ''' do.
    ''' </summary>
    Private Sub txtレジTo_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtレジTo.DoubleClick
        Call subタグ処理()
    End Sub

#End Region


End Class
