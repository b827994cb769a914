Partial Public Class mFrmプリント範囲
    Inherits System.Windows.Forms.Form

    ' 画面部品を作る（New から呼ぶ）。各行の位置・表示・見出しは sub画面項目セット処理 が
    ' 項目テーブルから設定するので、ここでは行の部品の種類と大きさだけを決め、非表示で置く。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        '店舗
        Me.lbl店舗 = CreateTitleLabel() : Me.lbl店舗から = CreateからLabel()
        Me.lbl店舗NmFrom = CreateNmLabel() : Me.lbl店舗NmTo = CreateNmLabel() : Me.lbl店舗Note = CreateNoteLabel()
        Me.txt店舗From = CreateNnsTextBox() : Me.txt店舗To = CreateNnsTextBox() : Me.txt店舗Free = CreateNnsTextBox()
        Me.cbo店舗From = CreateComboBox() : Me.cbo店舗To = CreateComboBox()
        '年月
        Me.lbl年月 = CreateTitleLabel() : Me.lbl年月から = CreateからLabel()
        Me.lbl年月NmFrom = CreateNmLabel() : Me.lbl年月NmTo = CreateNmLabel() : Me.lbl年月Note = CreateNoteLabel()
        Me.txt年月From = CreateDateTextBox("0000/00") : Me.txt年月To = CreateDateTextBox("0000/00")
        Me.cbo年月From = CreateComboBox() : Me.cbo年月To = CreateComboBox() : Me.cbo年月From.Tag = 3 : Me.cbo年月To.Tag = 4
        '日付
        Me.lbl日付 = CreateTitleLabel() : Me.lbl日付から = CreateからLabel()
        Me.lbl日付NmFrom = CreateNmLabel() : Me.lbl日付NmTo = CreateNmLabel() : Me.lbl日付Note = CreateNoteLabel()
        Me.txt日付From = CreateDateTextBox("0000/00/00") : Me.txt日付To = CreateDateTextBox("0000/00/00")
        Me.cbo日付From = CreateComboBox() : Me.cbo日付To = CreateComboBox() : Me.cbo日付From.Tag = 5 : Me.cbo日付To.Tag = 6
        '大分類
        Me.lbl大分類 = CreateTitleLabel() : Me.lbl大分類から = CreateからLabel()
        Me.lbl大分類NmFrom = CreateNmLabel() : Me.lbl大分類NmTo = CreateNmLabel() : Me.lbl大分類Note = CreateNoteLabel()
        Me.txt大分類From = CreateNnsTextBox() : Me.txt大分類To = CreateNnsTextBox()
        Me.cbo大分類From = CreateComboBox() : Me.cbo大分類To = CreateComboBox()
        '分類
        Me.lbl分類 = CreateTitleLabel() : Me.lbl分類から = CreateからLabel()
        Me.lbl分類NmFrom = CreateNmLabel() : Me.lbl分類NmTo = CreateNmLabel() : Me.lbl分類Note = CreateNoteLabel()
        Me.txt分類From = CreateNnsTextBox() : Me.txt分類To = CreateNnsTextBox()
        Me.cbo分類From = CreateComboBox() : Me.cbo分類To = CreateComboBox()
        '部門
        Me.lbl部門 = CreateTitleLabel() : Me.lbl部門から = CreateからLabel()
        Me.lbl部門NmFrom = CreateNmLabel() : Me.lbl部門NmTo = CreateNmLabel() : Me.lbl部門Note = CreateNoteLabel()
        Me.txt部門From = CreateNnsTextBox() : Me.txt部門To = CreateNnsTextBox() : Me.txt部門Free = CreateNnsTextBox()
        Me.cbo部門From = CreateComboBox() : Me.cbo部門To = CreateComboBox()
        '仕入先
        Me.lbl仕入先 = CreateTitleLabel() : Me.lbl仕入先から = CreateからLabel()
        Me.lbl仕入先NmFrom = CreateNmLabel() : Me.lbl仕入先NmTo = CreateNmLabel() : Me.lbl仕入先Note = CreateNoteLabel()
        Me.txt仕入先From = CreateNnsTextBox() : Me.txt仕入先To = CreateNnsTextBox() : Me.txt仕入先Free = CreateNnsTextBox()
        Me.cbo仕入先from = CreateComboBox() : Me.cbo仕入先To = CreateComboBox()
        'メーカー
        Me.lblメーカー = CreateTitleLabel() : Me.lblメーカーから = CreateからLabel()
        Me.lblメーカーNmFrom = CreateNmLabel() : Me.lblメーカーNmTo = CreateNmLabel() : Me.lblメーカーNote = CreateNoteLabel()
        Me.txtメーカーFrom = CreateNnsTextBox() : Me.txtメーカーTo = CreateNnsTextBox() : Me.txtメーカーFree = CreateNnsTextBox()
        Me.cboメーカーFrom = CreateComboBox() : Me.cboメーカーTo = CreateComboBox()
        '商品
        Me.lbl商品 = CreateTitleLabel() : Me.lbl商品から = CreateからLabel()
        Me.lbl商品NmFrom = CreateNmLabel() : Me.lbl商品NmTo = CreateNmLabel() : Me.lbl商品Note = CreateNoteLabel()
        Me.txt商品From = CreateNnsTextBox() : Me.txt商品To = CreateNnsTextBox() : Me.txt商品Free = CreateNnsTextBox()
        Me.Cbo商品From = CreateComboBox() : Me.cbo商品To = CreateComboBox()
        '得意先
        Me.lbl得意先 = CreateTitleLabel() : Me.lbl得意先から = CreateからLabel()
        Me.lbl得意先NmFrom = CreateNmLabel() : Me.lbl得意先NmTo = CreateNmLabel() : Me.lbl得意先Note = CreateNoteLabel()
        Me.txt得意先From = CreateNnsTextBox() : Me.txt得意先To = CreateNnsTextBox() : Me.txt得意先Free = CreateNnsTextBox()
        Me.cbo得意先From = CreateComboBox() : Me.cbo得意先to = CreateComboBox()
        '担当者
        Me.lbl担当者 = CreateTitleLabel() : Me.lbl担当者から = CreateからLabel()
        Me.lbl担当者NmFrom = CreateNmLabel() : Me.lbl担当者NmTo = CreateNmLabel() : Me.lbl担当者Note = CreateNoteLabel()
        Me.txt担当者From = CreateNnsTextBox() : Me.txt担当者To = CreateNnsTextBox() : Me.txt担当者Free = CreateNnsTextBox()
        Me.cbo担当者From = CreateComboBox() : Me.cbo担当者To = CreateComboBox()
        'クラス
        Me.lblクラス = CreateTitleLabel() : Me.lblクラスから = CreateからLabel()
        Me.lblクラスNmFrom = CreateNmLabel() : Me.lblクラスNmTo = CreateNmLabel() : Me.lblクラスNote = CreateNoteLabel()
        Me.txtクラスFrom = CreateNnsTextBox() : Me.txtクラスTo = CreateNnsTextBox()
        Me.cboクラスFrom = CreateComboBox() : Me.cboクラスTo = CreateComboBox()
        '委託
        Me.lbl委託 = CreateTitleLabel() : Me.lbl委託から = CreateからLabel()
        Me.lbl委託Note = CreateNoteLabel()
        Me.txt委託From = CreateNnsTextBox() : Me.txt委託To = CreateNnsTextBox()
        'レポート
        Me.lblレポート = CreateTitleLabel() : Me.lblレポートから = CreateからLabel()
        Me.lblレポートNote = CreateNoteLabel()
        Me.txtレポートFrom = CreateNnsTextBox() : Me.txtレポートTo = CreateNnsTextBox()
        'レジ
        Me.lblレジ = CreateTitleLabel() : Me.lblレジから = CreateからLabel()
        Me.lblレジNmFrom = CreateNmLabel() : Me.lblレジNmTo = CreateNmLabel() : Me.lblレジNote = CreateNoteLabel()
        Me.txtレジFrom = New WelvolorTextBox.WelvolorTextBox : Me.txtレジTo = CreateNnsTextBox() : Me.txtレジFree = CreateNnsTextBox()
        Me.cboレジFrom = CreateComboBox() : Me.cboレジTo = CreateComboBox()
        '品番
        Me.lbl品番 = CreateTitleLabel() : Me.lbl品番から = CreateからLabel()
        Me.lbl品番NmFrom = CreateNmLabel() : Me.lbl品番NmTo = CreateNmLabel() : Me.lbl品番Note = CreateNoteLabel()
        Me.txt品番From = CreateStrTextBox() : Me.txt品番to = CreateStrTextBox() : Me.txt品番Free = CreateNnsTextBox()
        Me.cbo品番From = CreateComboBox() : Me.cbo品番To = CreateComboBox()
        'カラー
        Me.lblカラー = CreateTitleLabel() : Me.lblカラーから = CreateからLabel()
        Me.lblカラーNmFrom = CreateNmLabel() : Me.lblカラーNmTo = CreateNmLabel() : Me.lblカラーnote = CreateNoteLabel()
        Me.txtカラーFrom = CreateNnsTextBox() : Me.txtカラーTo = CreateNnsTextBox()
        Me.cboカラーFrom = CreateComboBox() : Me.cboカラーto = CreateComboBox()
        'サイズ
        Me.lblサイズ = CreateTitleLabel() : Me.lblサイズから = CreateからLabel()
        Me.lblサイズNmFrom = CreateNmLabel() : Me.lblサイズNmTo = CreateNmLabel() : Me.lblサイズNote = CreateNoteLabel()
        Me.txtサイズFrom = CreateNnsTextBox() : Me.txtサイズTo = CreateNnsTextBox()
        Me.cboサイズFrom = CreateComboBox() : Me.cboサイズTo = CreateComboBox()
        '季節
        Me.lbl季節 = CreateTitleLabel() : Me.lbl季節から = CreateからLabel()
        Me.lbl季節NmFrom = CreateNmLabel() : Me.lbl季節NmTo = CreateNmLabel() : Me.lbl季節note = CreateNoteLabel()
        Me.txt季節From = CreateNnsTextBox() : Me.txt季節To = CreateNnsTextBox() : Me.txt季節Free = CreateNnsTextBox()
        Me.cbo季節From = CreateComboBox() : Me.cbo季節To = CreateComboBox()
        '年月日
        Me.lbl年月日 = CreateTitleLabel() : Me.lbl年月日から = CreateからLabel()
        Me.lbl年月日NmFrom = CreateNmLabel() : Me.lbl年月日NmTo = CreateNmLabel() : Me.lbl年月日note = CreateNoteLabel()
        Me.txt年月日From = CreateDateTextBox("0000/00/00") : Me.txt年月日To = CreateDateTextBox("0000/00/00")
        Me.cbo年月日From = CreateComboBox() : Me.cbo年月日To = CreateComboBox() : Me.cbo年月日From.Tag = 39 : Me.cbo年月日To.Tag = 40
        '年月日２
        Me.lbl年月日２ = CreateTitleLabel() : Me.lbl年月日２から = CreateからLabel()
        Me.lbl年月日２NmFrom = CreateNmLabel() : Me.lbl年月日２NmTo = CreateNmLabel() : Me.lbl年月日２Note = CreateNoteLabel()
        Me.txt年月日２From = CreateDateTextBox("0000/00/00") : Me.txt年月日２To = CreateDateTextBox("0000/00/00")
        Me.cbo年月日２From = CreateComboBox() : Me.cbo年月日２To = CreateComboBox() : Me.cbo年月日２From.Tag = 41 : Me.cbo年月日２To.Tag = 42
        '年月日３
        Me.lbl年月日３ = CreateTitleLabel() : Me.lbl年月日３から = CreateからLabel()
        Me.lbl年月日３NmFrom = CreateNmLabel() : Me.lbl年月日３NmTo = CreateNmLabel() : Me.lbl年月日３Note = CreateNoteLabel()
        Me.txt年月日３From = CreateDateTextBox("0000/00/00") : Me.txt年月日３To = CreateDateTextBox("0000/00/00")
        Me.cbo年月日３From = CreateComboBox() : Me.cbo年月日３To = CreateComboBox() : Me.cbo年月日３From.Tag = 43 : Me.cbo年月日３To.Tag = 44
        '年月日４
        Me.lbl年月日４ = CreateTitleLabel() : Me.lbl年月日４から = CreateからLabel()
        Me.lbl年月日４NmFrom = CreateNmLabel() : Me.lbl年月日４NmTo = CreateNmLabel() : Me.lbl年月日４Note = CreateNoteLabel()
        Me.txt年月日４From = CreateDateTextBox("0000/00/00") : Me.txt年月日４To = CreateDateTextBox("0000/00/00")
        Me.cbo年月日４From = CreateComboBox() : Me.cbo年月日４To = CreateComboBox() : Me.cbo年月日４From.Tag = 45 : Me.cbo年月日４To.Tag = 46
        '年月日５
        Me.lbl年月日５ = CreateTitleLabel() : Me.lbl年月日５から = CreateからLabel()
        Me.lbl年月日５NmFrom = CreateNmLabel() : Me.lbl年月日５NmTo = CreateNmLabel() : Me.lbl年月日５Note = CreateNoteLabel()
        Me.txt年月日５From = CreateDateTextBox("0000/00/00") : Me.txt年月日５To = CreateDateTextBox("0000/00/00")
        Me.cbo年月日５From = CreateComboBox() : Me.cbo年月日５To = CreateComboBox() : Me.cbo年月日５From.Tag = 47 : Me.cbo年月日５To.Tag = 48
        'カラー名称
        Me.lblカラー名称 = CreateTitleLabel() : Me.lblカラー名称から = CreateからLabel()
        Me.lblカラー名称Note = CreateNoteLabel()
        Me.txtカラー名称From = CreateStrTextBox() : Me.txtカラー名称To = CreateStrTextBox()
        'サイズ名称
        Me.lblサイズ名称 = CreateTitleLabel() : Me.lblサイズ名称から = CreateからLabel()
        Me.lblサイズ名称Note = CreateNoteLabel()
        Me.txtサイズ名称From = CreateStrTextBox() : Me.txtサイズ名称To = CreateStrTextBox()
        '店舗１
        Me.lbl店舗１ = CreateTitleLabel() : Me.lbl店舗１から = CreateからLabel()
        Me.lbl店舗１NmFrom = CreateNmLabel() : Me.lbl店舗１NmTo = CreateNmLabel() : Me.lbl店舗１Note = CreateNoteLabel()
        Me.txt店舗１From = CreateNnsTextBox() : Me.txt店舗１To = CreateNnsTextBox() : Me.txt店舗１Free = CreateNnsTextBox()
        Me.cbo店舗１from = CreateComboBox() : Me.cbo店舗１To = CreateComboBox()
        'テンダー
        Me.lblテンダー = CreateTitleLabel() : Me.lblテンダーから = CreateからLabel()
        Me.lblテンダーNmFrom = CreateNmLabel() : Me.lblテンダーNmTo = CreateNmLabel() : Me.lblテンダーNote = CreateNoteLabel()
        Me.txtテンダーFrom = CreateNnsTextBox() : Me.txtテンダーTo = CreateNnsTextBox() : Me.txtテンダーFree = CreateNnsTextBox()
        Me.cboテンダーFrom = CreateComboBox() : Me.cboテンダーTo = CreateComboBox()
        'メーカーGP
        Me.lblメーカーGP = CreateTitleLabel() : Me.lblメーカーGPから = CreateからLabel()
        Me.lblメーカーGPNmFrom = CreateNmLabel() : Me.lblメーカーGPNmTo = CreateNmLabel() : Me.lblメーカーGPnote = CreateNoteLabel()
        Me.txtメーカーGPFrom = CreateNnsTextBox() : Me.txtメーカーGPTo = CreateNnsTextBox()
        Me.cboメーカーGPFrom = CreateComboBox() : Me.cboメーカーGPto = CreateComboBox()
        'その他
        Me.lbl処理区分 = CreateTitleLabel() : Me.Label1 = CreateTitleLabel() : Me.Label5 = CreateTitleLabel() : Me.ComboBox2 = CreateComboBox()
        Me.mcl_NotUse = New System.Windows.Forms.MonthCalendar : Me.lblMemo1 = New System.Windows.Forms.Label : Me.lblVer = New System.Windows.Forms.Label
        Me.CntHP = New cntHaedPanel.cntHeadPanel : Me.CntFP = New cntFkeyPanel.cntFkeyPanel
        'チェックボックス・ラジオボタン群
        Me.gbox_chk_1 = CreateGroupBox() : Me.gbox_chk_2 = CreateGroupBox() : Me.gbox_chk_3 = CreateGroupBox()
        Me.gbox_rbn_1 = CreateGroupBox() : Me.gbox_rbn_2 = CreateGroupBox() : Me.gbox_rbn_3 = CreateGroupBox()
        Me.chk1_1 = CreateCheckBox() : Me.chk1_2 = CreateCheckBox() : Me.chk1_3 = CreateCheckBox() : Me.chk1_4 = CreateCheckBox()
        Me.chk1_5 = CreateCheckBox() : Me.chk1_6 = CreateCheckBox() : Me.chk1_7 = CreateCheckBox() : Me.chk1_8 = CreateCheckBox()
        Me.chk2_1 = CreateCheckBox() : Me.chk2_2 = CreateCheckBox() : Me.chk2_3 = CreateCheckBox() : Me.chk2_4 = CreateCheckBox()
        Me.chk2_5 = CreateCheckBox() : Me.chk2_6 = CreateCheckBox() : Me.chk2_7 = CreateCheckBox() : Me.chk2_8 = CreateCheckBox()
        Me.chk3_1 = CreateCheckBox() : Me.chk3_2 = CreateCheckBox() : Me.chk3_3 = CreateCheckBox() : Me.chk3_4 = CreateCheckBox()
        Me.chk3_5 = CreateCheckBox() : Me.chk3_6 = CreateCheckBox() : Me.chk3_7 = CreateCheckBox() : Me.chk3_8 = CreateCheckBox()
        Me.rbn1_1 = CreateRadioButton() : Me.rbn1_2 = CreateRadioButton() : Me.rbn1_3 = CreateRadioButton() : Me.rbn1_4 = CreateRadioButton()
        Me.rbn1_5 = CreateRadioButton() : Me.rbn1_6 = CreateRadioButton() : Me.rbn1_7 = CreateRadioButton() : Me.rbn1_8 = CreateRadioButton()
        Me.rbn2_1 = CreateRadioButton() : Me.rbn2_2 = CreateRadioButton() : Me.rbn2_3 = CreateRadioButton() : Me.rbn2_4 = CreateRadioButton()
        Me.rbn2_5 = CreateRadioButton() : Me.rbn2_6 = CreateRadioButton() : Me.rbn2_7 = CreateRadioButton() : Me.rbn2_8 = CreateRadioButton()
        Me.rbn3_1 = CreateRadioButton() : Me.rbn3_2 = CreateRadioButton() : Me.rbn3_3 = CreateRadioButton() : Me.rbn3_4 = CreateRadioButton()
        Me.rbn3_5 = CreateRadioButton() : Me.rbn3_6 = CreateRadioButton() : Me.rbn3_7 = CreateRadioButton() : Me.rbn3_8 = CreateRadioButton()
        Me.SuspendLayout()
        Me.gbox_chk_1.Controls.AddRange(New System.Windows.Forms.Control() {
            Me.chk1_1, Me.chk1_2, Me.chk1_3, Me.chk1_4, Me.chk1_5, Me.chk1_6, Me.chk1_7, Me.chk1_8})
        Me.gbox_chk_1.TabIndex = 101
        Me.gbox_chk_2.Controls.AddRange(New System.Windows.Forms.Control() {
            Me.chk2_1, Me.chk2_2, Me.chk2_3, Me.chk2_4, Me.chk2_5, Me.chk2_6, Me.chk2_7, Me.chk2_8})
        Me.gbox_chk_2.TabIndex = 102
        Me.gbox_chk_3.Controls.AddRange(New System.Windows.Forms.Control() {
            Me.chk3_1, Me.chk3_2, Me.chk3_3, Me.chk3_4, Me.chk3_5, Me.chk3_6, Me.chk3_7, Me.chk3_8})
        Me.gbox_chk_3.TabIndex = 103
        Me.gbox_rbn_1.Controls.AddRange(New System.Windows.Forms.Control() {
            Me.rbn1_1, Me.rbn1_2, Me.rbn1_3, Me.rbn1_4, Me.rbn1_5, Me.rbn1_6, Me.rbn1_7, Me.rbn1_8})
        Me.gbox_rbn_1.TabIndex = 104
        Me.gbox_rbn_2.Controls.AddRange(New System.Windows.Forms.Control() {
            Me.rbn2_1, Me.rbn2_2, Me.rbn2_3, Me.rbn2_4, Me.rbn2_5, Me.rbn2_6, Me.rbn2_7, Me.rbn2_8})
        Me.gbox_rbn_2.TabIndex = 105
        Me.gbox_rbn_3.Controls.AddRange(New System.Windows.Forms.Control() {
            Me.rbn3_1, Me.rbn3_2, Me.rbn3_3, Me.rbn3_4, Me.rbn3_5, Me.rbn3_6, Me.rbn3_7, Me.rbn3_8})
        Me.gbox_rbn_3.TabIndex = 106
        'txtレジFrom（WelvolorTextBox なので CreateNnsTextBox と同じ設定をここで行う）
        Me.txtレジFrom.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.txtレジFrom.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtレジFrom.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtレジFrom.Size = New System.Drawing.Size(183, 28)
        Me.txtレジFrom.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtレジFrom.Visible = False
        'mcl_NotUse
        Me.mcl_NotUse.Visible = False
        'lblMemo1（入力中の項目の説明）
        Me.lblMemo1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblMemo1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMemo1.Size = New System.Drawing.Size(1232, 24)
        Me.lblMemo1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'lblVer
        Me.lblVer.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblVer.Size = New System.Drawing.Size(1232, 16)
        Me.lblVer.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'CntHP / CntFP
        Me.CntHP.Dock = System.Windows.Forms.DockStyle.Top
        Me.CntHP.TabStop = False
        Me.CntFP.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.CntFP.TabIndex = 200
        'mFrmプリント範囲
        ' 重なる所ではコンボがテキストボックスの、テキストボックスがラベルの、名称ラベルがフリー選択欄の手前に来る順に置く。
        Me.Controls.AddRange(New System.Windows.Forms.Control() {
            Me.cbo店舗From, Me.cbo店舗To, Me.cbo年月From, Me.cbo年月To, Me.cbo日付From, Me.cbo日付To, Me.cbo大分類From,
            Me.cbo大分類To, Me.cbo分類From, Me.cbo分類To, Me.cbo部門From, Me.cbo部門To, Me.cbo仕入先from, Me.cbo仕入先To,
            Me.cboメーカーFrom, Me.cboメーカーTo, Me.Cbo商品From, Me.cbo商品To, Me.cbo得意先From, Me.cbo得意先to, Me.cbo担当者From,
            Me.cbo担当者To, Me.cboクラスFrom, Me.cboクラスTo, Me.cboレジFrom, Me.cboレジTo, Me.cbo品番From, Me.cbo品番To,
            Me.cboカラーFrom, Me.cboカラーto, Me.cboサイズFrom, Me.cboサイズTo, Me.cbo季節From, Me.cbo季節To, Me.cbo年月日From,
            Me.cbo年月日To, Me.cbo年月日２From, Me.cbo年月日２To, Me.cbo年月日３From, Me.cbo年月日３To, Me.cbo年月日４From, Me.cbo年月日４To,
            Me.cbo年月日５From, Me.cbo年月日５To, Me.cbo店舗１from, Me.cbo店舗１To, Me.cboテンダーFrom, Me.cboテンダーTo, Me.cboメーカーGPFrom,
            Me.cboメーカーGPto, Me.ComboBox2, Me.txt店舗From, Me.txt店舗To, Me.txt年月From, Me.txt年月To, Me.txt日付From,
            Me.txt日付To, Me.txt大分類From, Me.txt大分類To, Me.txt分類From, Me.txt分類To, Me.txt部門From, Me.txt部門To,
            Me.txt仕入先From, Me.txt仕入先To, Me.txtメーカーFrom, Me.txtメーカーTo, Me.txt商品From, Me.txt商品To, Me.txt得意先From,
            Me.txt得意先To, Me.txt担当者From, Me.txt担当者To, Me.txtクラスFrom, Me.txtクラスTo, Me.txt委託From, Me.txt委託To,
            Me.txtレポートFrom, Me.txtレポートTo, Me.txtレジFrom, Me.txtレジTo, Me.txt品番From, Me.txt品番to, Me.txtカラーFrom,
            Me.txtカラーTo, Me.txtサイズFrom, Me.txtサイズTo, Me.txt季節From, Me.txt季節To, Me.txt年月日From, Me.txt年月日To,
            Me.txt年月日２From, Me.txt年月日２To, Me.txt年月日３From, Me.txt年月日３To, Me.txt年月日４From, Me.txt年月日４To, Me.txt年月日５From,
            Me.txt年月日５To, Me.txtカラー名称From, Me.txtカラー名称To, Me.txtサイズ名称From, Me.txtサイズ名称To, Me.txt店舗１From, Me.txt店舗１To,
            Me.txtテンダーFrom, Me.txtテンダーTo, Me.txtメーカーGPFrom, Me.txtメーカーGPTo, Me.lbl店舗, Me.lbl店舗から, Me.lbl店舗NmFrom,
            Me.lbl店舗NmTo, Me.lbl店舗Note, Me.lbl年月, Me.lbl年月から, Me.lbl年月NmFrom, Me.lbl年月NmTo, Me.lbl年月Note,
            Me.lbl日付, Me.lbl日付から, Me.lbl日付NmFrom, Me.lbl日付NmTo, Me.lbl日付Note, Me.lbl大分類, Me.lbl大分類から,
            Me.lbl大分類NmFrom, Me.lbl大分類NmTo, Me.lbl大分類Note, Me.lbl分類, Me.lbl分類から, Me.lbl分類NmFrom, Me.lbl分類NmTo,
            Me.lbl分類Note, Me.lbl部門, Me.lbl部門から, Me.lbl部門NmFrom, Me.lbl部門NmTo, Me.lbl部門Note, Me.lbl仕入先,
            Me.lbl仕入先から, Me.lbl仕入先NmFrom, Me.lbl仕入先NmTo, Me.lbl仕入先Note, Me.lblメーカー, Me.lblメーカーから, Me.lblメーカーNmFrom,
            Me.lblメーカーNmTo, Me.lblメーカーNote, Me.lbl商品, Me.lbl商品から, Me.lbl商品NmFrom, Me.lbl商品NmTo, Me.lbl商品Note,
            Me.lbl得意先, Me.lbl得意先から, Me.lbl得意先NmFrom, Me.lbl得意先NmTo, Me.lbl得意先Note, Me.lbl担当者, Me.lbl担当者から,
            Me.lbl担当者NmFrom, Me.lbl担当者NmTo, Me.lbl担当者Note, Me.lblクラス, Me.lblクラスから, Me.lblクラスNmFrom, Me.lblクラスNmTo,
            Me.lblクラスNote, Me.lbl委託, Me.lbl委託から, Me.lbl委託Note, Me.lblレポート, Me.lblレポートから, Me.lblレポートNote,
            Me.lblレジ, Me.lblレジから, Me.lblレジNmFrom, Me.lblレジNmTo, Me.lblレジNote, Me.lbl品番, Me.lbl品番から,
            Me.lbl品番NmFrom, Me.lbl品番NmTo, Me.lbl品番Note, Me.lblカラー, Me.lblカラーから, Me.lblカラーNmFrom, Me.lblカラーNmTo,
            Me.lblカラーnote, Me.lblサイズ, Me.lblサイズから, Me.lblサイズNmFrom, Me.lblサイズNmTo, Me.lblサイズNote, Me.lbl季節,
            Me.lbl季節から, Me.lbl季節NmFrom, Me.lbl季節NmTo, Me.lbl季節note, Me.lbl年月日, Me.lbl年月日から, Me.lbl年月日NmFrom,
            Me.lbl年月日NmTo, Me.lbl年月日note, Me.lbl年月日２, Me.lbl年月日２から, Me.lbl年月日２NmFrom, Me.lbl年月日２NmTo, Me.lbl年月日２Note,
            Me.lbl年月日３, Me.lbl年月日３から, Me.lbl年月日３NmFrom, Me.lbl年月日３NmTo, Me.lbl年月日３Note, Me.lbl年月日４, Me.lbl年月日４から,
            Me.lbl年月日４NmFrom, Me.lbl年月日４NmTo, Me.lbl年月日４Note, Me.lbl年月日５, Me.lbl年月日５から, Me.lbl年月日５NmFrom, Me.lbl年月日５NmTo,
            Me.lbl年月日５Note, Me.lblカラー名称, Me.lblカラー名称から, Me.lblカラー名称Note, Me.lblサイズ名称, Me.lblサイズ名称から, Me.lblサイズ名称Note,
            Me.lbl店舗１, Me.lbl店舗１から, Me.lbl店舗１NmFrom, Me.lbl店舗１NmTo, Me.lbl店舗１Note, Me.lblテンダー, Me.lblテンダーから,
            Me.lblテンダーNmFrom, Me.lblテンダーNmTo, Me.lblテンダーNote, Me.lblメーカーGP, Me.lblメーカーGPから, Me.lblメーカーGPNmFrom, Me.lblメーカーGPNmTo,
            Me.lblメーカーGPnote, Me.lbl処理区分, Me.Label1, Me.Label5, Me.txt店舗Free, Me.txt部門Free, Me.txt仕入先Free,
            Me.txtメーカーFree, Me.txt商品Free, Me.txt得意先Free, Me.txt担当者Free, Me.txtレジFree, Me.txt品番Free, Me.txt季節Free,
            Me.txt店舗１Free, Me.txtテンダーFree, Me.mcl_NotUse, Me.gbox_chk_1, Me.gbox_chk_2, Me.gbox_chk_3, Me.gbox_rbn_1,
            Me.gbox_rbn_2, Me.gbox_rbn_3, Me.lblMemo1, Me.lblVer, Me.CntHP, Me.CntFP})
        Me.ClientSize = New System.Drawing.Size(1232, 960)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "mFrmプリント範囲"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    ''' <summary>
    ''' 日付・年月の欄：数字と / だけを受け、抜ける時に strFormat で書式化する。
    ''' </summary>
    Protected Function CreateDateTextBox(ByVal strFormat As String) As NnsTextBox.NnsTextBox
        Dim txtBox As NnsTextBox.NnsTextBox = CreateNnsTextBox()

        txtBox.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.Date_Mode
        txtBox.NnsFormat = strFormat
        Return txtBox
    End Function
    ''' <summary>
    ''' 品番・名称の欄：文字を受け、左寄せ。
    ''' </summary>
    Protected Function CreateStrTextBox() As NnsTextBox.NnsTextBox
        Dim txtBox As NnsTextBox.NnsTextBox = CreateNnsTextBox()

        txtBox.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.Text_Mode
        txtBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Return txtBox
    End Function
    ''' <summary>
    ''' 閉じている時は矢印だけの 20×20（各 DropDown が開く間だけ広げる）。Tab では止まらない。
    ''' </summary>
    Protected Function CreateComboBox() As System.Windows.Forms.ComboBox
        Return New System.Windows.Forms.ComboBox With {.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList, .Size = New System.Drawing.Size(C_ComboBoxWidth_Org, C_ComboBoxHeight), .TabStop = False, .Visible = False}
    End Function
    Protected Function CreateGroupBox() As System.Windows.Forms.GroupBox
        Return New System.Windows.Forms.GroupBox With {.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte)), .Visible = False}
    End Function
    Protected Function CreateCheckBox() As System.Windows.Forms.CheckBox
        Return New System.Windows.Forms.CheckBox With {.AutoSize = True, .Visible = False}
    End Function
    Protected Function CreateRadioButton() As System.Windows.Forms.RadioButton
        Return New System.Windows.Forms.RadioButton With {.AutoSize = True, .Visible = False}
    End Function
End Class
