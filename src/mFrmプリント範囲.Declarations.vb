Partial Public Class mFrmプリント範囲
    Inherits System.Windows.Forms.Form

    '　項目テーブル（呼出元が設定する）
    Public Structure 項目
        ''' <summary>
        ''' mintFlag 1 turns an item on, and the Home key uses it to decide whether to narrow lists
        ''' by the 分類, 部門 and 大分類 ranges.
        ''' </summary>
        Public mintFlag, mintIndex, mintTabStop, mintNnsMaxByte, mintPosX, mintPosY As Integer
        ''' <summary>
        ''' mintCopyFlag 1 copies a From pick into the To field; mintHome is the list number the
        ''' Home key opens, with 900 meaning the calendar and 1301 to 1399 meaning sub-masters of
        ''' 13.
        ''' </summary>
        Public mintToTxtFlag, mintCopyFlag, mintNoteFlag, mintHome As Integer
        Public mlngInitFrom, mlngInitTo As Long
        Public mstrInitFrom, mstrInitTo, mstrName, mstrMemo1, mstrNoteContents As String
    End Structure

    '　チェックボックス・ラジオボタン群（グループ１件分）
    Public Structure チェックボックス項目
        ''' <summary>
        ''' Each group holds up to eight boxes, each with a name, a flag, a checked state and an X,Y
        ''' position.
        ''' </summary>
        Public mintFlag, mintLocationX, mintLocationY, mintSizeWidth, mintSizeHeight As Integer
        Public mstrGbxNm, mstrchkNm1, mstrchkNm2, mstrchkNm3, mstrchkNm4, mstrchkNm5, mstrchkNm6, mstrchkNm7, mstrchkNm8 As String
        Public mblnchkNm1Flag, mblnchkNm2Flag, mblnchkNm3Flag, mblnchkNm4Flag, mblnchkNm5Flag, mblnchkNm6Flag, mblnchkNm7Flag, mblnchkNm8Flag As Boolean
        Public mblnchkNm1_Chk, mblnchkNm2_Chk, mblnchkNm3_Chk, mblnchkNm4_Chk, mblnchkNm5_Chk, mblnchkNm6_Chk, mblnchkNm7_Chk, mblnchkNm8_Chk As Boolean
        Public mintchkNm1_X, mintchkNm1_Y, mintchkNm2_X, mintchkNm2_Y, mintchkNm3_X, mintchkNm3_Y, mintchkNm4_X, mintchkNm4_Y As Integer
        Public mintchkNm5_X, mintchkNm5_Y, mintchkNm6_X, mintchkNm6_Y, mintchkNm7_X, mintchkNm7_Y, mintchkNm8_X, mintchkNm8_Y As Integer
    End Structure

    '　呼出元のコマンド
    Public Structure Command項目
        Public mstrConnand As String
    End Structure

    '　画面定義XML（XmlSerializer用）
    Public Class XmlData
    End Class

    '　ｲﾍﾞﾝﾄ型定義
    Public Delegate Sub Frmプリント範囲_ShownGoEventHandler()
    Public Delegate Sub Frmプリント範囲_Disp_New_GoEventHandler()
    Public Delegate Sub Frmプリント範囲_OutEventHandler(ByVal intFkey As Integer)
    Public Delegate Sub Frmプリント範囲_TxtInEventHandler(ByVal intIndex As Integer)
    Public Delegate Sub Frmプリント範囲_TxtchgEventHandler(ByVal intIndex As Integer)
    Public Delegate Sub Frmプリント範囲_LostEventHandler(ByVal intIndex As Integer)
    Public Delegate Sub Frmプリント範囲_GotEventHandler(ByVal intIndex As Integer)
    Public Delegate Sub Frmプリント範囲_Rbn1ChgEventHandler(ByVal intIndex As Integer)
    Public Delegate Sub Frmプリント範囲_Rbn2ChgEventHandler(ByVal intIndex As Integer)
    Public Delegate Sub Frmプリント範囲_Rbn3ChgEventHandler(ByVal intIndex As Integer)
    Public Delegate Sub Frmプリント範囲_Chk1ChgEventHandler(ByVal intIndex As Integer)
    Public Delegate Sub Frmプリント範囲_Chk2chgEventHandler(ByVal intIndex As Integer)
    Public Delegate Sub Frmプリント範囲_Chk3chgEventHandler(ByVal intIndex As Integer)

    Const C_NOTE_MEI As Integer = 1     '備考を名称欄に表示
    Const C_NOTE_HUYOU As Integer = 2   '備考・名称とも表示不要
    Const C_FLAG_YES As Integer = 1     'グループ表示あり

    '大分類から分類・部門を自動設定（To側）
    Private Sub SubDBNRI_To_BUNRI_To()

        ' Holds the 分類 code first, then the 部門 code.
        Dim work_group As Integer

        ' Code 9999 (the open end) skips the auto-fill, as the 分類 To twin does.
        If CInt(Me.txt大分類To.Text) <> 9999 Then

            ' The To box must hold a number, since CInt throws on empty or non-numeric text; a
            ' result below 0 leaves all four fields as they were.
            work_group = gobjBunri.FncDBNRI_To_Get(gintIni会社, CInt(Me.txt大分類To.Text))
            If work_group >= 0 Then
                ' The #0 format forces one digit, so 0 shows as "0".
                Me.txt分類To.Text = Format(work_group, "#0")
                Me.lbl分類NmTo.Text = fncBunri_Nm_Get(work_group)
                ' This reads back the text just written, so 部門 is derived from the new 分類 and is
                ' set only when 分類 was.
                work_group = gobjBumon.FncBUNRI_To_Get(gintIni会社, CInt(Me.txt分類To.Text))
                If work_group >= 0 Then
                    Me.txt部門To.Text = Format(work_group, "#0")
                    Me.lbl部門NmTo.Text = fncBumon_Nm_Get(work_group)
                End If
            End If
        End If

    End Sub
End Class

''' <summary>
''' 商品リスト読込前にモーダルで出す待機画面。表示されると描画してすぐ自分で閉じる。
''' </summary>
Public Class Frmプリント範囲_Wait
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ClientSize = New System.Drawing.Size(300, 60)
        Me.Controls.Add(New System.Windows.Forms.Label With {.Text = "しばらくお待ちください。", .Dock = System.Windows.Forms.DockStyle.Fill, .TextAlign = System.Drawing.ContentAlignment.MiddleCenter})
    End Sub

    ''' <summary>
    ''' 呼出し側の ShowDialog：出して描画し、すぐ閉じる。モーダルのループは回さない（商品コンボの DropDown
    ''' から呼ばれ、Mono ではモーダルのループの後、開いた一覧で選んでも SelectionChangeCommitted が来ない）。
    ''' </summary>
    Public Shadows Function ShowDialog() As System.Windows.Forms.DialogResult
        ' Refresh paints at once, since no message loop runs between Show and Close.
        Me.Show()
        Me.Refresh()
        ' Closing a form shown with Show also disposes it, so each instance can be shown only
        ' once.
        Me.Close()
        ' OK is returned every time, so callers never see a cancel.
        Return System.Windows.Forms.DialogResult.OK
    End Function
End Class
