Namespace FrmMCalendar

    ''' <summary>
    ''' カレンダー（モーダル）。日付のダブルクリックまたは Enter で mblnOutFlag = True、
    ''' mdtmOutDate に選んだ日付を入れて閉じる。Esc・閉じるでは mblnOutFlag = False。
    ''' 位置は呼び出し側が Location で決める。
    ''' </summary>
    Public Class mFrmMCalendar
        Inherits System.Windows.Forms.Form

        Public mblnOutFlag As Boolean = False   'True=日付が選ばれた
        ''' <summary>
        ''' Read it only when mblnOutFlag is True; otherwise it keeps whatever value it had before.
        ''' </summary>
        Public mdtmOutDate As DateTime          '選ばれた日付

        Public WithEvents mclMCalender1 As MonthCalendar

        Public Sub New()
            InitializeComponent()
        End Sub

        Private Sub InitializeComponent()
            mclMCalender1 = New MonthCalendar With {.Location = New Point(0, 0), .MaxSelectionCount = 1}

            Me.FormBorderStyle = FormBorderStyle.FixedToolWindow
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.ShowInTaskbar = False
            Me.StartPosition = FormStartPosition.Manual
            Me.Controls.Add(mclMCalender1)
            Me.ClientSize = mclMCalender1.Size
        End Sub

        '呼び出し側が SelectionEnd に入れた日付の月を表示する（表示前の設定では表示月が動かない環境がある）
        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            MyBase.OnLoad(e)
            mclMCalender1.SetDate(mclMCalender1.SelectionStart)
        End Sub

        ''' <summary>
        ''' Takes the date part of SelectionStart, which with MaxSelectionCount 1 is the single
        ''' chosen day. The flag is set before Close so the caller sees True once ShowDialog
        ''' returns.
        ''' </summary>
        Private Sub sub日付決定()
            mdtmOutDate = mclMCalender1.SelectionStart.Date
            mblnOutFlag = True
            Me.Close()
        End Sub

        Private Sub mclMCalender1_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles mclMCalender1.MouseDown
            ' Needs a left double click on a day cell. Double clicks on the title, the arrows or
            ' other areas pick nothing.
            If e.Button = MouseButtons.Left AndAlso e.Clicks >= 2 AndAlso
               mclMCalender1.HitTest(e.Location).HitArea = MonthCalendar.HitArea.Date Then
                sub日付決定()
            End If
        End Sub

        'Enter で決定、Esc で取消（カレンダーはこれらのキーを自分では使わない）
        Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
            Select Case keyData
                Case Keys.Enter
                    sub日付決定()
                    Return True
                Case Keys.Escape
                    ' Set False again so that a True left by an earlier pick on the same instance
                    ' does not remain.
                    mblnOutFlag = False
                    Me.Close()
                    Return True
            End Select
            ' Every other key goes to the base, so arrow keys still reach the calendar.
            Return MyBase.ProcessCmdKey(msg, keyData)
        End Function

    End Class

End Namespace
