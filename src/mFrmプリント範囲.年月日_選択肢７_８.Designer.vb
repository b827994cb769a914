Partial Class mFrmプリント範囲
    Inherits System.Windows.Forms.Form

    Public WithEvents cbo年月日To As System.Windows.Forms.ComboBox
    Public WithEvents lbl年月日NmFrom As System.Windows.Forms.Label
    Public WithEvents lbl年月日 As System.Windows.Forms.Label
    Public WithEvents txt年月日To As NnsTextBox.NnsTextBox
    Public WithEvents cbo年月日From As System.Windows.Forms.ComboBox
    Public WithEvents lbl年月日から As System.Windows.Forms.Label
    Public WithEvents txt年月日From As NnsTextBox.NnsTextBox
    Public WithEvents lbl年月日note As System.Windows.Forms.Label
    Public WithEvents lbl年月日NmTo As System.Windows.Forms.Label
    Public WithEvents cbo年月日２To As System.Windows.Forms.ComboBox
    Public WithEvents lbl年月日２ As System.Windows.Forms.Label
    Public WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Public WithEvents lbl年月日２から As System.Windows.Forms.Label
    Public WithEvents txt年月日２From As NnsTextBox.NnsTextBox
    Public WithEvents lbl年月日２NmTo As System.Windows.Forms.Label
    Public WithEvents lbl年月日２NmFrom As System.Windows.Forms.Label
    Public WithEvents txt年月日２To As NnsTextBox.NnsTextBox
    Public WithEvents lbl年月日２Note As System.Windows.Forms.Label
    Public WithEvents cbo年月日２From As System.Windows.Forms.ComboBox
    Public WithEvents cbo年月日３From As System.Windows.Forms.ComboBox
    Public WithEvents txt年月日３From As NnsTextBox.NnsTextBox
    Public WithEvents lbl年月日３NmFrom As System.Windows.Forms.Label
    Public WithEvents cbo年月日３To As System.Windows.Forms.ComboBox
    Public WithEvents lbl年月日３ As System.Windows.Forms.Label
    Public WithEvents lbl年月日３から As System.Windows.Forms.Label
    Public WithEvents lbl年月日３NmTo As System.Windows.Forms.Label
    Public WithEvents lbl年月日３Note As System.Windows.Forms.Label
    Public WithEvents txt年月日３To As NnsTextBox.NnsTextBox
    Public WithEvents txt年月日４To As NnsTextBox.NnsTextBox
    Public WithEvents cbo年月日４From As System.Windows.Forms.ComboBox
    Public WithEvents txt年月日４From As NnsTextBox.NnsTextBox
    Public WithEvents lbl年月日４NmFrom As System.Windows.Forms.Label
    Public WithEvents cbo年月日４To As System.Windows.Forms.ComboBox
    Public WithEvents lbl年月日４ As System.Windows.Forms.Label
    Public WithEvents lbl年月日４から As System.Windows.Forms.Label
    Public WithEvents lbl年月日４NmTo As System.Windows.Forms.Label
    Public WithEvents lbl年月日４Note As System.Windows.Forms.Label
    Public WithEvents txt季節Free As NnsTextBox.NnsTextBox
    Public WithEvents txt店舗Free As NnsTextBox.NnsTextBox
    Public WithEvents txt部門Free As NnsTextBox.NnsTextBox
    Public WithEvents txt仕入先Free As NnsTextBox.NnsTextBox
    Public WithEvents txtメーカーFree As NnsTextBox.NnsTextBox
    Public WithEvents rbn1_8 As System.Windows.Forms.RadioButton
    Public WithEvents rbn1_7 As System.Windows.Forms.RadioButton
    Public WithEvents rbn3_8 As System.Windows.Forms.RadioButton
    Public WithEvents rbn3_7 As System.Windows.Forms.RadioButton
    Public WithEvents rbn2_8 As System.Windows.Forms.RadioButton
    Public WithEvents rbn2_7 As System.Windows.Forms.RadioButton
    Public WithEvents chk1_8 As System.Windows.Forms.CheckBox
    Public WithEvents chk1_7 As System.Windows.Forms.CheckBox
    Public WithEvents chk2_8 As System.Windows.Forms.CheckBox
    Public WithEvents chk2_7 As System.Windows.Forms.CheckBox
    Public WithEvents lbl年月日５Note As System.Windows.Forms.Label
    Public WithEvents txt年月日５To As NnsTextBox.NnsTextBox
    Public WithEvents txt年月日５From As NnsTextBox.NnsTextBox
    Public WithEvents cbo年月日５From As System.Windows.Forms.ComboBox
    Public WithEvents cbo年月日５To As System.Windows.Forms.ComboBox
    Public WithEvents lbl年月日５NmTo As System.Windows.Forms.Label
    Public WithEvents lbl年月日５NmFrom As System.Windows.Forms.Label


End Class
