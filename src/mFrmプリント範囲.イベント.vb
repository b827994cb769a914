' Declares the controls of a print-range dialog form, the public events the form exposes, and two
' write-only properties through which callers hand settings to it. The controls are mostly range
' rows, each built from a From text box and a To text box, with combo boxes, name labels, a note
' label, and in some rows a free-entry text box. The events each use their own delegate type. The
' properties copy incoming values into form-level fields, so callers must set them before any code
' that reads those fields runs.
Imports System.Windows.Forms
Imports System.Windows.Forms.Form
Imports NnsTextBox

Partial Public Class mFrmプリント範囲
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Every control is declared WithEvents, so a method in this class can attach to its events
	''' through a Handles clause without calling AddHandler.
	''' </summary>
	Public WithEvents lbl年月日５ As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents lbl年月日５から As System.Windows.Forms.Label
	Public WithEvents Cbo商品From As System.Windows.Forms.ComboBox
	Public WithEvents txtカラー名称To As NnsTextBox.NnsTextBox
	Public WithEvents lblカラー名称から As System.Windows.Forms.Label
	Public WithEvents lblカラー名称 As System.Windows.Forms.Label
	Public WithEvents txtカラー名称From As NnsTextBox.NnsTextBox
	Public WithEvents txtサイズ名称To As NnsTextBox.NnsTextBox
	Public WithEvents lblサイズ名称から As System.Windows.Forms.Label
	Public WithEvents lblサイズ名称 As System.Windows.Forms.Label
	Public WithEvents txtサイズ名称From As NnsTextBox.NnsTextBox
	Public WithEvents lblカラー名称Note As System.Windows.Forms.Label
	Public WithEvents lblサイズ名称Note As System.Windows.Forms.Label
	''' <summary>
	''' The store row pairs a From and a To text box with a From and a To combo box and a name label
	''' for each end. It also adds a note label and a free-entry box.
	''' </summary>
	Public WithEvents cbo店舗１To As System.Windows.Forms.ComboBox
	Public WithEvents lbl店舗１NmTo As System.Windows.Forms.Label
	Public WithEvents lbl店舗１NmFrom As System.Windows.Forms.Label
	Public WithEvents lbl店舗１から As System.Windows.Forms.Label
	Public WithEvents txt店舗１From As NnsTextBox.NnsTextBox
	Public WithEvents lbl店舗１ As System.Windows.Forms.Label
	Public WithEvents txt店舗１To As NnsTextBox.NnsTextBox
	Public WithEvents cbo店舗１from As System.Windows.Forms.ComboBox
	Public WithEvents lbl店舗１Note As System.Windows.Forms.Label
	Public WithEvents txt店舗１Free As NnsTextBox.NnsTextBox
	Public WithEvents cboテンダーTo As System.Windows.Forms.ComboBox
	Public WithEvents lblテンダーNmFrom As System.Windows.Forms.Label
	Public WithEvents lblテンダーNmTo As System.Windows.Forms.Label
	Public WithEvents lblテンダーから As System.Windows.Forms.Label
	Public WithEvents txtテンダーTo As NnsTextBox.NnsTextBox
	Public WithEvents lblテンダー As System.Windows.Forms.Label
	Public WithEvents txtテンダーFrom As NnsTextBox.NnsTextBox
	Public WithEvents cboテンダーFrom As System.Windows.Forms.ComboBox
	Public WithEvents lblテンダーNote As System.Windows.Forms.Label
	Public WithEvents txt得意先Free As NnsTextBox.NnsTextBox
	''' <summary>
	''' The group box acts as the container for the eight check boxes chk3_1 to chk3_8 declared
	''' below it.
	''' </summary>
	Public WithEvents gbox_chk_3 As System.Windows.Forms.GroupBox
	Public WithEvents chk3_8 As System.Windows.Forms.CheckBox
	Public WithEvents chk3_7 As System.Windows.Forms.CheckBox
	Public WithEvents chk3_6 As System.Windows.Forms.CheckBox
	Public WithEvents chk3_5 As System.Windows.Forms.CheckBox
	Public WithEvents chk3_4 As System.Windows.Forms.CheckBox
	Public WithEvents chk3_3 As System.Windows.Forms.CheckBox
	Public WithEvents chk3_2 As System.Windows.Forms.CheckBox
	Public WithEvents chk3_1 As System.Windows.Forms.CheckBox
	Public WithEvents txt担当者Free As NnsTextBox.NnsTextBox
	Public WithEvents txt品番Free As NnsTextBox.NnsTextBox
	Public WithEvents txtレジFree As NnsTextBox.NnsTextBox
	Public WithEvents txt商品Free As NnsTextBox.NnsTextBox
	Public WithEvents txtテンダーFree As NnsTextBox.NnsTextBox

#Region "イベント"
	''' <summary>
	''' Handlers attached to these events must match the signature of the event's named delegate
	''' type. A handler with a different parameter list will not compile against the event.
	''' </summary>
	Public Event Frmプリント範囲_ShownGo As Frmプリント範囲_ShownGoEventHandler
	Public Event Frmプリント範囲_Disp_New_Go As Frmプリント範囲_Disp_New_GoEventHandler
	Public Event Frmプリント範囲_Out As Frmプリント範囲_OutEventHandler
	Public Event Frmプリント範囲_TxtIn As Frmプリント範囲_TxtInEventHandler
	Public Event Frmプリント範囲_Txtchg As Frmプリント範囲_TxtchgEventHandler

	Public Event Frmプリント範囲_Lost As Frmプリント範囲_LostEventHandler
	Public Event Frmプリント範囲_Got As Frmプリント範囲_GotEventHandler
	Public Event Frmプリント範囲_Rbn1Chg As Frmプリント範囲_Rbn1ChgEventHandler
	Public Event Frmプリント範囲_Rbn2Chg As Frmプリント範囲_Rbn2ChgEventHandler
	Public Event Frmプリント範囲_Rbn3Chg As Frmプリント範囲_Rbn3ChgEventHandler
	Public Event Frmプリント範囲_Chk1Chg As Frmプリント範囲_Chk1ChgEventHandler
	Public Event Frmプリント範囲_Chk2chg As Frmプリント範囲_Chk2chgEventHandler

	Public Event Frmプリント範囲_Chk3chg As Frmプリント範囲_Chk3chgEventHandler
	''' <summary>
	''' Callers can only assign this value and cannot read it back through the property. Any
	''' Integer, including zero or a negative number, is stored without a check.
	''' </summary>
	Public WriteOnly Property intIn処理店舗() As Integer
		Set(ByVal Value As Integer)
			gint処理店舗 = Value
		End Set
	End Property
	''' <summary>
	''' The Boolean is copied unchanged into gblnRbn2_Date_Syori. There is no getter, so code inside
	''' the form reads the field directly.
	''' </summary>
	Public WriteOnly Property PblnRbn2_Date_Syori() As Boolean
		Set(ByVal Value As Boolean)
			gblnRbn2_Date_Syori = Value
		End Set
	End Property
#End Region
End Class
