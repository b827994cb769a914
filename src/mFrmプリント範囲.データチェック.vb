' Checks and normalizes a form's date entry boxes and returns True only when every visible box
' passes. The checks run in a fixed order: year-month, date, then five numbered year-month-day
' pairs. Each step runs only while the result is still True, so the first bad box gets focus with
' its text selected, and later boxes are left untouched. Boxes that pass are rewritten in place to
' yyyy/MM or yyyy/MM/dd, so callers read normalized text from the controls afterwards. The
' NnsErrValueSh flag gates the whole check, and CntFP.cntsubFP_Disp(1) is called on every path
' before returning.
Option Strict Off
Option Explicit On

Partial Public Class mFrmプリント範囲
    Inherits System.Windows.Forms.Form

#Region "データチェック"
    ''' <summary>
    ''' Validation works by side effect on the text boxes: it fills blanks, reformats valid entries
    ''' and moves focus to the first invalid one, so calling it changes what the user sees even when
    ''' it returns True.
    ''' </summary>
    Private Function FncDateCheck2() As Boolean
        ' Starts True and flips to False at the first failure; every later block tests it, which
        ' is what stops checking after one error.
        Dim blnRtn As Boolean = True

        'フォルトを鳴らさなくする
        SelectNextControl(Me.ActiveControl, True, True, True, True)

        'エラーが発生する状態のとき、処理を行わない
        If NnsTextBox.NnsTextBox.NnsErrValueSh = False Then

            '設定終了日付がブランクなら０（年月日１～５は終了なしの99999999）をセット（設定終了日付は、ブランク可の為）
            '-----------------------------------------------------

            '年月
            If blnRtn = True Then
                ' A hidden box is skipped entirely, so its text is neither checked nor rewritten.
                If txt年月From.Visible = True Then

                    ' Year-month has no open-ended value; a blank becomes "0" and must still pass
                    ' the IsDate test below like any other entry.
                    If txt年月From.Text = Nothing Then : txt年月From.Text = "0" : End If
                    ' "/01" is appended so a year/month entry becomes a full date that IsDate and
                    ' CDate can parse; Format then drops the day again, so a one-digit month comes
                    ' back padded to two digits.
                    If IsDate(txt年月From.Text & "/01") = True Then
                        txt年月From.Text = Format(CDate(txt年月From.Text & "/01"), "yyyy/MM")
                    Else
                        ' Focus and selection let the user retype at once; setting blnRtn False
                        ' makes every remaining block skip.
                        txt年月From.Focus()
                        txt年月From.SelectAll()
                        blnRtn = False
                    End If
                End If

                If blnRtn = True Then
                    If txt年月To.Visible = True Then

                        If txt年月To.Text = Nothing Then : txt年月To.Text = "0" : End If
                        If IsDate(txt年月To.Text & "/01") = True Then
                            txt年月To.Text = Format(CDate(txt年月To.Text & "/01"), "yyyy/MM")
                        Else
                            txt年月To.Focus()
                            txt年月To.SelectAll()
                            blnRtn = False
                        End If
                    End If
                End If
            End If

            '日付
            If blnRtn = True Then
                If txt日付From.Visible = True Then

                    If txt日付From.Text = Nothing Then : txt日付From.Text = "0" : End If
                    ' Slashes are removed before the numeric test, so "0" and "0000/00/00" both
                    ' give 0. Unlike the numbered From boxes, zero is rejected here, so this start
                    ' date is required, and a blank (turned into "0" above) fails here.
                    If CInt(Replace(txt日付From.Text, "/", "")) = 0 Then
                        txt日付From.Focus()
                        txt日付From.SelectAll()
                        blnRtn = False
                    Else
                        If IsDate(txt日付From.Text) = True Then
                            txt日付From.Text = Format(CDate(txt日付From.Text), "yyyy/MM/dd")
                        Else
                            txt日付From.Focus()
                            txt日付From.SelectAll()
                            blnRtn = False
                        End If
                    End If
                End If
                If blnRtn = True Then
                    If txt日付To.Visible = True Then

                        If txt日付To.Text = Nothing Then : txt日付To.Text = "0" : End If
                        ' 99999999 is refused for this end, unlike the numbered To boxes. A blank,
                        ' set to "0" above, does not match this test and goes on to the IsDate
                        ' check.
                        If CInt(Replace(txt日付To.Text, "/", "")) = 99999999 Then
                            txt日付To.Focus()
                            txt日付To.SelectAll()
                            blnRtn = False
                        Else
                            If IsDate(txt日付To.Text) = True Then
                                txt日付To.Text = Format(CDate(txt日付To.Text), "yyyy/MM/dd")
                            Else
                                txt日付To.Focus()
                                txt日付To.SelectAll()
                                blnRtn = False
                            End If
                        End If
                    End If
                End If
            End If

            '年月日１
            If blnRtn = True Then
                If txt年月日From.Visible = True Then

                    If txt年月日From.Text = Nothing Then : txt年月日From.Text = "0" : End If
                    ' Zero is accepted as an open start and left as entered; for example
                    ' "0000/00/00" strips to "00000000", CInt gives 0, and the text is not
                    ' reformatted.
                    If CInt(Replace(txt年月日From.Text, "/", "")) = 0 Then
                    Else
                        ' Any nonzero start must be a real date, and it is rewritten with a
                        ' four-digit year and a two-digit month and day.
                        If IsDate(txt年月日From.Text) = True Then
                            txt年月日From.Text = Format(CDate(txt年月日From.Text), "yyyy/MM/dd")
                        Else
                            txt年月日From.Focus()
                            txt年月日From.SelectAll()
                            blnRtn = False
                        End If
                    End If
                End If
                If blnRtn = True Then
                    If txt年月日To.Visible = True Then

                        ' Unlike the From box, which defaults to "0", a blank end is filled with
                        ' the open-end value, so both blank boxes of a pair pass without a date.
                        If txt年月日To.Text = Nothing Then : txt年月日To.Text = "99999999" : End If
                        ' 99999999 is accepted unchanged as an open end, and a blank end becomes it.
                        If CInt(Replace(txt年月日To.Text, "/", "")) = 99999999 Then
                        Else

                            ' Only values other than 99999999 reach this test, so an end date that
                            ' was entered is still fully validated and reformatted.
                            If IsDate(txt年月日To.Text) = True Then
                                txt年月日To.Text = Format(CDate(txt年月日To.Text), "yyyy/MM/dd")
                            Else
                                txt年月日To.Focus()
                                txt年月日To.SelectAll()
                                blnRtn = False
                            End If
                        End If
                    End If
                End If
            End If


            '年月日２
            If blnRtn = True Then
                ' This block and the three after it repeat the 年月日１ rules with only the box names
                ' changed, so a rule change made in one pair has to be copied to the others to
                ' keep them consistent.
                If txt年月日２From.Visible = True Then

                    If txt年月日２From.Text = Nothing Then : txt年月日２From.Text = "0" : End If
                    If CInt(Replace(txt年月日２From.Text, "/", "")) = 0 Then
                    Else
                        If IsDate(txt年月日２From.Text) = True Then
                            txt年月日２From.Text = Format(CDate(txt年月日２From.Text), "yyyy/MM/dd")
                        Else
                            txt年月日２From.Focus()
                            txt年月日２From.SelectAll()
                            blnRtn = False
                        End If
                    End If
                End If
                If blnRtn = True Then
                    If txt年月日２To.Visible = True Then

                        ' The blank default here must stay equal to the number tested on the next
                        ' line, or a blank end would fall through to IsDate.
                        If txt年月日２To.Text = Nothing Then : txt年月日２To.Text = "99999999" : End If
                        ' Same rule: a blank end becomes 99999999, an accepted open end.
                        If CInt(Replace(txt年月日２To.Text, "/", "")) = 99999999 Then
                        Else

                            If IsDate(txt年月日２To.Text) = True Then
                                txt年月日２To.Text = Format(CDate(txt年月日２To.Text), "yyyy/MM/dd")
                            Else
                                txt年月日２To.Focus()
                                txt年月日２To.SelectAll()
                                blnRtn = False
                            End If
                        End If
                    End If
                End If
            End If


            '年月日３
            If blnRtn = True Then
                ' Same rule set as above: zero open start, blank start to "0", blank end to
                ' 99999999.
                If txt年月日３From.Visible = True Then

                    If txt年月日３From.Text = Nothing Then : txt年月日３From.Text = "0" : End If
                    If CInt(Replace(txt年月日３From.Text, "/", "")) = 0 Then
                    Else
                        If IsDate(txt年月日３From.Text) = True Then
                            txt年月日３From.Text = Format(CDate(txt年月日３From.Text), "yyyy/MM/dd")
                        Else
                            txt年月日３From.Focus()
                            txt年月日３From.SelectAll()
                            blnRtn = False
                        End If
                    End If
                End If
                If blnRtn = True Then
                    If txt年月日３To.Visible = True Then

                        If txt年月日３To.Text = Nothing Then : txt年月日３To.Text = "99999999" : End If
                        ' Same rule: a blank end becomes 99999999, an accepted open end.
                        If CInt(Replace(txt年月日３To.Text, "/", "")) = 99999999 Then
                        Else

                            If IsDate(txt年月日３To.Text) = True Then
                                txt年月日３To.Text = Format(CDate(txt年月日３To.Text), "yyyy/MM/dd")
                            Else
                                txt年月日３To.Focus()
                                txt年月日３To.SelectAll()
                                blnRtn = False
                            End If
                        End If
                    End If
                End If
            End If


            '年月日４
            If blnRtn = True Then
                ' Same rule set as above: zero open start, blank start to "0", blank end to
                ' 99999999.
                If txt年月日４From.Visible = True Then

                    If txt年月日４From.Text = Nothing Then : txt年月日４From.Text = "0" : End If
                    If CInt(Replace(txt年月日４From.Text, "/", "")) = 0 Then
                    Else
                        If IsDate(txt年月日４From.Text) = True Then
                            txt年月日４From.Text = Format(CDate(txt年月日４From.Text), "yyyy/MM/dd")
                        Else
                            txt年月日４From.Focus()
                            txt年月日４From.SelectAll()
                            blnRtn = False
                        End If
                    End If
                End If
                If blnRtn = True Then
                    If txt年月日４To.Visible = True Then

                        If txt年月日４To.Text = Nothing Then : txt年月日４To.Text = "99999999" : End If
                        ' Same rule: a blank end becomes 99999999, an accepted open end.
                        If CInt(Replace(txt年月日４To.Text, "/", "")) = 99999999 Then
                        Else

                            If IsDate(txt年月日４To.Text) = True Then
                                txt年月日４To.Text = Format(CDate(txt年月日４To.Text), "yyyy/MM/dd")
                            Else
                                txt年月日４To.Focus()
                                txt年月日４To.SelectAll()
                                blnRtn = False
                            End If
                        End If
                    End If
                End If
            End If

            '年月日５
            If blnRtn = True Then
                ' Last pair checked; since every block is guarded by blnRtn, an error in any
                ' earlier box means this pair is never looked at.
                If txt年月日５From.Visible = True Then

                    If txt年月日５From.Text = Nothing Then : txt年月日５From.Text = "0" : End If
                    If CInt(Replace(txt年月日５From.Text, "/", "")) = 0 Then
                    Else
                        If IsDate(txt年月日５From.Text) = True Then
                            txt年月日５From.Text = Format(CDate(txt年月日５From.Text), "yyyy/MM/dd")
                        Else
                            txt年月日５From.Focus()
                            txt年月日５From.SelectAll()
                            blnRtn = False
                        End If
                    End If
                End If
                If blnRtn = True Then
                    If txt年月日５To.Visible = True Then

                        ' Same open-end default as the other numbered pairs.
                        If txt年月日５To.Text = Nothing Then : txt年月日５To.Text = "99999999" : End If
                        ' Same rule: a blank end becomes 99999999, an accepted open end.
                        If CInt(Replace(txt年月日５To.Text, "/", "")) = 99999999 Then
                        Else

                            If IsDate(txt年月日５To.Text) = True Then
                                txt年月日５To.Text = Format(CDate(txt年月日５To.Text), "yyyy/MM/dd")
                            Else
                                txt年月日５To.Focus()
                                txt年月日５To.SelectAll()
                                blnRtn = False
                            End If
                        End If
                    End If
                End If
            End If

            ' One message covers every box; the box that failed is the one that received focus.
            If blnRtn = False Then
                MsgBox("日付入力を確認してください")
            End If

        Else
            ' When NnsErrValueSh is True, no box is checked or reformatted and no message is
            ' shown; the result is simply False.
            blnRtn = False
        End If

        ' Runs on every path (passed, failed, or skipped for the error state), after any focus
        ' change made by a failing box.
        CntFP.cntsubFP_Disp(1)

        ' True means every visible box passed and now holds its normalized text.
        Return blnRtn
    End Function

#End Region

End Class
