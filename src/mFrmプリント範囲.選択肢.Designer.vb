Partial Public Class mFrmプリント範囲
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "

    ''' <summary>
    ''' WithEvents lets Handles clauses anywhere in this partial class bind to these fields, so
    ''' renaming a field means renaming it in those clauses too. The fields are Public, so other
    ''' forms can also reach them.
    ''' </summary>
    Public WithEvents txtレジFrom As WelvolorTextBox.WelvolorTextBox
    Public WithEvents chk1_2 As System.Windows.Forms.CheckBox
    Public WithEvents chk1_1 As System.Windows.Forms.CheckBox
    Public WithEvents chk1_4 As System.Windows.Forms.CheckBox
    Public WithEvents chk1_3 As System.Windows.Forms.CheckBox
    Public WithEvents rbn1_4 As System.Windows.Forms.RadioButton
    Public WithEvents rbn1_3 As System.Windows.Forms.RadioButton
    Public WithEvents rbn1_2 As System.Windows.Forms.RadioButton
    Public WithEvents rbn1_1 As System.Windows.Forms.RadioButton
    Public WithEvents chk1_5 As System.Windows.Forms.CheckBox
    Public WithEvents rbn1_5 As System.Windows.Forms.RadioButton
    Public WithEvents chk2_4 As System.Windows.Forms.CheckBox
    Public WithEvents chk2_3 As System.Windows.Forms.CheckBox
    Public WithEvents chk2_2 As System.Windows.Forms.CheckBox
    Public WithEvents chk2_1 As System.Windows.Forms.CheckBox
    Public WithEvents rbn2_5 As System.Windows.Forms.RadioButton
    Public WithEvents rbn2_4 As System.Windows.Forms.RadioButton
    Public WithEvents rbn2_3 As System.Windows.Forms.RadioButton
    Public WithEvents rbn2_2 As System.Windows.Forms.RadioButton
    Public WithEvents rbn2_1 As System.Windows.Forms.RadioButton
    Public WithEvents chk1_6 As System.Windows.Forms.CheckBox
    Public WithEvents chk2_6 As System.Windows.Forms.CheckBox
    Public WithEvents rbn1_6 As System.Windows.Forms.RadioButton
    Public WithEvents rbn2_6 As System.Windows.Forms.RadioButton
    Public WithEvents rbn3_3 As System.Windows.Forms.RadioButton
    Public WithEvents rbn3_2 As System.Windows.Forms.RadioButton
    Public WithEvents rbn3_1 As System.Windows.Forms.RadioButton
    Public WithEvents rbn3_4 As System.Windows.Forms.RadioButton
    Public WithEvents rbn3_6 As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' Radio buttons exclude each other only within their parent container, so which rbn buttons
    ''' sit in this group box decides which options can be ticked together.
    ''' </summary>
    Public WithEvents gbox_rbn_3 As System.Windows.Forms.GroupBox
    Public WithEvents rbn3_5 As System.Windows.Forms.RadioButton
    Public WithEvents lbl店舗NmFrom As System.Windows.Forms.Label
    Public WithEvents lbl部門NmFrom As System.Windows.Forms.Label
    Public WithEvents lbl部門NmTo As System.Windows.Forms.Label
    Public WithEvents lbl店舗NmTo As System.Windows.Forms.Label
    Public WithEvents lblメーカーNmTo As System.Windows.Forms.Label
    Public WithEvents lblメーカーNmFrom As System.Windows.Forms.Label
    Public WithEvents lbl商品NmTo As System.Windows.Forms.Label
    Public WithEvents lbl商品NmFrom As System.Windows.Forms.Label
    Public WithEvents lbl店舗 As System.Windows.Forms.Label
    Public WithEvents lbl大分類 As System.Windows.Forms.Label
    Public WithEvents lbl分類 As System.Windows.Forms.Label
    Public WithEvents lbl処理区分 As System.Windows.Forms.Label
    Public WithEvents lbl部門 As System.Windows.Forms.Label
    Public WithEvents lbl日付 As System.Windows.Forms.Label
    Public WithEvents lbl部門から As System.Windows.Forms.Label
    Public WithEvents lbl分類から As System.Windows.Forms.Label
    Public WithEvents lbl大分類から As System.Windows.Forms.Label
    Public WithEvents lbl店舗から As System.Windows.Forms.Label
    Public WithEvents lbl日付NmFrom As System.Windows.Forms.Label
    Public WithEvents lbl大分類NmFrom As System.Windows.Forms.Label
    Public WithEvents lbl分類NmFrom As System.Windows.Forms.Label
    Public WithEvents lbl分類NmTo As System.Windows.Forms.Label
    Public WithEvents lbl大分類NmTo As System.Windows.Forms.Label
    ''' <summary>
    ''' The From and To combo boxes come in matching pairs for each range, store, department, main
    ''' category and category, so adding or removing one side of a pair leaves that range half-set.
    ''' </summary>
    Public WithEvents cbo部門From As System.Windows.Forms.ComboBox
    Public WithEvents cbo分類From As System.Windows.Forms.ComboBox
    Public WithEvents cbo大分類From As System.Windows.Forms.ComboBox
    Public WithEvents cbo店舗From As System.Windows.Forms.ComboBox
    Public WithEvents cbo部門To As System.Windows.Forms.ComboBox
    Public WithEvents cbo分類To As System.Windows.Forms.ComboBox
    Public WithEvents cbo大分類To As System.Windows.Forms.ComboBox
    Public WithEvents cbo店舗To As System.Windows.Forms.ComboBox
#End Region

End Class
