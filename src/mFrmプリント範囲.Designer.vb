Partial Class mFrmプリント範囲
    Inherits System.Windows.Forms.Form

    Public WithEvents CntFP As cntFkeyPanel.cntFkeyPanel
    Public WithEvents CntHP As cntHaedPanel.cntHeadPanel
    Public WithEvents txt店舗From As NnsTextBox.NnsTextBox
    Public WithEvents txt大分類From As NnsTextBox.NnsTextBox
    Public WithEvents txt分類From As NnsTextBox.NnsTextBox
    Public WithEvents txt部門From As NnsTextBox.NnsTextBox
    Public WithEvents txt日付From As NnsTextBox.NnsTextBox
    Public WithEvents txt部門To As NnsTextBox.NnsTextBox
    Public WithEvents txt分類To As NnsTextBox.NnsTextBox
    Public WithEvents txt大分類To As NnsTextBox.NnsTextBox
    Public WithEvents txt店舗To As NnsTextBox.NnsTextBox
    Public WithEvents gbox_chk_1 As GroupBox
    Public WithEvents txt日付To As NnsTextBox.NnsTextBox
    Public WithEvents txt仕入先To As NnsTextBox.NnsTextBox
    Public WithEvents txt仕入先From As NnsTextBox.NnsTextBox
    Public WithEvents txtメーカーTo As NnsTextBox.NnsTextBox
    Public WithEvents txtメーカーFrom As NnsTextBox.NnsTextBox
    Public WithEvents gbox_rbn_1 As GroupBox
    Public WithEvents txt年月From As NnsTextBox.NnsTextBox
    Public WithEvents txt年月To As NnsTextBox.NnsTextBox
    Public WithEvents gbox_chk_2 As GroupBox
    Public WithEvents gbox_rbn_2 As GroupBox
    Public WithEvents txt商品To As NnsTextBox.NnsTextBox
    Public WithEvents txt商品From As NnsTextBox.NnsTextBox
    Public WithEvents txt得意先To As NnsTextBox.NnsTextBox
    Public WithEvents txt得意先From As NnsTextBox.NnsTextBox
    Public WithEvents txt担当者To As NnsTextBox.NnsTextBox
    Public WithEvents txt担当者From As NnsTextBox.NnsTextBox
    Public WithEvents txtクラスTo As NnsTextBox.NnsTextBox
    Public WithEvents txtクラスFrom As NnsTextBox.NnsTextBox
    Public WithEvents txt委託To As NnsTextBox.NnsTextBox
    Public WithEvents txt委託From As NnsTextBox.NnsTextBox
    Public WithEvents txtレポートTo As NnsTextBox.NnsTextBox
    Public WithEvents txtレポートFrom As NnsTextBox.NnsTextBox
    Public WithEvents txtレジTo As NnsTextBox.NnsTextBox

End Class
