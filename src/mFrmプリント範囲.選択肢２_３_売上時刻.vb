' Manages two groups of eight radio buttons on the print-range form, plus a sales-time From/To
' input pair that is built at runtime. Each radio handler highlights its own button in red within
' its group and, when the button is checked, passes a code to CntFP_cntFkey_Down. It then moves
' focus back into the store/department range fields. In group 2, rbn2_2 to rbn2_5 switch the date
' area to a single date (sub通常指定) and rbn2_6 switches it to a year-month and date range (sub期間指定);
' both switches apply only while gblnRbn2_Date_Syori is True. The sales-time boxes come from
' factory functions, and their LostFocus handlers share mblnChk_Cancel, mblnERR_On and mconCONTROL
' with the rest of the form.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms

Partial Public Class mFrmプリント範囲
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' CheckedChanged fires when this button becomes checked and again when it becomes unchecked.
    ''' So sub通常指定, the colouring and the refocus run in both cases, while the Fkey call below is
    ''' limited to the checked case.
    ''' </summary>
    Private Sub rbn2_2_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rbn2_2.CheckedChanged
        'rbn2_2.CheckedChanged
        Call sub通常指定()
        ' Every group-2 button is reset to black before this one is painted red, so each run of a
        ' handler leaves exactly one red button in group 2.
        rbn2_1.ForeColor = System.Drawing.Color.Black
        rbn2_2.ForeColor = System.Drawing.Color.Black
        rbn2_3.ForeColor = System.Drawing.Color.Black
        rbn2_4.ForeColor = System.Drawing.Color.Black
        rbn2_5.ForeColor = System.Drawing.Color.Black
        rbn2_6.ForeColor = System.Drawing.Color.Black
        rbn2_7.ForeColor = System.Drawing.Color.Black
        rbn2_8.ForeColor = System.Drawing.Color.Black

        rbn2_2.ForeColor = System.Drawing.Color.Red
        ' The Checked test keeps the Fkey call to the newly selected button. Codes follow 40 plus
        ' the button number in group 2, so rbn2_2 passes 42, and 50 plus the number in group 3.
        If rbn2_2.Checked Then
            CntFP_cntFkey_Down(42)                    'Fkeyコントロール処理 

        End If

        ' With the store box disabled, focus goes to txt部門From and then to the next tab stop after
        ' txt店舗From. Otherwise the code steps forward from txt店舗From and then one step back from
        ' wherever that landed, so focus settles on the selectable tab stop just before that next
        ' control.
        If Me.txt店舗From.Enabled = False Then
            Me.txt部門From.Focus()
            Me.SelectNextControl(Me.txt店舗From, True, True, True, True)
        Else
            Me.SelectNextControl(Me.txt店舗From, True, True, True, True)
            Me.SelectNextControl(Me.ActiveControl, False, True, True, True)
        End If

    End Sub

    ''' <summary>
    ''' Same sequence as rbn2_2, using the single-date layout and Fkey code 43.
    ''' </summary>
    Private Sub rbn2_3_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rbn2_3.CheckedChanged
        'rbn2_3.CheckedChanged
        Call sub通常指定()

        rbn2_1.ForeColor = System.Drawing.Color.Black
        rbn2_2.ForeColor = System.Drawing.Color.Black
        rbn2_3.ForeColor = System.Drawing.Color.Black
        rbn2_4.ForeColor = System.Drawing.Color.Black
        rbn2_5.ForeColor = System.Drawing.Color.Black
        rbn2_6.ForeColor = System.Drawing.Color.Black
        rbn2_7.ForeColor = System.Drawing.Color.Black
        rbn2_8.ForeColor = System.Drawing.Color.Black

        rbn2_3.ForeColor = System.Drawing.Color.Red
        If rbn2_3.Checked Then
            CntFP_cntFkey_Down(43)                    'Fkeyコントロール処理  
        End If

        If Me.txt店舗From.Enabled = False Then
            Me.txt部門From.Focus()
            Me.SelectNextControl(Me.txt店舗From, True, True, True, True)
        Else
            Me.SelectNextControl(Me.txt店舗From, True, True, True, True)
            Me.SelectNextControl(Me.ActiveControl, False, True, True, True)
        End If

    End Sub

    ''' <summary>
    ''' Same sequence as rbn2_2, using the single-date layout and Fkey code 44.
    ''' </summary>
    Private Sub rbn2_4_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rbn2_4.CheckedChanged
        'rbn2_4.CheckedChanged
        Call sub通常指定()
        rbn2_1.ForeColor = System.Drawing.Color.Black
        rbn2_2.ForeColor = System.Drawing.Color.Black
        rbn2_3.ForeColor = System.Drawing.Color.Black
        rbn2_4.ForeColor = System.Drawing.Color.Black
        rbn2_5.ForeColor = System.Drawing.Color.Black
        rbn2_6.ForeColor = System.Drawing.Color.Black
        rbn2_7.ForeColor = System.Drawing.Color.Black
        rbn2_8.ForeColor = System.Drawing.Color.Black


        rbn2_4.ForeColor = System.Drawing.Color.Red
        If rbn2_4.Checked Then
            CntFP_cntFkey_Down(44)                   'Fkeyコントロール処理    
        End If

        If Me.txt店舗From.Enabled = False Then
            Me.txt部門From.Focus()
            Me.SelectNextControl(Me.txt店舗From, True, True, True, True)
        Else
            Me.SelectNextControl(Me.txt店舗From, True, True, True, True)
            Me.SelectNextControl(Me.ActiveControl, False, True, True, True)
        End If

    End Sub

    ''' <summary>
    ''' Same sequence as rbn2_2, using the single-date layout and Fkey code 45.
    ''' </summary>
    Private Sub rbn2_5_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rbn2_5.CheckedChanged
        'rbn2_5.CheckedChanged
        Call sub通常指定()
        rbn2_1.ForeColor = System.Drawing.Color.Black
        rbn2_2.ForeColor = System.Drawing.Color.Black
        rbn2_3.ForeColor = System.Drawing.Color.Black
        rbn2_4.ForeColor = System.Drawing.Color.Black
        rbn2_5.ForeColor = System.Drawing.Color.Black
        rbn2_6.ForeColor = System.Drawing.Color.Black
        rbn2_7.ForeColor = System.Drawing.Color.Black
        rbn2_8.ForeColor = System.Drawing.Color.Black


        rbn2_5.ForeColor = System.Drawing.Color.Red
        If rbn2_5.Checked Then
            CntFP_cntFkey_Down(45)                    'Fkeyコントロール処理  
        End If

        If Me.txt店舗From.Enabled = False Then
            Me.txt部門From.Focus()
            Me.SelectNextControl(Me.txt店舗From, True, True, True, True)
        Else
            Me.SelectNextControl(Me.txt店舗From, True, True, True, True)
            Me.SelectNextControl(Me.ActiveControl, False, True, True, True)
        End If

    End Sub

    ''' <summary>
    ''' This is the only group-2 handler that calls sub期間指定, which shows both the year-month and the
    ''' date range rows. Its Fkey code is 46.
    ''' </summary>
    Private Sub rbn2_6_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rbn2_6.CheckedChanged
        'rbn2_6.CheckedChanged
        Call sub期間指定()
        rbn2_1.ForeColor = System.Drawing.Color.Black
        rbn2_2.ForeColor = System.Drawing.Color.Black
        rbn2_3.ForeColor = System.Drawing.Color.Black
        rbn2_4.ForeColor = System.Drawing.Color.Black
        rbn2_5.ForeColor = System.Drawing.Color.Black
        rbn2_6.ForeColor = System.Drawing.Color.Black
        rbn2_7.ForeColor = System.Drawing.Color.Black
        rbn2_8.ForeColor = System.Drawing.Color.Black

        rbn2_6.ForeColor = System.Drawing.Color.Red
        If rbn2_6.Checked Then
            CntFP_cntFkey_Down(46)                    'Fkeyコントロール処理  
        End If

        If Me.txt店舗From.Enabled = False Then
            Me.txt部門From.Focus()
            Me.SelectNextControl(Me.txt店舗From, True, True, True, True)
        Else
            Me.SelectNextControl(Me.txt店舗From, True, True, True, True)
            Me.SelectNextControl(Me.ActiveControl, False, True, True, True)
        End If

    End Sub

    ''' <summary>
    ''' No layout routine is called here, so the date rows keep whatever visibility the last layout
    ''' call left. Only the colouring, the Fkey code 47 and the refocus run.
    ''' </summary>
    Private Sub rbn2_7_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rbn2_7.CheckedChanged
        'rbn2_7.CheckedChanged

        rbn2_1.ForeColor = System.Drawing.Color.Black
        rbn2_2.ForeColor = System.Drawing.Color.Black
        rbn2_3.ForeColor = System.Drawing.Color.Black
        rbn2_4.ForeColor = System.Drawing.Color.Black
        rbn2_5.ForeColor = System.Drawing.Color.Black
        rbn2_6.ForeColor = System.Drawing.Color.Black
        rbn2_7.ForeColor = System.Drawing.Color.Black
        rbn2_8.ForeColor = System.Drawing.Color.Black

        rbn2_7.ForeColor = System.Drawing.Color.Red
        If rbn2_7.Checked Then
            CntFP_cntFkey_Down(47)                    'Fkeyコントロール処理  
        End If

        If Me.txt店舗From.Enabled = False Then
            Me.txt部門From.Focus()
            Me.SelectNextControl(Me.txt店舗From, True, True, True, True)
        Else
            Me.SelectNextControl(Me.txt店舗From, True, True, True, True)
            Me.SelectNextControl(Me.ActiveControl, False, True, True, True)
        End If

    End Sub

    ''' <summary>
    ''' Like rbn2_7, this leaves the date layout untouched. It uses Fkey code 48.
    ''' </summary>
    Private Sub rbn2_8_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rbn2_8.CheckedChanged
        'rbn2_8.CheckedChanged

        rbn2_1.ForeColor = System.Drawing.Color.Black
        rbn2_2.ForeColor = System.Drawing.Color.Black
        rbn2_3.ForeColor = System.Drawing.Color.Black
        rbn2_4.ForeColor = System.Drawing.Color.Black
        rbn2_5.ForeColor = System.Drawing.Color.Black
        rbn2_6.ForeColor = System.Drawing.Color.Black
        rbn2_7.ForeColor = System.Drawing.Color.Black
        rbn2_8.ForeColor = System.Drawing.Color.Black

        rbn2_8.ForeColor = System.Drawing.Color.Red
        If rbn2_8.Checked Then
            CntFP_cntFkey_Down(48)                    'Fkeyコントロール処理  
        End If

        If Me.txt店舗From.Enabled = False Then
            Me.txt部門From.Focus()
            Me.SelectNextControl(Me.txt店舗From, True, True, True, True)
        Else
            Me.SelectNextControl(Me.txt店舗From, True, True, True, True)
            Me.SelectNextControl(Me.ActiveControl, False, True, True, True)
        End If

    End Sub

    ''' <summary>
    ''' The group-3 handlers recolour only the rbn3 buttons, so the red highlight in group 2 stays
    ''' as it is. None of them changes the date layout. This one passes Fkey code 51.
    ''' </summary>
    Private Sub rbn3_1_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rbn3_1.CheckedChanged
        'rbn3_1.CheckedChanged

        rbn3_1.ForeColor = System.Drawing.Color.Black
        rbn3_2.ForeColor = System.Drawing.Color.Black
        rbn3_3.ForeColor = System.Drawing.Color.Black
        rbn3_4.ForeColor = System.Drawing.Color.Black
        rbn3_5.ForeColor = System.Drawing.Color.Black
        rbn3_6.ForeColor = System.Drawing.Color.Black
        rbn3_7.ForeColor = System.Drawing.Color.Black
        rbn3_8.ForeColor = System.Drawing.Color.Black

        rbn3_1.ForeColor = System.Drawing.Color.Red
        If rbn3_1.Checked Then
            CntFP_cntFkey_Down(51)                    'Fkeyコントロール処理  
        End If
        If Me.txt店舗From.Enabled = False Then
            Me.txt部門From.Focus()
            Me.SelectNextControl(Me.txt店舗From, True, True, True, True)
        Else
            Me.SelectNextControl(Me.txt店舗From, True, True, True, True)
            Me.SelectNextControl(Me.ActiveControl, False, True, True, True)
        End If

    End Sub

    ''' <summary>
    ''' Group-3 pattern with Fkey code 52.
    ''' </summary>
    Private Sub rbn3_2_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rbn3_2.CheckedChanged
        'rbn3_2.CheckedChanged

        rbn3_1.ForeColor = System.Drawing.Color.Black
        rbn3_2.ForeColor = System.Drawing.Color.Black
        rbn3_3.ForeColor = System.Drawing.Color.Black
        rbn3_4.ForeColor = System.Drawing.Color.Black
        rbn3_5.ForeColor = System.Drawing.Color.Black
        rbn3_6.ForeColor = System.Drawing.Color.Black
        rbn3_7.ForeColor = System.Drawing.Color.Black
        rbn3_8.ForeColor = System.Drawing.Color.Black

        rbn3_2.ForeColor = System.Drawing.Color.Red
        If rbn3_2.Checked Then
            CntFP_cntFkey_Down(52)                   'Fkeyコントロール処理  
        End If
        If Me.txt店舗From.Enabled = False Then
            Me.txt部門From.Focus()
            Me.SelectNextControl(Me.txt店舗From, True, True, True, True)
        Else
            Me.SelectNextControl(Me.txt店舗From, True, True, True, True)
            Me.SelectNextControl(Me.ActiveControl, False, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Group-3 pattern with Fkey code 53.
    ''' </summary>
    Private Sub rbn3_3_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rbn3_3.CheckedChanged
        'rbn3_3.CheckedChanged

        rbn3_1.ForeColor = System.Drawing.Color.Black
        rbn3_2.ForeColor = System.Drawing.Color.Black
        rbn3_3.ForeColor = System.Drawing.Color.Black
        rbn3_4.ForeColor = System.Drawing.Color.Black
        rbn3_5.ForeColor = System.Drawing.Color.Black
        rbn3_6.ForeColor = System.Drawing.Color.Black
        rbn3_7.ForeColor = System.Drawing.Color.Black
        rbn3_8.ForeColor = System.Drawing.Color.Black

        rbn3_3.ForeColor = System.Drawing.Color.Red
        If rbn3_3.Checked Then
            CntFP_cntFkey_Down(53)                    'Fkeyコントロール処理  
        End If
        If Me.txt店舗From.Enabled = False Then
            Me.txt部門From.Focus()
            Me.SelectNextControl(Me.txt店舗From, True, True, True, True)
        Else
            Me.SelectNextControl(Me.txt店舗From, True, True, True, True)
            Me.SelectNextControl(Me.ActiveControl, False, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Group-3 pattern with Fkey code 54.
    ''' </summary>
    Private Sub rbn3_4_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rbn3_4.CheckedChanged
        'rbn3_4.CheckedChanged

        rbn3_1.ForeColor = System.Drawing.Color.Black
        rbn3_2.ForeColor = System.Drawing.Color.Black
        rbn3_3.ForeColor = System.Drawing.Color.Black
        rbn3_4.ForeColor = System.Drawing.Color.Black
        rbn3_5.ForeColor = System.Drawing.Color.Black
        rbn3_6.ForeColor = System.Drawing.Color.Black
        rbn3_7.ForeColor = System.Drawing.Color.Black
        rbn3_8.ForeColor = System.Drawing.Color.Black

        rbn3_4.ForeColor = System.Drawing.Color.Red
        If rbn3_4.Checked Then
            CntFP_cntFkey_Down(54)                    'Fkeyコントロール処理  
        End If
        If Me.txt店舗From.Enabled = False Then
            Me.txt部門From.Focus()
            Me.SelectNextControl(Me.txt店舗From, True, True, True, True)
        Else
            Me.SelectNextControl(Me.txt店舗From, True, True, True, True)
            Me.SelectNextControl(Me.ActiveControl, False, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Group-3 pattern with Fkey code 55.
    ''' </summary>
    Private Sub rbn3_5_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rbn3_5.CheckedChanged
        'rbn3_5.CheckedChanged

        rbn3_1.ForeColor = System.Drawing.Color.Black
        rbn3_2.ForeColor = System.Drawing.Color.Black
        rbn3_3.ForeColor = System.Drawing.Color.Black
        rbn3_4.ForeColor = System.Drawing.Color.Black
        rbn3_5.ForeColor = System.Drawing.Color.Black
        rbn3_6.ForeColor = System.Drawing.Color.Black
        rbn3_7.ForeColor = System.Drawing.Color.Black
        rbn3_8.ForeColor = System.Drawing.Color.Black

        rbn3_5.ForeColor = System.Drawing.Color.Red
        If rbn3_5.Checked Then
            CntFP_cntFkey_Down(55)                   'Fkeyコントロール処理  
        End If
        If Me.txt店舗From.Enabled = False Then
            Me.txt部門From.Focus()
            Me.SelectNextControl(Me.txt店舗From, True, True, True, True)
        Else
            Me.SelectNextControl(Me.txt店舗From, True, True, True, True)
            Me.SelectNextControl(Me.ActiveControl, False, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Group-3 pattern with Fkey code 56.
    ''' </summary>
    Private Sub rbn3_6_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rbn3_6.CheckedChanged
        'rbn3_6.CheckedChanged

        rbn3_1.ForeColor = System.Drawing.Color.Black
        rbn3_2.ForeColor = System.Drawing.Color.Black
        rbn3_3.ForeColor = System.Drawing.Color.Black
        rbn3_4.ForeColor = System.Drawing.Color.Black
        rbn3_5.ForeColor = System.Drawing.Color.Black
        rbn3_6.ForeColor = System.Drawing.Color.Black
        rbn3_7.ForeColor = System.Drawing.Color.Black
        rbn3_8.ForeColor = System.Drawing.Color.Black

        rbn3_6.ForeColor = System.Drawing.Color.Red
        If rbn3_6.Checked Then
            CntFP_cntFkey_Down(56)                    'Fkeyコントロール処理  
        End If
        If Me.txt店舗From.Enabled = False Then
            Me.txt部門From.Focus()
            Me.SelectNextControl(Me.txt店舗From, True, True, True, True)
        Else
            Me.SelectNextControl(Me.txt店舗From, True, True, True, True)
            Me.SelectNextControl(Me.ActiveControl, False, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Group-3 pattern with Fkey code 57.
    ''' </summary>
    Private Sub rbn3_7_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rbn3_7.CheckedChanged
        'rbn3_7.CheckedChanged

        rbn3_1.ForeColor = System.Drawing.Color.Black
        rbn3_2.ForeColor = System.Drawing.Color.Black
        rbn3_3.ForeColor = System.Drawing.Color.Black
        rbn3_4.ForeColor = System.Drawing.Color.Black
        rbn3_5.ForeColor = System.Drawing.Color.Black
        rbn3_6.ForeColor = System.Drawing.Color.Black
        rbn3_7.ForeColor = System.Drawing.Color.Black
        rbn3_8.ForeColor = System.Drawing.Color.Black

        rbn3_7.ForeColor = System.Drawing.Color.Red
        If rbn3_7.Checked Then
            CntFP_cntFkey_Down(57)                    'Fkeyコントロール処理  
        End If
        If Me.txt店舗From.Enabled = False Then
            Me.txt部門From.Focus()
            Me.SelectNextControl(Me.txt店舗From, True, True, True, True)
        Else
            Me.SelectNextControl(Me.txt店舗From, True, True, True, True)
            Me.SelectNextControl(Me.ActiveControl, False, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Group-3 pattern with Fkey code 58, the last button of the group.
    ''' </summary>
    Private Sub rbn3_8_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rbn3_8.CheckedChanged
        'rbn3_8.CheckedChanged

        rbn3_1.ForeColor = System.Drawing.Color.Black
        rbn3_2.ForeColor = System.Drawing.Color.Black
        rbn3_3.ForeColor = System.Drawing.Color.Black
        rbn3_4.ForeColor = System.Drawing.Color.Black
        rbn3_5.ForeColor = System.Drawing.Color.Black
        rbn3_6.ForeColor = System.Drawing.Color.Black
        rbn3_7.ForeColor = System.Drawing.Color.Black
        rbn3_8.ForeColor = System.Drawing.Color.Black

        rbn3_8.ForeColor = System.Drawing.Color.Red
        If rbn3_8.Checked Then

            CntFP_cntFkey_Down(58)                    'Fkeyコントロール処理  
        End If
        If Me.txt店舗From.Enabled = False Then
            Me.txt部門From.Focus()
            Me.SelectNextControl(Me.txt店舗From, True, True, True, True)
        Else
            Me.SelectNextControl(Me.txt店舗From, True, True, True, True)
            Me.SelectNextControl(Me.ActiveControl, False, True, True, True)
        End If
    End Sub


    ''' <summary>
    ''' Switches the date area to a single date: it hides the whole year-month row and the To half
    ''' of the date row, then seeds both date boxes with gintSTART_Date.
    ''' </summary>
    Private Sub sub通常指定()

        ' When gblnRbn2_Date_Syori is False the routine does nothing, so both visibility and the
        ' date text stay as they were.
        If gblnRbn2_Date_Syori = True Then
            lbl年月.Visible = False
            Me.txt年月From.Visible = False
            cbo年月From.Visible = False
            lbl年月から.Visible = False
            Me.txt年月To.Visible = False
            cbo年月To.Visible = False

            ' The name labels are touched only when mintNoteFlag for the item is 0. For any other
            ' value, their visibility is left to whatever set it before.
            If gudt項目Data(C_年月).mintNoteFlag = 0 Then
                lbl年月NmFrom.Visible = False
                lbl年月NmTo.Visible = False
            End If


            lbl日付.Visible = True
            Me.txt日付From.Visible = True
            cbo日付From.Visible = True
            ' Only the From side of the date stays visible, so the user edits one date.
            lbl日付から.Visible = False
            Me.txt日付To.Visible = False

            cbo日付To.Visible = False

            If gudt項目Data(C_日付).mintNoteFlag = 0 Then
                lbl日付NmFrom.Visible = True
                lbl日付NmTo.Visible = False
            End If

            ' Focus is restored here as well, because hiding controls can move the active control.
            ' The calling handlers repeat the same step afterwards.
            If Me.txt店舗From.Enabled = False Then
                Me.txt部門From.Focus()
                Me.SelectNextControl(Me.txt店舗From, True, True, True, True)
            Else
                Me.SelectNextControl(Me.txt店舗From, True, True, True, True)
                Me.SelectNextControl(Me.ActiveControl, False, True, True, True)
            End If

            ' Format applies the custom numeric pattern "0000/00/00" to the integer, padding it to
            ' eight digits and inserting the slashes. For example, 12345678 becomes "1234/56/78".
            Me.txt日付From.Text = Format(gintSTART_Date, "0000/00/00")

            ' The hidden To box gets the same value, so the range still handed on holds a single
            ' day.
            Me.txt日付To.Text = Format(gintSTART_Date, "0000/00/00")
        End If

    End Sub


    ''' <summary>
    ''' Switches the date area to range mode by showing the From and To boxes of both the year-month
    ''' row and the date row.
    ''' </summary>
    Private Sub sub期間指定()
        If gblnRbn2_Date_Syori = True Then
            lbl年月.Visible = True
            Me.txt年月From.Visible = True
            cbo年月From.Visible = True
            lbl年月から.Visible = True
            Me.txt年月To.Visible = True
            cbo年月To.Visible = True

            ' As in sub通常指定, the name labels react only when mintNoteFlag is 0.
            If gudt項目Data(C_年月).mintNoteFlag = 0 Then
                lbl年月NmFrom.Visible = True
                lbl年月NmTo.Visible = True
            End If


            lbl日付.Visible = True
            Me.txt日付From.Visible = True
            cbo日付From.Visible = True
            lbl日付から.Visible = True
            Me.txt日付To.Visible = True
            cbo日付To.Visible = True

            If gudt項目Data(C_日付).mintNoteFlag = 0 Then
                lbl日付NmFrom.Visible = True
                lbl日付NmTo.Visible = True
            End If

            ' The refocus runs before the conversion calls below, so they operate with focus
            ' already back in the range fields.
            If Me.txt店舗From.Enabled = False Then
                Me.txt部門From.Focus()
                Me.SelectNextControl(Me.txt店舗From, True, True, True, True)
            Else
                Me.SelectNextControl(Me.txt店舗From, True, True, True, True)
                Me.SelectNextControl(Me.ActiveControl, False, True, True, True)
            End If

            ' Runs before the To copy below, so at this point txt年月To still holds its previous
            ' text.
            Call subSYyyyMm_To_SDate()

            ' With mintToTxtFlag 0, year-month To mirrors From. Any other flag value leaves the To
            ' text the user had.
            If gudt項目Data(C_年月).mintToTxtFlag = 0 Then
                Me.txt年月To.Text = Me.txt年月From.Text
            End If

            ' Runs after the copy, so with mintToTxtFlag 0 it sees txt年月To equal to txt年月From.
            Call subEYyyyMm_To_EDate()

        End If

    End Sub
    ''' <summary>
    ''' Builds the sales-time row, adds the new controls to the form and wires their validation
    ''' handlers.
    ''' </summary>
    Private Sub InitializeUTime()

        ' Each factory returns a control with Visible set to False, so the row stays hidden until
        ' something sets it visible.
        Me.txtUTimeFrom = CreateUTimeTextBox()
        Me.txtUTimeTo = CreateUTimeTextBox()
        Me.lblUTime = CreateTitleLabel()
        Me.lblUTimeNmFrom = CreateNmLabel()
        Me.lblUTimeNmTo = CreateNmLabel()
        Me.lblUTimeNote = CreateNoteLabel()
        Me.lblUTimeから = CreateからLabel()

        ' The controls must be in Me.Controls to be drawn and to take part in focus and tab order
        ' on this form.
        Me.Controls.Add(txtUTimeFrom)
        Me.Controls.Add(txtUTimeTo)
        Me.Controls.Add(lblUTime)
        Me.Controls.Add(lblUTimeNmFrom)
        Me.Controls.Add(lblUTimeNmTo)
        Me.Controls.Add(lblUTimeNote)
        Me.Controls.Add(lblUTimeから)

        ' AddHandler is used because these fields are assigned at runtime, so a Handles clause
        ' would have nothing to bind to at design time.
        AddHandler Me.txtUTimeFrom.LostFocus, AddressOf txtUTimeFrom_LostFocus
        AddHandler Me.txtUTimeTo.LostFocus, AddressOf txtUTimeTo_LostFocus

    End Sub
    Private Sub txtUTimeFrom_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        '---------------------------------------------------------------------------------------
        ' 処理概要 :   時間ボックス_Lostフォーカス処理
        ' 書式     :   txtUTimeFrom_LostFocus(sender As Object, e As System.EventArgs)
        ' 戻り値   :   
        ' 備考     :
        '---------------------------------------------------------------------------------------

        'エラーステータスフラグ設定
        Me.mblnERR_On = False
        ' Stores the form's current ActiveControl for the form's shared error handling.
        Me.mconCONTROL = Me.ActiveControl

        ' Validation is skipped when the previous exit was flagged to cancel or when the box
        ' itself reports an input error.
        If mblnChk_Cancel = True Or Me.txtUTimeFrom.NnsErrValue = True Then

        Else
            ' An empty box is refilled with the configured default From value, and the exit is
            ' marked as an error state in mblnERR_On.
            If Me.txtUTimeFrom.Text = vbNullString Then
                Me.txtUTimeFrom.Text = gudt項目Data(C_売上時刻).mlngInitFrom
                Me.mblnERR_On = True
            End If

            ' "00:00" is never copied across. Any other value is copied to the To box when
            ' mintCopyFlag is 1, so entering "09:30" there also sets To to "09:30".
            If Me.txtUTimeFrom.Text = "00:00" Then

            Else
                If gudt項目Data(C_売上時刻).mintCopyFlag = 1 Then
                    Me.txtUTimeTo.Text = Me.txtUTimeFrom.Text
                End If
            End If
            'FromTo存在しない場合は、Formatを見ない
            Me.mblnFromTo = False

        End If

        ' The cancel flag is re-armed from this box's error state. An invalid From entry therefore
        ' makes the next LostFocus check, in either time box, skip its validation once.
        mblnChk_Cancel = False
        If txtUTimeFrom.NnsErrValue = True Then
            mblnChk_Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' Validates the To time after the From side: it fills in a default when empty and rejects a
    ''' range whose start is later than its end.
    ''' </summary>
    Private Sub txtUTimeTo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        '---------------------------------------------------------------------------------------
        ' 処理概要 :   時間ボックス_Lostフォーカス処理
        ' 書式     :   txtUTimeTo_LostFocus(sender As Object, e As System.EventArgs)
        ' 戻り値   :   
        ' 備考     :
        '---------------------------------------------------------------------------------------

        'エラーステータスフラグ設定
        Me.mblnERR_On = False
        Me.mconCONTROL = Me.ActiveControl

        If mblnChk_Cancel = True Or Me.txtUTimeTo.NnsErrValue = True Then

        Else
            ' An empty To box gets the configured default To value before the comparison, so the
            ' comparison below always sees text in the To box.
            If Me.txtUTimeTo.Text = vbNullString Then
                Me.txtUTimeTo.Text = gudt項目Data(C_売上時刻).mlngInitTo
                Me.mblnERR_On = True
            End If

            ' Both times are compared as integers once the colon is removed. "09:30" becomes 930
            ' and "08:15" becomes 815, and since 930 > 815 this pair is rejected.
            If CInt(Replace(Me.txtUTimeFrom.Text, ":", "")) > CInt(Replace(Me.txtUTimeTo.Text, ":", "")) Then
                With gobjCommDB
                    ' The message text is replaced only when FncGET_MSG(16, 16) returns True.
                    ' Otherwise the display call shows whatever mcntFPstrMsg already held.
                    If .FncGET_MSG(16, 16) Then
                        CntFP.mcntFPstrMsg = .mstrMsg_1
                    End If
                End With
                Me.CntFP.cntsubFP_Disp(5) '点滅マスターエラーメッセージ表示

                ' Focus is sent back to the To box so the user corrects the end time before moving
                ' on.
                Me.txtUTimeTo.Focus()
                Me.mblnERR_On = True
            Else
                'エラーメッセージ出力
                Me.CntFP.mcntFPstrMsg = ""
                ' With the message cleared first, this display call removes any earlier range
                ' error from the panel.
                Me.CntFP.cntsubFP_Disp(5) '点滅マスターエラーメッセージ表示
                Me.mblnERR_On = False
            End If

        End If

        ' Same re-arming rule as in the From handler, keyed to this box's error state.
        mblnChk_Cancel = False
        If txtUTimeTo.NnsErrValue = True Then
            mblnChk_Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' Title labels use the base label style unchanged: bold, 3D border, right-bottom aligned and
    ''' hidden.
    ''' </summary>
    Protected Function CreateTitleLabel() As Label
        Return CreateLabel()
    End Function
    ''' <summary>
    ''' Configures a shared NnsTextBox for time entry with a "00:00" display format in Time_Mode.
    ''' </summary>
    Protected Function CreateUTimeTextBox() As NnsTextBox.NnsTextBox
        Dim txtBox As NnsTextBox.NnsTextBox = CreateNnsTextBox()

        txtBox.NnsFormat = "00:00"
        ' Bounds of 0 to 9999 cover every four-digit value, matching the four digits that remain
        ' once the colon is dropped, as in the To-side comparison.
        txtBox.NnsMaxValue = 9999
        txtBox.NnsMinValue = 0
        txtBox.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.Time_Mode
        txtBox.NnsMsg = "入力は 時間 です。"
        Return txtBox
    End Function
    ''' <summary>
    ''' Base NnsTextBox settings shared by the time boxes. The caller overrides format, range and
    ''' mode afterwards.
    ''' </summary>
    Protected Function CreateNnsTextBox() As NnsTextBox.NnsTextBox
        Dim txtBox As New NnsTextBox.NnsTextBox()


        txtBox.Anchor = System.Windows.Forms.AnchorStyles.Right
        ' Uses the same face and size as the base label, so text boxes and title labels line up in
        ' height.
        txtBox.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        txtBox.ImeMode = System.Windows.Forms.ImeMode.Off
        txtBox.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.NONE
        txtBox.NnsDecimal = 0
        txtBox.NnsDefault = ""
        txtBox.NnsErrValue = False
        txtBox.NnsExitCheck = True
        txtBox.NnsNextFocus = True
        txtBox.NnsOnlyChar = ""
        txtBox.NnsSelAll = True
        txtBox.Nnsﾏｲﾅｽ = False
        txtBox.Size = New System.Drawing.Size(183, 28)
        txtBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        ' Starts hidden, like every control these factories return.
        txtBox.Visible = False

        Return txtBox
    End Function
    ''' <summary>
    ''' Note labels replace the base style with a flat grey background, a smaller regular font and a
    ''' wide, short box.
    ''' </summary>
    Protected Function CreateNoteLabel() As Label
        Dim lbl As Label = CreateLabel()
        lbl.AutoEllipsis = True
        ' Equal red, green and blue values of 224 give a light grey background.
        lbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        lbl.BorderStyle = System.Windows.Forms.BorderStyle.None
        lbl.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        lbl.ForeColor = System.Drawing.SystemColors.ControlText
        lbl.Size = New System.Drawing.Size(436, 20)
        lbl.TextAlign = System.Drawing.ContentAlignment.BottomLeft

        Return lbl
    End Function
    ''' <summary>
    ''' Name labels use a pale cyan background, and their width comes from C_ComboBoxWidth so that
    ''' they line up with the combo boxes.
    ''' </summary>
    Protected Function CreateNmLabel() As Label
        Dim lbl As Label = CreateLabel()
        lbl.AutoEllipsis = True
        lbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        lbl.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        lbl.ForeColor = System.Drawing.SystemColors.ControlText
        lbl.Size = New System.Drawing.Size(C_ComboBoxWidth, 20)
        lbl.TextAlign = System.Drawing.ContentAlignment.BottomLeft

        Return lbl
    End Function
    ''' <summary>
    ''' This is the range separator between the From and To controls, narrowed to 30 pixels and
    ''' showing a wave dash.
    ''' </summary>
    Protected Function CreateからLabel() As Label
        Dim lbl As Label = CreateLabel()

        lbl.Text = "～"
        lbl.Size = New System.Drawing.Size(30, 28)
        lbl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Return lbl
    End Function
    ''' <summary>
    ''' Shared base for every label factory here. The derived factories start from these settings
    ''' and then override only what differs.
    ''' </summary>
    Private Function CreateLabel() As Label
        Dim lbl As Label = New Label

        lbl.BackColor = System.Drawing.Color.Transparent
        lbl.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        lbl.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        lbl.Size = New System.Drawing.Size(150, 28)
        lbl.TextAlign = System.Drawing.ContentAlignment.BottomRight
        ' Hidden by default, so a newly built row stays invisible until code elsewhere on the form
        ' sets Visible to True.
        lbl.Visible = False

        Return lbl
    End Function
End Class
