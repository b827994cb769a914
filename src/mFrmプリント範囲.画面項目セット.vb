Option Strict Off
Option Explicit On

Imports Oracle.DataAccess.Client

Partial Public Class mFrmプリント範囲
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lays out the print-range screen from the global item tables: one from/to row for each
    ''' configured entry in gudt項目Data, then up to three checkbox groups and three radio groups. It
    ''' positions, labels, pre-fills and shows controls. Apart from a few explicit hides it never
    ''' sets Visible to False, so any control it skips keeps the state it already had. It also
    ''' writes back into gudt項目Data, clearing mintToTxtFlag for several rows, and code that reads
    ''' the table afterwards sees those changes.
    ''' </summary>
    Public Sub sub画面項目セット処理()
        Dim i As Integer

        ' Element 0 is not a field row: it only carries the header text, with trailing spaces
        ' removed by RTrim. The array therefore needs at least one element, or this line throws
        ' before any row is laid out.
        gHeaderTitle = RTrim(gudt項目Data(0).mstrMemo1)

        ' Rows start at 1 because element 0 holds the header. The array position, not any value
        ' inside the row, picks the control set in the Select Case below, so reordering the table
        ' moves its data onto different controls. Positions above 30 match no Case and are passed
        ' over without notice, and a one-element array lays out no rows.
        For i = 1 To gudt項目Data.Length - 1
            ' A row is skipped when it is switched off or has no tab position. A mintIndex of 0
            ' would give the From box a TabIndex of -1, and WinForms rejects a negative TabIndex
            ' with an exception, so this test has to stay ahead of every TabIndex assignment
            ' below. Skipped rows are not touched at all: their controls are neither hidden nor
            ' cleared.
            If gudt項目Data(i).mintFlag = 0 Or gudt項目Data(i).mintIndex = 0 Then GoTo NextI

            ' Members written with a leading dot, such as .mstrName, .mintIndex, .mintPosX and
            ' .mintPosY, are read from row i through this With. The Cases also use the long form
            ' gudt項目Data(i) for the flags and the initial values. Both forms refer to row i of the
            ' same global table, so reading one or the other gives the same value.
            With gudt項目Data(i)
                ' Each Case lays out one fixed set of controls and mostly follows the same order:
                ' caption text, tab slots and TabStop, length and value limits, entry-line
                ' positions, second-line positions, cleared label texts, visibility, initial
                ' values, and finally the note or name labels. The Cases differ in which of these
                ' steps they leave out, in the format of the initial values, and in whether
                ' mintFlag values other than 1 are passed to a helper.
                Select Case i
                    Case 1
                        ' This repeats the test at the loop head. Inside every Case that starts
                        ' this way, mintFlag is therefore already non-zero. The later tests of
                        ' mintFlag = 1 only separate the value 1 from the other non-zero values,
                        ' and those other values choose the single-value or helper path on the
                        ' rows that have one.
                        If gudt項目Data(i).mintFlag = 0 Then GoTo NextI
                        ' The caption is written before anything else and always comes from
                        ' mstrName. This holds whichever mode the row ends in: range, single
                        ' value, helper, or fixed store. The caption text is therefore set even on
                        ' paths where this Case shows nothing but the caption.
                        lbl店舗.Text = .mstrName
                        ' Each row owns two consecutive tab slots: From gets 2n - 1 and To gets
                        ' 2n. So mintIndex 1 gives 1 and 2, and mintIndex 3 gives 5 and 6. Rows
                        ' therefore tab in mintIndex order, whatever their order in the table or
                        ' on screen, and two rows with the same mintIndex share slots. TabStop
                        ' takes mintTabStop through the implicit conversion that Option Strict Off
                        ' allows; for a numeric setting, 0 means False and any other number means
                        ' True.
                        txt店舗From.TabIndex = .mintIndex * 2 - 1 : txt店舗From.TabStop = .mintTabStop
                        txt店舗To.TabIndex = .mintIndex * 2 : txt店舗To.TabStop = .mintTabStop
                        txt店舗From.NnsMaxByte = .mintNnsMaxByte
                        txt店舗To.NnsMaxByte = .mintNnsMaxByte
                        ' MaxLength and NnsMaxByte take the same count, so the character limit and
                        ' the digit limit move together. The From and To boxes of a row always get
                        ' identical limits.
                        txt店舗From.MaxLength = .mintNnsMaxByte
                        txt店舗To.MaxLength = .mintNnsMaxByte
                        ' The upper limit is the largest number that fits in mintNnsMaxByte
                        ' digits: 4 gives 10 ^ 4 - 1 = 9999, and 0 gives 0. The power is computed
                        ' as a Double and converted to the property's type without a range check.
                        txt店舗From.NnsMaxValue = 10 ^ (.mintNnsMaxByte) - 1
                        txt店舗To.NnsMaxValue = 10 ^ (.mintNnsMaxByte) - 1
                        ' Every control on the entry row shares mintPosY. Across the row, the
                        ' caption sits at mintPosX and the rest at fixed offsets from it: From at
                        ' C_Left_A, its combo at C_Left_B, the から label at C_Left_C, To at
                        ' C_Left_D and its combo at C_Left_E. Moving a row only needs its mintPosX
                        ' and mintPosY changed in the table.
                        lbl店舗.Top = .mintPosY
                        txt店舗From.Top = .mintPosY
                        cbo店舗From.Top = .mintPosY
                        lbl店舗から.Top = .mintPosY
                        txt店舗To.Top = .mintPosY
                        cbo店舗To.Top = .mintPosY
                        lbl店舗.Left = .mintPosX
                        txt店舗From.Left = .mintPosX + C_Left_A
                        cbo店舗From.Left = .mintPosX + C_Left_B
                        lbl店舗から.Left = .mintPosX + C_Left_C
                        txt店舗To.Left = .mintPosX + C_Left_D
                        cbo店舗To.Left = .mintPosX + C_Left_E

                        ' The second line of every row sits a fixed 28 below mintPosY, so a row
                        ' with mintPosY 100 puts its name and note labels at Top 128. If two rows
                        ' have mintPosY values 28 or less apart, the upper row's second line lands
                        ' at or below the lower row's entry line. The table must keep rows far
                        ' enough apart for that.
                        lbl店舗NmFrom.Top = .mintPosY + 28
                        lbl店舗NmTo.Top = .mintPosY + 28
                        lbl店舗Note.Top = .mintPosY + 28

                        ' The From name label takes the From box's offset C_Left_A, and the To
                        ' name label takes the To box's offset C_Left_D. Each name label therefore
                        ' sits straight under its own entry box, 28 lower. Changing one of these
                        ' offsets moves that label away from its box.
                        lbl店舗NmFrom.Left = .mintPosX + C_Left_A
                        lbl店舗NmTo.Left = .mintPosX + C_Left_D
                        ' The note label takes the same spot as the From name label. That is why
                        ' the note path shows one or the other and never both.
                        lbl店舗Note.Left = .mintPosX + C_Left_A

                        ' The texts are cleared before any visibility decision, so a row shown
                        ' without a note or a name starts empty instead of keeping text from an
                        ' earlier layout.
                        lbl店舗NmFrom.Text = ""
                        lbl店舗NmTo.Text = ""
                        lbl店舗Note.Text = ""
                        ' The caption, the From box and the From combo are shown on every path
                        ' through the store row, including single-value mode and the fixed-store
                        ' case. They are shown before either mintToTxtFlag or gintIni処理店舗 is read,
                        ' so no later branch in this Case has to show them again.
                        lbl店舗.Visible = True
                        txt店舗From.Visible = True
                        cbo店舗From.Visible = True
                        ' NmFrom is made visible here, before the note flag is read. When the flag
                        ' is C_NOTE_HUYOU neither branch below runs, so on the store row the From
                        ' name label stays shown, unlike most other rows. Only the C_NOTE_MEI
                        ' branch hides it again.
                        lbl店舗NmFrom.Visible = True
                        ' With C_NOTE_MEI the note text replaces both name labels on the second
                        ' line.
                        If gudt項目Data(i).mintNoteFlag = C_NOTE_MEI Then
                            lbl店舗Note.Visible = True
                            lbl店舗Note.Text = gudt項目Data(i).mstrNoteContents
                            lbl店舗NmFrom.Visible = False
                            lbl店舗NmTo.Visible = False

                        ElseIf gudt項目Data(i).mintNoteFlag <> C_NOTE_HUYOU Then
                            ' NmFrom was already shown before the note test, so this assignment
                            ' changes nothing. What this branch adds is the To name label, and
                            ' only when mintToTxtFlag still reads 1 at this point.
                            lbl店舗NmFrom.Visible = True
                            ' NmTo is decided from mintToTxtFlag as it stands now. The reset to 0
                            ' further down runs after this, so a row that drops to single-value
                            ' mode may already have NmTo showing at that point.
                            If gudt項目Data(i).mintToTxtFlag = 1 Then
                                lbl店舗NmTo.Visible = True
                            End If
                        End If
                        ' 99999 leaves the store row open for entry, and the from/to setup depends
                        ' on the item flags. Any other value pins both boxes to that one store and
                        ' locks the From side.
                        If gintIni処理店舗 = 99999 Then
                            ' A real range needs both flags at 1. In every other case the row
                            ' drops to single-value mode, and the rest of its setup is left to
                            ' Sub画面項目セット店舗_Sub. The initial values from the table are not written
                            ' on that path.
                            If gudt項目Data(i).mintFlag = 1 And gudt項目Data(i).mintToTxtFlag = 1 Then
                                ' The から label, the To box and the To combo are made visible only
                                ' on this path of the store row. In single-value mode and with a
                                ' fixed store they keep whatever visibility they already had, so a
                                ' screen reused after a range layout may still show them.
                                lbl店舗から.Visible = True
                                txt店舗To.Visible = True
                                cbo店舗To.Visible = True
                                ' "####0" prints the number with no padding but always at least
                                ' one digit. 42 gives "42" and 0 gives "0", so a zero initial
                                ' value shows as 0 rather than as an empty box.
                                txt店舗From.Text = Format(gudt項目Data(i).mlngInitFrom, "####0")
                                txt店舗To.Text = Format(gudt項目Data(i).mlngInitTo, "####0")
                            Else
                                ' This writes into the global table itself, so from here on
                                ' anything that reads this row's mintToTxtFlag sees 0. That
                                ' includes the call below if it reads the flag. The clear has to
                                ' stay before the call for that to hold.
                                gudt項目Data(i).mintToTxtFlag = 0
                                ' The helper call is the last statement for this row on this path,
                                ' so nothing later in this Case overrides what it sets on the
                                ' store controls. The fixed-store lock lives in the other branch
                                ' of the outer test and never runs here.
                                Call Sub画面項目セット店舗_Sub()
                            End If
                        Else
                            ' Both boxes get the same store, so the range covers exactly that
                            ' store: 12 gives "12" in From and "12" in To. The To box is filled
                            ' here but is not made visible by this method on this path.
                            txt店舗From.Text = Format(gintIni処理店舗, "####0")
                            txt店舗To.Text = Format(gintIni処理店舗, "####0")
                            ' Inside this Else branch the value can never be 99999, so the lock
                            ' below always applies whenever a fixed store is configured.
                            If gintIni処理店舗 <> 99999 Then
                                ' Only the From side is disabled. txt店舗To and cbo店舗To keep their
                                ' Enabled state, while both boxes hold the same store number
                                ' written just above. Nothing in this Case enables From again, so
                                ' a later layout with 99999 would find From still disabled unless
                                ' other code enables it.
                                txt店舗From.Enabled = False
                                cbo店舗From.Enabled = False
                                ' This hide must stay after the note block above, which may
                                ' already have shown NmTo. If it were placed earlier, that block
                                ' would undo it.
                                lbl店舗NmTo.Visible = False
                            End If
                        End If
                    Case 2
                        If gudt項目Data(i).mintFlag = 0 Then GoTo NextI

                        ' On the year-month row, From and its combo are shown for any non-zero
                        ' mintFlag. This row has no separate single-value path for mintFlag values
                        ' other than 1, unlike the store or department rows.
                        lbl年月.Text = .mstrName
                        ' With mintIndex 2 this row takes tab slots 3 and 4. A row with mintIndex
                        ' 1, which holds slots 1 and 2, therefore comes directly before it when
                        ' the user tabs through the form.
                        txt年月From.TabIndex = .mintIndex * 2 - 1 : txt年月From.TabStop = .mintTabStop
                        txt年月To.TabIndex = .mintIndex * 2 : txt年月To.TabStop = .mintTabStop
                        txt年月From.NnsMaxByte = .mintNnsMaxByte
                        ' Text written with the "0000/00" format carries a slash. A six-digit
                        ' value therefore fills seven characters, one more than the MaxLength of 6
                        ' that a mintNnsMaxByte of 6 sets on these boxes.
                        txt年月From.MaxLength = .mintNnsMaxByte
                        txt年月To.NnsMaxByte = .mintNnsMaxByte
                        txt年月To.MaxLength = .mintNnsMaxByte
                        ' For mintNnsMaxByte 6 the limit is 10 ^ 6 - 1 = 999999, the largest
                        ' number with six digits. The same limit goes to the To box on the next
                        ' line.
                        txt年月From.NnsMaxValue = 10 ^ (.mintNnsMaxByte) - 1
                        txt年月To.NnsMaxValue = 10 ^ (.mintNnsMaxByte) - 1
                        ' This row uses the same offsets C_Left_A to C_Left_E as the other rows.
                        ' Rows that share a mintPosX therefore line up column by column: every
                        ' caption, every From box, every から label and every To box.
                        lbl年月.Top = .mintPosY
                        txt年月From.Top = .mintPosY
                        cbo年月From.Top = .mintPosY
                        lbl年月から.Top = .mintPosY
                        txt年月To.Top = .mintPosY
                        cbo年月To.Top = .mintPosY
                        lbl年月.Left = .mintPosX
                        txt年月From.Left = .mintPosX + C_Left_A
                        cbo年月From.Left = .mintPosX + C_Left_B
                        lbl年月から.Left = .mintPosX + C_Left_C
                        txt年月To.Left = .mintPosX + C_Left_D
                        cbo年月To.Left = .mintPosX + C_Left_E

                        lbl年月NmFrom.Top = .mintPosY + 28
                        lbl年月NmTo.Top = .mintPosY + 28
                        lbl年月Note.Top = .mintPosY + 28

                        lbl年月NmFrom.Left = .mintPosX + C_Left_A
                        lbl年月NmTo.Left = .mintPosX + C_Left_D
                        lbl年月Note.Left = .mintPosX + C_Left_A

                        lbl年月NmFrom.Text = ""
                        lbl年月NmTo.Text = ""
                        lbl年月Note.Text = ""
                        lbl年月.Visible = True
                        txt年月From.Visible = True
                        cbo年月From.Visible = True
                        ' Only the range form fills To. In single-value mode just From gets an
                        ' initial value, and the To box keeps its previous text.
                        If gudt項目Data(i).mintToTxtFlag = 1 Then
                            lbl年月から.Visible = True
                            txt年月To.Visible = True
                            cbo年月To.Visible = True
                            ' "0000/00" pads to six digits and puts a slash before the last two.
                            ' 123456 becomes "1234/56", and 5 becomes "0000/05". A longer number
                            ' keeps its extra digits in the first group.
                            txt年月From.Text = Format(gudt項目Data(i).mlngInitFrom, "0000/00")
                            txt年月To.Text = Format(gudt項目Data(i).mlngInitTo, "0000/00")
                        Else
                            ' On this branch the から label, the To box and the To combo are not
                            ' touched at all. They keep the visibility and text that an earlier
                            ' layout gave them.
                            txt年月From.Text = Format(gudt項目Data(i).mlngInitFrom, "0000/00")
                        End If
                        ' This first check hides only NmFrom. The nested check below repeats the
                        ' note setup and also hides NmTo, whenever C_NOTE_MEI differs from
                        ' C_NOTE_HUYOU.
                        If gudt項目Data(i).mintNoteFlag = C_NOTE_MEI Then
                            lbl年月Note.Visible = True
                            lbl年月Note.Text = gudt項目Data(i).mstrNoteContents
                            lbl年月NmFrom.Visible = False
                        End If
                        ' The note path hides both name labels. Otherwise NmFrom is shown, and
                        ' NmTo only on a range row. C_NOTE_HUYOU leaves all three labels as they
                        ' were.
                        If gudt項目Data(i).mintNoteFlag <> C_NOTE_HUYOU Then
                            If gudt項目Data(i).mintNoteFlag = C_NOTE_MEI Then
                                lbl年月Note.Visible = True
                                lbl年月Note.Text = gudt項目Data(i).mstrNoteContents
                                lbl年月NmFrom.Visible = False
                                lbl年月NmTo.Visible = False

                            Else
                                ' Here only visibility is decided. The name labels appear with the
                                ' empty text set above, because this method writes no other text
                                ' into them.
                                lbl年月NmFrom.Visible = True
                                If gudt項目Data(i).mintToTxtFlag = 1 Then
                                    lbl年月NmTo.Visible = True
                                End If
                            End If
                        End If
                    Case 3
                        If gudt項目Data(i).mintFlag = 0 Then GoTo NextI

                        ' The date row follows the same layout and note rules as the year-month
                        ' row. Only the display format of the initial values differs.
                        lbl日付.Text = .mstrName
                        ' With mintIndex 3 the date row takes slots 5 and 6, so it follows a row
                        ' with mintIndex 2 in tab order.
                        txt日付From.TabIndex = .mintIndex * 2 - 1 : txt日付From.TabStop = .mintTabStop
                        txt日付To.TabIndex = .mintIndex * 2 : txt日付To.TabStop = .mintTabStop
                        txt日付From.NnsMaxByte = .mintNnsMaxByte
                        txt日付From.MaxLength = .mintNnsMaxByte
                        txt日付To.NnsMaxByte = .mintNnsMaxByte
                        txt日付To.MaxLength = .mintNnsMaxByte
                        ' An eight-digit value with mintNnsMaxByte 8 gets the limit 10 ^ 8 - 1 =
                        ' 99999999. The same limit goes to To on the next line.
                        txt日付From.NnsMaxValue = 10 ^ (.mintNnsMaxByte) - 1
                        txt日付To.NnsMaxValue = 10 ^ (.mintNnsMaxByte) - 1

                        lbl日付.Top = .mintPosY
                        txt日付From.Top = .mintPosY
                        cbo日付From.Top = .mintPosY
                        lbl日付から.Top = .mintPosY
                        txt日付To.Top = .mintPosY
                        cbo日付To.Top = .mintPosY
                        lbl日付.Left = .mintPosX
                        txt日付From.Left = .mintPosX + C_Left_A
                        cbo日付From.Left = .mintPosX + C_Left_B
                        lbl日付から.Left = .mintPosX + C_Left_C
                        txt日付To.Left = .mintPosX + C_Left_D
                        cbo日付To.Left = .mintPosX + C_Left_E

                        lbl日付NmFrom.Top = .mintPosY + 28
                        lbl日付NmTo.Top = .mintPosY + 28
                        lbl日付Note.Top = .mintPosY + 28

                        lbl日付NmFrom.Left = .mintPosX + C_Left_A
                        lbl日付NmTo.Left = .mintPosX + C_Left_D
                        lbl日付Note.Left = .mintPosX + C_Left_A

                        lbl日付NmFrom.Text = ""
                        lbl日付NmTo.Text = ""
                        lbl日付Note.Text = ""
                        lbl日付.Visible = True
                        txt日付From.Visible = True
                        cbo日付From.Visible = True
                        ' Range or single value is decided here from mintToTxtFlag alone. Unlike
                        ' the store row, this row never compares mintFlag with 1, so any non-zero
                        ' mintFlag combined with mintToTxtFlag 1 gives a range.
                        If gudt項目Data(i).mintToTxtFlag = 1 Then
                            lbl日付から.Visible = True
                            txt日付To.Visible = True
                            cbo日付To.Visible = True
                            ' "0000/00/00" pads to eight digits and puts slashes before the last
                            ' four and the last two digits. 12345678 becomes "1234/56/78", and 0
                            ' becomes "0000/00/00". The slashes are literal characters, so the
                            ' text is two characters longer than the number of digits.
                            txt日付From.Text = Format(gudt項目Data(i).mlngInitFrom, "0000/00/00")
                            txt日付To.Text = Format(gudt項目Data(i).mlngInitTo, "0000/00/00")
                        Else
                            ' In single-value mode only From is written, in the same date format:
                            ' 7 gives "0000/00/07", with the zero padding filling the first six
                            ' digits.
                            txt日付From.Text = Format(gudt項目Data(i).mlngInitFrom, "0000/00/00")

                        End If
                        If gudt項目Data(i).mintNoteFlag = C_NOTE_MEI Then
                            lbl日付Note.Visible = True
                            lbl日付Note.Text = gudt項目Data(i).mstrNoteContents
                            lbl日付NmFrom.Visible = False
                        End If
                        If gudt項目Data(i).mintNoteFlag <> C_NOTE_HUYOU Then
                            If gudt項目Data(i).mintNoteFlag = C_NOTE_MEI Then
                                lbl日付Note.Visible = True
                                lbl日付Note.Text = gudt項目Data(i).mstrNoteContents
                                lbl日付NmFrom.Visible = False
                                lbl日付NmTo.Visible = False

                            Else
                                lbl日付NmFrom.Visible = True
                                If gudt項目Data(i).mintToTxtFlag = 1 Then
                                    lbl日付NmTo.Visible = True
                                End If
                            End If
                        End If
                    Case 4
                        If gudt項目Data(i).mintFlag = 0 Then GoTo NextI

                        ' The large-category row has no single-value path: any non-zero mintFlag
                        ' shows From and its combo, in the same way as the date rows.
                        lbl大分類.Text = .mstrName
                        ' With mintIndex 4, From would get slot 7 and To slot 8, whatever the
                        ' row's position on screen. Tab order follows mintIndex, not mintPosY.
                        txt大分類From.TabIndex = .mintIndex * 2 - 1 : txt大分類From.TabStop = .mintTabStop
                        txt大分類To.TabIndex = .mintIndex * 2 : txt大分類To.TabStop = .mintTabStop
                        txt大分類From.NnsMaxByte = .mintNnsMaxByte
                        txt大分類To.NnsMaxByte = .mintNnsMaxByte
                        txt大分類From.MaxLength = .mintNnsMaxByte
                        txt大分類To.MaxLength = .mintNnsMaxByte
                        ' mintNnsMaxByte 3 gives 10 ^ 3 - 1 = 999 for both boxes. A longer or
                        ' larger code needs a larger mintNnsMaxByte in the table.
                        txt大分類From.NnsMaxValue = 10 ^ (.mintNnsMaxByte) - 1
                        txt大分類To.NnsMaxValue = 10 ^ (.mintNnsMaxByte) - 1

                        lbl大分類.Top = .mintPosY
                        txt大分類From.Top = .mintPosY
                        cbo大分類From.Top = .mintPosY
                        lbl大分類から.Top = .mintPosY
                        txt大分類To.Top = .mintPosY
                        cbo大分類To.Top = .mintPosY
                        lbl大分類.Left = .mintPosX
                        txt大分類From.Left = .mintPosX + C_Left_A
                        cbo大分類From.Left = .mintPosX + C_Left_B
                        lbl大分類から.Left = .mintPosX + C_Left_C
                        txt大分類To.Left = .mintPosX + C_Left_D
                        cbo大分類To.Left = .mintPosX + C_Left_E

                        lbl大分類NmFrom.Top = .mintPosY + 28
                        lbl大分類NmTo.Top = .mintPosY + 28
                        lbl大分類Note.Top = .mintPosY + 28

                        lbl大分類NmFrom.Left = .mintPosX + C_Left_A
                        lbl大分類NmTo.Left = .mintPosX + C_Left_D
                        lbl大分類Note.Left = .mintPosX + C_Left_A

                        lbl大分類NmFrom.Text = ""
                        lbl大分類NmTo.Text = ""
                        lbl大分類Note.Text = ""
                        lbl大分類.Visible = True
                        txt大分類From.Visible = True
                        cbo大分類From.Visible = True
                        If gudt項目Data(i).mintToTxtFlag = 1 Then
                            lbl大分類から.Visible = True
                            txt大分類To.Visible = True
                            cbo大分類To.Visible = True
                            ' "###0" prints with no padding: 305 gives "305" and 0 gives "0". A
                            ' negative value keeps its sign, so -3 gives "-3".
                            txt大分類From.Text = Format(gudt項目Data(i).mlngInitFrom, "###0")
                            txt大分類To.Text = Format(gudt項目Data(i).mlngInitTo, "###0")
                        Else
                            txt大分類From.Text = Format(gudt項目Data(i).mlngInitFrom, "###0")
                        End If
                        ' Either the note label or the name labels are shown. Unlike the
                        ' year-month and date rows, this path does not hide the name labels
                        ' explicitly; they are simply not made visible here.
                        If gudt項目Data(i).mintNoteFlag <> C_NOTE_HUYOU Then
                            If gudt項目Data(i).mintNoteFlag = C_NOTE_MEI Then
                                lbl大分類Note.Visible = True
                                lbl大分類Note.Text = gudt項目Data(i).mstrNoteContents
                                lbl大分類NmFrom.Visible = False
                                lbl大分類NmTo.Visible = False

                            Else
                                ' On the name-label path NmFrom is always shown, and NmTo only on
                                ' a range row. This matches what the To side shows above, so a
                                ' single-value row never shows a To name label from this branch.
                                lbl大分類NmFrom.Visible = True
                                If gudt項目Data(i).mintToTxtFlag = 1 Then
                                    lbl大分類NmTo.Visible = True
                                End If
                            End If
                        End If
                    Case 5
                        If gudt項目Data(i).mintFlag = 0 Then GoTo NextI

                        ' The category row is laid out exactly like the large-category row, with
                        ' the same "###0" format for its initial values.
                        lbl分類.Text = .mstrName
                        ' With mintIndex 5 this row would take slots 9 and 10, placing it after a
                        ' row with mintIndex 4.
                        txt分類From.TabIndex = .mintIndex * 2 - 1 : txt分類From.TabStop = .mintTabStop
                        txt分類To.TabIndex = .mintIndex * 2 : txt分類To.TabStop = .mintTabStop
                        txt分類From.NnsMaxByte = .mintNnsMaxByte
                        txt分類To.NnsMaxByte = .mintNnsMaxByte
                        txt分類From.MaxLength = .mintNnsMaxByte
                        txt分類To.MaxLength = .mintNnsMaxByte
                        txt分類From.NnsMaxValue = 10 ^ (.mintNnsMaxByte) - 1
                        txt分類To.NnsMaxValue = 10 ^ (.mintNnsMaxByte) - 1

                        lbl分類.Top = .mintPosY
                        txt分類From.Top = .mintPosY
                        cbo分類From.Top = .mintPosY
                        lbl分類から.Top = .mintPosY
                        txt分類To.Top = .mintPosY
                        cbo分類To.Top = .mintPosY
                        lbl分類.Left = .mintPosX
                        txt分類From.Left = .mintPosX + C_Left_A
                        cbo分類From.Left = .mintPosX + C_Left_B
                        lbl分類から.Left = .mintPosX + C_Left_C
                        txt分類To.Left = .mintPosX + C_Left_D
                        cbo分類To.Left = .mintPosX + C_Left_E

                        lbl分類NmFrom.Top = .mintPosY + 28
                        lbl分類NmTo.Top = .mintPosY + 28
                        lbl分類Note.Top = .mintPosY + 28

                        lbl分類NmFrom.Left = .mintPosX + C_Left_A
                        lbl分類NmTo.Left = .mintPosX + C_Left_D
                        lbl分類Note.Left = .mintPosX + C_Left_A

                        lbl分類NmFrom.Text = ""
                        lbl分類NmTo.Text = ""
                        lbl分類Note.Text = ""
                        lbl分類.Visible = True
                        txt分類From.Visible = True
                        cbo分類From.Visible = True
                        If gudt項目Data(i).mintToTxtFlag = 1 Then
                            lbl分類から.Visible = True
                            txt分類To.Visible = True
                            cbo分類To.Visible = True
                            txt分類From.Text = Format(gudt項目Data(i).mlngInitFrom, "###0")
                            txt分類To.Text = Format(gudt項目Data(i).mlngInitTo, "###0")
                        Else
                            ' Single-value mode uses the same "###0" format as range mode.
                            ' Changing mintToTxtFlag therefore changes only which boxes are
                            ' filled, not how the From text looks.
                            txt分類From.Text = Format(gudt項目Data(i).mlngInitFrom, "###0")

                        End If
                        If gudt項目Data(i).mintNoteFlag <> C_NOTE_HUYOU Then
                            If gudt項目Data(i).mintNoteFlag = C_NOTE_MEI Then
                                lbl分類Note.Visible = True
                                lbl分類Note.Text = gudt項目Data(i).mstrNoteContents
                                lbl分類NmFrom.Visible = False
                                lbl分類NmTo.Visible = False

                            Else
                                lbl分類NmFrom.Visible = True
                                If gudt項目Data(i).mintToTxtFlag = 1 Then
                                    lbl分類NmTo.Visible = True
                                End If
                            End If
                        End If
                    Case 6
                        If gudt項目Data(i).mintFlag = 0 Then GoTo NextI

                        lbl部門.Text = .mstrName
                        ' From takes the odd slot 2n - 1: mintIndex 6 gives 11 here and 12 for To
                        ' two lines below. The free-entry box on the next line gets 11 as well.
                        txt部門From.TabIndex = .mintIndex * 2 - 1
                        ' The free-entry box takes the same tab slot and the same spot as From, so
                        ' the two sit on top of each other. The mintFlag 1 path below shows only
                        ' From.
                        txt部門Free.TabIndex = .mintIndex * 2 - 1
                        ' Only From and To receive mintTabStop. txt部門Free gets a tab slot, but its
                        ' TabStop is left as it was.
                        txt部門From.TabStop = .mintTabStop
                        txt部門To.TabIndex = .mintIndex * 2 : txt部門To.TabStop = .mintTabStop
                        ' The length and value limits go to From and To only. txt部門Free receives
                        ' none of them here and keeps whatever limits it already had.
                        txt部門From.NnsMaxByte = .mintNnsMaxByte
                        txt部門To.NnsMaxByte = .mintNnsMaxByte
                        txt部門From.MaxLength = .mintNnsMaxByte
                        txt部門To.MaxLength = .mintNnsMaxByte
                        txt部門From.NnsMaxValue = 10 ^ (.mintNnsMaxByte) - 1
                        txt部門To.NnsMaxValue = 10 ^ (.mintNnsMaxByte) - 1
                        lbl部門.Top = .mintPosY
                        txt部門From.Top = .mintPosY
                        cbo部門From.Top = .mintPosY
                        lbl部門から.Top = .mintPosY
                        txt部門To.Top = .mintPosY
                        cbo部門To.Top = .mintPosY
                        ' txt部門Free is moved onto the row's line and to From's left edge on both
                        ' mintFlag paths, even though this method never makes it visible.
                        txt部門Free.Top = .mintPosY
                        lbl部門.Left = .mintPosX
                        txt部門From.Left = .mintPosX + C_Left_A
                        cbo部門From.Left = .mintPosX + C_Left_B
                        lbl部門から.Left = .mintPosX + C_Left_C
                        txt部門To.Left = .mintPosX + C_Left_D
                        cbo部門To.Left = .mintPosX + C_Left_E
                        txt部門Free.Left = .mintPosX + C_Left_A
                        lbl部門NmFrom.Top = .mintPosY + 28
                        lbl部門NmTo.Top = .mintPosY + 28
                        lbl部門Note.Top = .mintPosY + 28

                        lbl部門NmFrom.Left = .mintPosX + C_Left_A
                        lbl部門NmTo.Left = .mintPosX + C_Left_D
                        lbl部門Note.Left = .mintPosX + C_Left_A

                        lbl部門NmFrom.Text = ""
                        lbl部門NmTo.Text = ""
                        lbl部門Note.Text = ""
                        ' Only the caption is shown before the mintFlag test. Every other control
                        ' on the row waits for that test, so on the helper path the caption is the
                        ' only thing this Case shows.
                        lbl部門.Visible = True
                        ' mintFlag 1 is the normal from/to entry. Any other non-zero value clears
                        ' the range flag and hands the row to Sub画面項目セット部門_Sub. On that path From,
                        ' To and their combos are not made visible here.
                        If gudt項目Data(i).mintFlag = 1 Then
                            txt部門From.Visible = True
                            cbo部門From.Visible = True
                            If gudt項目Data(i).mintToTxtFlag = 1 Then
                                lbl部門から.Visible = True
                                txt部門To.Visible = True
                                cbo部門To.Visible = True
                                txt部門From.Text = Format(gudt項目Data(i).mlngInitFrom, "###0")
                                txt部門To.Text = Format(gudt項目Data(i).mlngInitTo, "###0")
                            Else
                                txt部門From.Text = Format(gudt項目Data(i).mlngInitFrom, "###0")

                            End If
                            If gudt項目Data(i).mintNoteFlag <> C_NOTE_HUYOU Then
                                If gudt項目Data(i).mintNoteFlag = C_NOTE_MEI Then
                                    ' On this note path the name labels are not hidden, unlike on
                                    ' the store row. They keep the visibility they had before, but
                                    ' their text was already cleared above.
                                    lbl部門Note.Visible = True
                                    lbl部門Note.Text = gudt項目Data(i).mstrNoteContents
                                Else
                                    lbl部門NmFrom.Visible = True
                                    If gudt項目Data(i).mintToTxtFlag = 1 Then
                                        lbl部門NmTo.Visible = True
                                    End If
                                End If
                            End If
                        Else
                            ' The cleared flag is stored in the global table, so every later
                            ' reader of this row treats it as single-value, whatever the table
                            ' first asked for. A second layout pass would find 0 here as well.
                            gudt項目Data(i).mintToTxtFlag = 0
                            ' On this path this Case shows only the caption. From, To, their
                            ' combos and the second-line labels get no visibility here, and the
                            ' helper handles the rest of the row.
                            Call Sub画面項目セット部門_Sub()
                        End If

                    Case 7
                        If gudt項目Data(i).mintFlag = 0 Then GoTo NextI

                        lbl仕入先.Text = .mstrName
                        ' The supplier row follows the department pattern. The free-entry box
                        ' shares From's tab slot and spot, and mintFlag values other than 1 go to
                        ' Sub画面項目セット仕入先_Sub with the range flag cleared.
                        txt仕入先From.TabIndex = .mintIndex * 2 - 1 : txt仕入先Free.TabIndex = .mintIndex * 2 - 1
                        ' As on the department row, TabStop goes to From and To only, and
                        ' txt仕入先Free keeps its own setting.
                        txt仕入先From.TabStop = .mintTabStop
                        txt仕入先To.TabIndex = .mintIndex * 2 : txt仕入先To.TabStop = .mintTabStop
                        txt仕入先From.NnsMaxByte = .mintNnsMaxByte
                        txt仕入先To.NnsMaxByte = .mintNnsMaxByte
                        txt仕入先From.MaxLength = .mintNnsMaxByte
                        txt仕入先To.MaxLength = .mintNnsMaxByte
                        txt仕入先From.NnsMaxValue = 10 ^ (.mintNnsMaxByte) - 1
                        txt仕入先To.NnsMaxValue = 10 ^ (.mintNnsMaxByte) - 1
                        lbl仕入先.Top = .mintPosY

                        txt仕入先From.Top = .mintPosY
                        txt仕入先Free.Top = .mintPosY
                        ' VB identifiers ignore case, so cbo仕入先from and a spelling ending in From
                        ' name the same control. Both spellings compile to the same member.
                        cbo仕入先from.Top = .mintPosY
                        lbl仕入先から.Top = .mintPosY
                        txt仕入先To.Top = .mintPosY
                        cbo仕入先To.Top = .mintPosY
                        lbl仕入先.Left = .mintPosX
                        txt仕入先From.Left = .mintPosX + C_Left_A
                        txt仕入先Free.Left = .mintPosX + C_Left_A
                        cbo仕入先from.Left = .mintPosX + C_Left_B
                        lbl仕入先から.Left = .mintPosX + C_Left_C
                        txt仕入先To.Left = .mintPosX + C_Left_D
                        cbo仕入先To.Left = .mintPosX + C_Left_E
                        lbl仕入先NmFrom.Top = .mintPosY + 28
                        lbl仕入先NmTo.Top = .mintPosY + 28
                        lbl仕入先Note.Top = .mintPosY + 28

                        lbl仕入先NmFrom.Left = .mintPosX + C_Left_A
                        lbl仕入先NmTo.Left = .mintPosX + C_Left_D
                        lbl仕入先Note.Left = .mintPosX + C_Left_A

                        lbl仕入先NmFrom.Text = ""
                        lbl仕入先NmTo.Text = ""
                        lbl仕入先Note.Text = ""
                        lbl仕入先.Visible = True
                        If gudt項目Data(i).mintFlag = 1 Then
                            txt仕入先From.Visible = True
                            cbo仕入先from.Visible = True
                            If gudt項目Data(i).mintToTxtFlag = 1 Then
                                lbl仕入先から.Visible = True
                                txt仕入先To.Visible = True
                                cbo仕入先To.Visible = True
                                ' "#####0" prints the value with no padding, and 0 still shows as
                                ' "0".
                                txt仕入先From.Text = Format(gudt項目Data(i).mlngInitFrom, "#####0")
                                txt仕入先To.Text = Format(gudt項目Data(i).mlngInitTo, "#####0")
                            Else
                                ' In single-value mode only From is filled, using the same
                                ' "#####0" format as the range path: 1234 gives "1234".
                                txt仕入先From.Text = Format(gudt項目Data(i).mlngInitFrom, "#####0")

                            End If
                            If gudt項目Data(i).mintNoteFlag <> C_NOTE_HUYOU Then
                                If gudt項目Data(i).mintNoteFlag = C_NOTE_MEI Then
                                    lbl仕入先Note.Visible = True
                                    ' As on the department row, the note path here does not hide
                                    ' the name labels. They keep their earlier visibility, with
                                    ' the empty text set above.
                                    lbl仕入先Note.Text = gudt項目Data(i).mstrNoteContents

                                Else
                                    lbl仕入先NmFrom.Visible = True
                                    If gudt項目Data(i).mintToTxtFlag = 1 Then
                                        lbl仕入先NmTo.Visible = True
                                    End If
                                End If
                            End If
                        Else
                            gudt項目Data(i).mintToTxtFlag = 0
                            ' Any non-zero mintFlag other than 1 ends here with the helper. On
                            ' that path this Case shows neither the From box nor its combo.
                            Call Sub画面項目セット仕入先_Sub()
                        End If
                    Case 8
                        If gudt項目Data(i).mintFlag = 0 Then GoTo NextI

                        lblメーカー.Text = .mstrName
                        ' The maker row follows the same pattern as the supplier row, with its
                        ' free-entry box stacked on From.
                        txtメーカーFrom.TabIndex = .mintIndex * 2 - 1 : txtメーカーFree.TabIndex = .mintIndex * 2 - 1
                        txtメーカーFrom.TabStop = .mintTabStop
                        txtメーカーTo.TabIndex = .mintIndex * 2 : txtメーカーTo.TabStop = .mintTabStop
                        txtメーカーFrom.NnsMaxByte = .mintNnsMaxByte
                        txtメーカーTo.NnsMaxByte = .mintNnsMaxByte
                        txtメーカーFrom.MaxLength = .mintNnsMaxByte
                        txtメーカーTo.MaxLength = .mintNnsMaxByte
                        txtメーカーFrom.NnsMaxValue = 10 ^ (.mintNnsMaxByte) - 1
                        txtメーカーTo.NnsMaxValue = 10 ^ (.mintNnsMaxByte) - 1
                        lblメーカー.Top = .mintPosY

                        txtメーカーFrom.Top = .mintPosY
                        txtメーカーFree.Top = .mintPosY
                        cboメーカーFrom.Top = .mintPosY
                        lblメーカーから.Top = .mintPosY
                        txtメーカーTo.Top = .mintPosY
                        cboメーカーTo.Top = .mintPosY
                        lblメーカー.Left = .mintPosX
                        txtメーカーFrom.Left = .mintPosX + C_Left_A
                        txtメーカーFree.Left = .mintPosX + C_Left_A
                        cboメーカーFrom.Left = .mintPosX + C_Left_B
                        lblメーカーから.Left = .mintPosX + C_Left_C
                        txtメーカーTo.Left = .mintPosX + C_Left_D
                        cboメーカーTo.Left = .mintPosX + C_Left_E

                        lblメーカーNmFrom.Top = .mintPosY + 28
                        lblメーカーNmTo.Top = .mintPosY + 28
                        lblメーカーNote.Top = .mintPosY + 28

                        lblメーカーNmFrom.Left = .mintPosX + C_Left_A
                        lblメーカーNmTo.Left = .mintPosX + C_Left_D
                        lblメーカーNote.Left = .mintPosX + C_Left_A
                        lblメーカーNmFrom.Text = ""
                        lblメーカーNmTo.Text = ""
                        lblメーカーNote.Text = ""
                        lblメーカー.Visible = True
                        If gudt項目Data(i).mintFlag = 1 Then
                            txtメーカーFrom.Visible = True
                            cboメーカーFrom.Visible = True
                            If gudt項目Data(i).mintToTxtFlag = 1 Then
                                lblメーカーから.Visible = True
                                txtメーカーTo.Visible = True
                                cboメーカーTo.Visible = True
                                ' "########0" allows up to nine digits without padding, and a zero
                                ' initial value shows as "0".
                                txtメーカーFrom.Text = Format(gudt項目Data(i).mlngInitFrom, "########0")
                                txtメーカーTo.Text = Format(gudt項目Data(i).mlngInitTo, "########0")
                            Else

                                ' The nine placeholders set no upper limit. Extra digits go before
                                ' the leftmost placeholder, so 1234567890 gives "1234567890" in
                                ' full.
                                txtメーカーFrom.Text = Format(gudt項目Data(i).mlngInitFrom, "########0")
                            End If
                            If gudt項目Data(i).mintNoteFlag <> C_NOTE_HUYOU Then
                                If gudt項目Data(i).mintNoteFlag = C_NOTE_MEI Then
                                    lblメーカーNote.Visible = True
                                    lblメーカーNote.Text = gudt項目Data(i).mstrNoteContents
                                Else
                                    lblメーカーNmFrom.Visible = True
                                    If gudt項目Data(i).mintToTxtFlag = 1 Then
                                        lblメーカーNmTo.Visible = True
                                    End If
                                End If
                            End If
                        Else
                            gudt項目Data(i).mintToTxtFlag = 0
                            ' As on the other rows with a single-value path, the flag is cleared
                            ' before the helper is called. The helper sees 0 if it reads this
                            ' row's flag.
                            Call Sub画面項目セットメーカー_Sub()
                        End If

                    Case 9
                        ' This row is wrapped in a flag test instead of using the GoTo that the
                        ' other rows use. As a result, the combo override at the end runs for
                        ' every row that reaches this case.
                        If gudt項目Data(i).mintFlag <> 0 Then
                            lbl商品.Text = .mstrName
                            ' With mintIndex 9, the From box takes slot 17 and the To box 18. The
                            ' free-entry box placed further down also takes 17.
                            txt商品From.TabIndex = .mintIndex * 2 - 1
                            txt商品From.TabStop = .mintTabStop
                            txt商品To.TabIndex = .mintIndex * 2
                            txt商品To.TabStop = .mintTabStop
                            txt商品From.NnsMaxByte = .mintNnsMaxByte
                            txt商品To.NnsMaxByte = .mintNnsMaxByte
                            txt商品From.MaxLength = .mintNnsMaxByte
                            txt商品To.MaxLength = .mintNnsMaxByte
                            txt商品From.NnsMaxValue = 10 ^ (.mintNnsMaxByte) - 1
                            txt商品To.NnsMaxValue = 10 ^ (.mintNnsMaxByte) - 1
                            lbl商品.Top = .mintPosY

                            txt商品From.Top = .mintPosY
                            ' Cbo商品From starts with a capital C. VB names ignore case, so this
                            ' spelling is only cosmetic and refers to the product From combo.
                            Cbo商品From.Top = .mintPosY
                            lbl商品から.Top = .mintPosY
                            txt商品To.Top = .mintPosY
                            cbo商品To.Top = .mintPosY
                            lbl商品.Left = .mintPosX
                            txt商品From.Left = .mintPosX + C_Left_A
                            Cbo商品From.Left = .mintPosX + C_Left_B
                            lbl商品から.Left = .mintPosX + C_Left_C
                            txt商品To.Left = .mintPosX + C_Left_D
                            cbo商品To.Left = .mintPosX + C_Left_E

                            lbl商品NmFrom.Top = .mintPosY + 28
                            lbl商品NmTo.Top = .mintPosY + 28
                            lbl商品Note.Top = .mintPosY + 28

                            lbl商品NmFrom.Left = .mintPosX + C_Left_A
                            lbl商品NmTo.Left = .mintPosX + C_Left_D
                            lbl商品Note.Left = .mintPosX + C_Left_A
                            lbl商品NmFrom.Text = ""
                            lbl商品NmTo.Text = ""
                            lbl商品Note.Text = ""
                            lbl商品.Visible = True
                            ' The free-entry box is positioned and given From's tab slot before
                            ' the mintFlag test, so it is placed on both paths. This method never
                            ' makes it visible.
                            txt商品Free.TabIndex = .mintIndex * 2 - 1
                            txt商品Free.Top = .mintPosY
                            txt商品Free.Left = .mintPosX + C_Left_A
                            ' Only mintFlag 1 shows the From side. Any other non-zero value goes
                            ' to the helper, and the From box and combo keep their earlier state
                            ' until the override below.
                            If gudt項目Data(i).mintFlag = 1 Then
                                txt商品From.Visible = True
                                Cbo商品From.Visible = True
                                If gudt項目Data(i).mintToTxtFlag = 1 Then
                                    lbl商品から.Visible = True
                                    txt商品To.Visible = True
                                    cbo商品To.Visible = True
                                    ' Up to thirteen digits are printed without padding, and 0
                                    ' shows as "0".
                                    txt商品From.Text = Format(gudt項目Data(i).mlngInitFrom, "############0")
                                    txt商品To.Text = Format(gudt項目Data(i).mlngInitTo, "############0")
                                Else

                                    ' Single-value mode fills From only, with the same
                                    ' "############0" format, so 0 gives "0".
                                    txt商品From.Text = Format(gudt項目Data(i).mlngInitFrom, "############0")
                                End If
                                If gudt項目Data(i).mintNoteFlag <> C_NOTE_HUYOU Then
                                    If gudt項目Data(i).mintNoteFlag = C_NOTE_MEI Then
                                        lbl商品Note.Visible = True
                                        lbl商品Note.Text = gudt項目Data(i).mstrNoteContents

                                    Else
                                        lbl商品NmFrom.Visible = True
                                        If gudt項目Data(i).mintToTxtFlag = 1 Then
                                            lbl商品NmTo.Visible = True
                                        End If
                                    End If
                                End If
                            Else
                                gudt項目Data(i).mintToTxtFlag = 0
                                ' The product helper returns into this Case, and the combo
                                ' override below still runs after it. With gintIniSyohnCbo = 1,
                                ' both combos end hidden whatever the helper did with them.
                                Call Sub画面項目セット商品_Sub()
                            End If
                        End If
                        ' When gintIniSyohnCbo is 1, both product combos are hidden. This has to
                        ' run after the mintFlag paths above, because those paths may just have
                        ' made Cbo商品From and cbo商品To visible.
                        If gintIniSyohnCbo = 1 Then
                            ' Both combos are hidden for every product row that reaches this test,
                            ' on the mintFlag 1 path and the helper path alike.
                            Cbo商品From.Visible = False
                            cbo商品To.Visible = False
                        End If

                    Case 10
                        If gudt項目Data(i).mintFlag = 0 Then GoTo NextI

                        lbl得意先.Text = .mstrName
                        ' With mintIndex 10 this row would take slots 19 and 20.
                        txt得意先From.TabIndex = .mintIndex * 2 - 1 : txt得意先From.TabStop = .mintTabStop
                        txt得意先To.TabIndex = .mintIndex * 2 : txt得意先To.TabStop = .mintTabStop
                        txt得意先From.NnsMaxByte = .mintNnsMaxByte
                        txt得意先To.NnsMaxByte = .mintNnsMaxByte
                        txt得意先From.MaxLength = .mintNnsMaxByte
                        txt得意先To.MaxLength = .mintNnsMaxByte
                        txt得意先From.NnsMaxValue = 10 ^ (.mintNnsMaxByte) - 1
                        txt得意先To.NnsMaxValue = 10 ^ (.mintNnsMaxByte) - 1
                        lbl得意先.Top = .mintPosY


                        txt得意先From.Top = .mintPosY
                        cbo得意先From.Top = .mintPosY
                        lbl得意先から.Top = .mintPosY
                        txt得意先To.Top = .mintPosY
                        ' cbo得意先to is written with a lower-case t. Since VB names ignore case, it
                        ' is the same control as a spelling with To.
                        cbo得意先to.Top = .mintPosY
                        lbl得意先.Left = .mintPosX
                        txt得意先From.Left = .mintPosX + C_Left_A
                        cbo得意先From.Left = .mintPosX + C_Left_B
                        lbl得意先から.Left = .mintPosX + C_Left_C
                        txt得意先To.Left = .mintPosX + C_Left_D
                        cbo得意先to.Left = .mintPosX + C_Left_E

                        lbl得意先NmFrom.Top = .mintPosY + 28
                        lbl得意先NmTo.Top = .mintPosY + 28
                        lbl得意先Note.Top = .mintPosY + 28

                        lbl得意先NmFrom.Left = .mintPosX + C_Left_A
                        lbl得意先NmTo.Left = .mintPosX + C_Left_D
                        lbl得意先Note.Left = .mintPosX + C_Left_A
                        lbl得意先NmFrom.Text = ""
                        lbl得意先NmTo.Text = ""
                        lbl得意先Note.Text = ""
                        lbl得意先.Visible = True
                        ' The From box and its combo are shown before mintFlag is tested. They are
                        ' therefore visible even on the path that hands the row to
                        ' Sub画面項目セット得意先_Sub. The store, department, supplier and similar rows show
                        ' them only when mintFlag is 1.
                        txt得意先From.Visible = True
                        cbo得意先From.Visible = True
                        ' The free-entry box takes From's slot and position on both mintFlag
                        ' paths, as on the product row. It gets no TabStop value and is not made
                        ' visible here.
                        txt得意先Free.TabIndex = .mintIndex * 2 - 1
                        txt得意先Free.Top = .mintPosY
                        txt得意先Free.Left = .mintPosX + C_Left_A

                        ' Only the To side, the initial values and the second-line labels depend
                        ' on this test. The From box and its combo were already shown above in
                        ' either case.
                        If gudt項目Data(i).mintFlag = 1 Then
                            If gudt項目Data(i).mintToTxtFlag = 1 Then
                                lbl得意先から.Visible = True
                                txt得意先To.Visible = True
                                cbo得意先to.Visible = True
                                ' The customer row uses the same thirteen-digit unpadded format as
                                ' the product row.
                                txt得意先From.Text = Format(gudt項目Data(i).mlngInitFrom, "############0")
                                txt得意先To.Text = Format(gudt項目Data(i).mlngInitTo, "############0")
                            Else

                                ' Single-value mode fills From alone: 4567 prints as "4567".
                                txt得意先From.Text = Format(gudt項目Data(i).mlngInitFrom, "############0")
                            End If
                            If gudt項目Data(i).mintNoteFlag <> C_NOTE_HUYOU Then
                                If gudt項目Data(i).mintNoteFlag = C_NOTE_MEI Then
                                    lbl得意先Note.Visible = True
                                    lbl得意先Note.Text = gudt項目Data(i).mstrNoteContents

                                Else
                                    lbl得意先NmFrom.Visible = True
                                    If gudt項目Data(i).mintToTxtFlag = 1 Then
                                        lbl得意先NmTo.Visible = True
                                    End If
                                End If
                            End If
                        Else
                            gudt項目Data(i).mintToTxtFlag = 0
                            ' The helper starts with txt得意先From and cbo得意先From already visible,
                            ' because they were shown before the mintFlag test.
                            Call Sub画面項目セット得意先_Sub()
                        End If
                        ' This is the same override as for products. When gintIniKmfCbo is 1, both
                        ' customer combos are hidden, and the check sits after every path that
                        ' could have shown them, including the unconditional show above.
                        If gintIniKmfCbo = 1 Then
                            cbo得意先From.Visible = False
                            cbo得意先to.Visible = False
                        End If
                    Case 11
                        If gudt項目Data(i).mintFlag = 0 Then GoTo NextI

                        lbl担当者.Text = .mstrName
                        ' The staff row follows the department pattern, with its free-entry box
                        ' sharing From's tab slot and spot.
                        txt担当者From.TabIndex = .mintIndex * 2 - 1 : txt担当者Free.TabIndex = .mintIndex * 2 - 1
                        ' TabStop again goes to From and To only, not to txt担当者Free.
                        txt担当者From.TabStop = .mintTabStop
                        txt担当者To.TabIndex = .mintIndex * 2 : txt担当者To.TabStop = .mintTabStop
                        txt担当者From.NnsMaxByte = .mintNnsMaxByte
                        txt担当者To.NnsMaxByte = .mintNnsMaxByte
                        txt担当者From.MaxLength = .mintNnsMaxByte
                        txt担当者To.MaxLength = .mintNnsMaxByte
                        txt担当者From.NnsMaxValue = 10 ^ (.mintNnsMaxByte) - 1
                        txt担当者To.NnsMaxValue = 10 ^ (.mintNnsMaxByte) - 1
                        lbl担当者.Top = .mintPosY

                        txt担当者From.Top = .mintPosY
                        txt担当者Free.Top = .mintPosY
                        cbo担当者From.Top = .mintPosY
                        lbl担当者から.Top = .mintPosY
                        txt担当者To.Top = .mintPosY
                        cbo担当者To.Top = .mintPosY
                        lbl担当者.Left = .mintPosX
                        txt担当者From.Left = .mintPosX + C_Left_A
                        txt担当者Free.Left = .mintPosX + C_Left_A
                        cbo担当者From.Left = .mintPosX + C_Left_B
                        lbl担当者から.Left = .mintPosX + C_Left_C
                        txt担当者To.Left = .mintPosX + C_Left_D
                        cbo担当者To.Left = .mintPosX + C_Left_E

                        lbl担当者NmFrom.Top = .mintPosY + 28
                        lbl担当者NmTo.Top = .mintPosY + 28
                        lbl担当者Note.Top = .mintPosY + 28

                        lbl担当者NmFrom.Left = .mintPosX + C_Left_A
                        lbl担当者NmTo.Left = .mintPosX + C_Left_D
                        lbl担当者Note.Left = .mintPosX + C_Left_A
                        lbl担当者NmFrom.Text = ""
                        lbl担当者NmTo.Text = ""
                        lbl担当者Note.Text = ""
                        lbl担当者.Visible = True
                        If gudt項目Data(i).mintFlag = 1 Then
                            txt担当者From.Visible = True
                            cbo担当者From.Visible = True
                            If gudt項目Data(i).mintToTxtFlag = 1 Then
                                lbl担当者から.Visible = True
                                txt担当者To.Visible = True
                                cbo担当者To.Visible = True
                                ' "####0" prints 7 as "7" and 12345 as "12345", with no padding.
                                txt担当者From.Text = Format(gudt項目Data(i).mlngInitFrom, "####0")
                                txt担当者To.Text = Format(gudt項目Data(i).mlngInitTo, "####0")
                            Else

                                txt担当者From.Text = Format(gudt項目Data(i).mlngInitFrom, "####0")
                            End If
                            If gudt項目Data(i).mintNoteFlag <> C_NOTE_HUYOU Then
                                If gudt項目Data(i).mintNoteFlag = C_NOTE_MEI Then
                                    lbl担当者Note.Visible = True
                                    lbl担当者Note.Text = gudt項目Data(i).mstrNoteContents

                                Else
                                    lbl担当者NmFrom.Visible = True
                                    If gudt項目Data(i).mintToTxtFlag = 1 Then
                                        lbl担当者NmTo.Visible = True
                                    End If
                                End If
                            End If
                        Else
                            gudt項目Data(i).mintToTxtFlag = 0
                            ' This ends the staff row on the helper path. From, To and their
                            ' combos are not shown by this Case there.
                            Call Sub画面項目セット担当者_Sub()
                        End If
                    Case 12
                        If gudt項目Data(i).mintFlag = 0 Then GoTo NextI

                        ' The class row has no single-value path: any non-zero mintFlag shows From
                        ' and its combo.
                        lblクラス.Text = .mstrName
                        ' With mintIndex 12 this row would take slots 23 and 24.
                        txtクラスFrom.TabIndex = .mintIndex * 2 - 1 : txtクラスFrom.TabStop = .mintTabStop
                        txtクラスTo.TabIndex = .mintIndex * 2 : txtクラスTo.TabStop = .mintTabStop
                        txtクラスFrom.NnsMaxByte = .mintNnsMaxByte
                        txtクラスTo.NnsMaxByte = .mintNnsMaxByte
                        txtクラスFrom.MaxLength = .mintNnsMaxByte
                        txtクラスTo.MaxLength = .mintNnsMaxByte
                        txtクラスFrom.NnsMaxValue = 10 ^ (.mintNnsMaxByte) - 1
                        txtクラスTo.NnsMaxValue = 10 ^ (.mintNnsMaxByte) - 1

                        lblクラス.Top = .mintPosY
                        txtクラスFrom.Top = .mintPosY
                        cboクラスFrom.Top = .mintPosY
                        lblクラスから.Top = .mintPosY
                        txtクラスTo.Top = .mintPosY
                        cboクラスTo.Top = .mintPosY
                        lblクラス.Left = .mintPosX
                        txtクラスFrom.Left = .mintPosX + C_Left_A
                        cboクラスFrom.Left = .mintPosX + C_Left_B
                        lblクラスから.Left = .mintPosX + C_Left_C
                        txtクラスTo.Left = .mintPosX + C_Left_D
                        cboクラスTo.Left = .mintPosX + C_Left_E

                        lblクラスNmFrom.Top = .mintPosY + 28
                        lblクラスNmTo.Top = .mintPosY + 28
                        lblクラスNote.Top = .mintPosY + 28

                        lblクラスNmFrom.Left = .mintPosX + C_Left_A
                        lblクラスNmTo.Left = .mintPosX + C_Left_D
                        lblクラスNote.Left = .mintPosX + C_Left_A

                        lblクラスNmFrom.Text = ""
                        lblクラスNmTo.Text = ""
                        lblクラスNote.Text = ""
                        lblクラス.Visible = True
                        ' The From side is shown for any non-zero mintFlag, because this row has
                        ' no helper call and no single-value split on mintFlag.
                        txtクラスFrom.Visible = True
                        cboクラスFrom.Visible = True
                        If gudt項目Data(i).mintToTxtFlag = 1 Then
                            lblクラスから.Visible = True
                            txtクラスTo.Visible = True
                            cboクラスTo.Visible = True
                            ' In range mode, initial values 1 and 99 give "1" and "99".
                            txtクラスFrom.Text = Format(gudt項目Data(i).mlngInitFrom, "####0")
                            txtクラスTo.Text = Format(gudt項目Data(i).mlngInitTo, "####0")
                        Else

                            txtクラスFrom.Text = Format(gudt項目Data(i).mlngInitFrom, "####0")
                        End If
                        If gudt項目Data(i).mintNoteFlag <> C_NOTE_HUYOU Then
                            If gudt項目Data(i).mintNoteFlag = C_NOTE_MEI Then
                                lblクラスNote.Visible = True
                                lblクラスNote.Text = gudt項目Data(i).mstrNoteContents

                            Else
                                lblクラスNmFrom.Visible = True
                                If gudt項目Data(i).mintToTxtFlag = 1 Then
                                    lblクラスNmTo.Visible = True
                                End If
                            End If
                        End If
                    Case 13
                        If gudt項目Data(i).mintFlag = 0 Then GoTo NextI

                        lbl委託.Text = .mstrName
                        ' With mintIndex 13 this row would take slots 25 and 26.
                        txt委託From.TabIndex = .mintIndex * 2 - 1 : txt委託From.TabStop = .mintTabStop
                        txt委託To.TabIndex = .mintIndex * 2 : txt委託To.TabStop = .mintTabStop
                        txt委託From.NnsMaxByte = .mintNnsMaxByte
                        txt委託To.NnsMaxByte = .mintNnsMaxByte
                        txt委託From.MaxLength = .mintNnsMaxByte
                        txt委託To.MaxLength = .mintNnsMaxByte
                        txt委託From.NnsMaxValue = 10 ^ (.mintNnsMaxByte) - 1
                        txt委託To.NnsMaxValue = 10 ^ (.mintNnsMaxByte) - 1

                        ' This row has no combos and no name labels. Only the caption, the two
                        ' boxes, the から label and the note are laid out, so the note is the only
                        ' second-line text.
                        lbl委託.Top = .mintPosY
                        txt委託From.Top = .mintPosY
                        lbl委託から.Top = .mintPosY
                        txt委託To.Top = .mintPosY
                        lbl委託.Left = .mintPosX
                        txt委託From.Left = .mintPosX + C_Left_A
                        ' The から label and the To box keep the offsets C_Left_C and C_Left_D. They
                        ' line up with the same columns on rows that have combos, and the combo
                        ' columns stay empty on this row.
                        lbl委託から.Left = .mintPosX + C_Left_C
                        txt委託To.Left = .mintPosX + C_Left_D
                        lbl委託Note.Top = .mintPosY + 28
                        lbl委託Note.Left = .mintPosX + C_Left_A
                        ' Only the note label is cleared, because it is this row's only
                        ' second-line label.
                        lbl委託Note.Text = ""
                        lbl委託.Visible = True
                        txt委託From.Visible = True
                        ' A range shows the から label and the To box. Single-value mode leaves both
                        ' untouched.
                        If gudt項目Data(i).mintToTxtFlag = 1 Then
                            lbl委託から.Visible = True
                            txt委託To.Visible = True
                            ' "####0" prints 42 as "42" and 0 as "0".
                            txt委託From.Text = Format(gudt項目Data(i).mlngInitFrom, "####0")
                            txt委託To.Text = Format(gudt項目Data(i).mlngInitTo, "####0")
                        Else
                            txt委託From.Text = Format(gudt項目Data(i).mlngInitFrom, "####0")
                        End If
                        ' Because this row has no name labels, any flag other than C_NOTE_MEI
                        ' leaves the second line empty.
                        If gudt項目Data(i).mintNoteFlag <> C_NOTE_HUYOU Then
                            If gudt項目Data(i).mintNoteFlag = C_NOTE_MEI Then
                                lbl委託Note.Visible = True
                                lbl委託Note.Text = gudt項目Data(i).mstrNoteContents
                            End If
                        End If
                    Case 14
                        If gudt項目Data(i).mintFlag = 0 Then GoTo NextI

                        lblレポート.Text = .mstrName
                        ' With mintIndex 14 this row would take slots 27 and 28.
                        txtレポートFrom.TabIndex = .mintIndex * 2 - 1 : txtレポートFrom.TabStop = .mintTabStop
                        txtレポートTo.TabIndex = .mintIndex * 2 : txtレポートTo.TabStop = .mintTabStop
                        txtレポートFrom.NnsMaxByte = .mintNnsMaxByte
                        txtレポートTo.NnsMaxByte = .mintNnsMaxByte
                        txtレポートFrom.MaxLength = .mintNnsMaxByte
                        txtレポートTo.MaxLength = .mintNnsMaxByte
                        txtレポートFrom.NnsMaxValue = 10 ^ (.mintNnsMaxByte) - 1
                        txtレポートTo.NnsMaxValue = 10 ^ (.mintNnsMaxByte) - 1

                        ' The report row has the same reduced layout as the row above: no combos,
                        ' no name labels, only an optional note.
                        lblレポート.Top = .mintPosY
                        txtレポートFrom.Top = .mintPosY
                        lblレポートから.Top = .mintPosY
                        txtレポートTo.Top = .mintPosY
                        lblレポート.Left = .mintPosX
                        txtレポートFrom.Left = .mintPosX + C_Left_A
                        lblレポートから.Left = .mintPosX + C_Left_C
                        txtレポートTo.Left = .mintPosX + C_Left_D
                        lblレポートNote.Top = .mintPosY + 28

                        lblレポートNote.Left = .mintPosX + C_Left_A
                        ' Because the note text is cleared first, a row without a note shows an
                        ' empty label if the note label is still visible from an earlier layout.
                        lblレポートNote.Text = ""
                        lblレポート.Visible = True
                        txtレポートFrom.Visible = True
                        ' Range mode here is chosen by mintToTxtFlag alone; this row never
                        ' compares mintFlag with 1.
                        If gudt項目Data(i).mintToTxtFlag = 1 Then
                            lblレポートから.Visible = True
                            txtレポートTo.Visible = True
                            txtレポートFrom.Text = Format(gudt項目Data(i).mlngInitFrom, "####0")
                            txtレポートTo.Text = Format(gudt項目Data(i).mlngInitTo, "####0")
                        Else
                            ' Single-value mode fills From only, in the same format as the range
                            ' path.
                            txtレポートFrom.Text = Format(gudt項目Data(i).mlngInitFrom, "####0")
                        End If
                        If gudt項目Data(i).mintNoteFlag <> C_NOTE_HUYOU Then
                            If gudt項目Data(i).mintNoteFlag = C_NOTE_MEI Then
                                lblレポートNote.Visible = True
                                lblレポートNote.Text = gudt項目Data(i).mstrNoteContents
                            End If
                        End If
                    Case 15
                        If gudt項目Data(i).mintFlag = 0 Then GoTo NextI

                        lblレジ.Text = .mstrName
                        ' With mintIndex 15 this row would take slots 29 and 30, and the
                        ' free-entry box placed below would share slot 29.
                        txtレジFrom.TabIndex = .mintIndex * 2 - 1 : txtレジFrom.TabStop = .mintTabStop
                        txtレジTo.TabIndex = .mintIndex * 2 : txtレジTo.TabStop = .mintTabStop
                        txtレジFrom.NnsMaxByte = .mintNnsMaxByte
                        txtレジTo.NnsMaxByte = .mintNnsMaxByte
                        txtレジFrom.MaxLength = .mintNnsMaxByte
                        txtレジTo.MaxLength = .mintNnsMaxByte
                        txtレジFrom.NnsMaxValue = 10 ^ (.mintNnsMaxByte) - 1
                        txtレジTo.NnsMaxValue = 10 ^ (.mintNnsMaxByte) - 1
                        lblレジ.Top = .mintPosY
                        txtレジFrom.Top = .mintPosY
                        cboレジFrom.Top = .mintPosY
                        lblレジから.Top = .mintPosY
                        txtレジTo.Top = .mintPosY
                        cboレジTo.Top = .mintPosY
                        lblレジ.Left = .mintPosX
                        txtレジFrom.Left = .mintPosX + C_Left_A
                        cboレジFrom.Left = .mintPosX + C_Left_B
                        lblレジから.Left = .mintPosX + C_Left_C
                        txtレジTo.Left = .mintPosX + C_Left_D
                        cboレジTo.Left = .mintPosX + C_Left_E

                        lblレジNmFrom.Top = .mintPosY + 28
                        lblレジNmTo.Top = .mintPosY + 28
                        lblレジNote.Top = .mintPosY + 28

                        lblレジNmFrom.Left = .mintPosX + C_Left_A
                        lblレジNmTo.Left = .mintPosX + C_Left_D
                        lblレジNote.Left = .mintPosX + C_Left_A

                        lblレジNmFrom.Text = ""
                        lblレジNmTo.Text = ""
                        lblレジNote.Text = ""
                        lblレジ.Visible = True
                        ' Here the free-entry box is placed before the mintFlag test, so it takes
                        ' From's tab slot and spot on both paths, in the same way as the product
                        ' row.
                        txtレジFree.TabIndex = .mintIndex * 2 - 1
                        txtレジFree.Top = .mintPosY
                        txtレジFree.Left = .mintPosX + C_Left_A
                        ' Only mintFlag 1 shows the From box and its combo. Other non-zero values
                        ' leave them as they were and call the helper.
                        If gudt項目Data(i).mintFlag = 1 Then
                            txtレジFrom.Visible = True
                            cboレジFrom.Visible = True
                            If gudt項目Data(i).mintToTxtFlag = 1 Then
                                lblレジから.Visible = True
                                txtレジTo.Visible = True
                                cboレジTo.Visible = True
                                ' "####0" prints 3 as "3" and 100 as "100".
                                txtレジFrom.Text = Format(gudt項目Data(i).mlngInitFrom, "####0")
                                txtレジTo.Text = Format(gudt項目Data(i).mlngInitTo, "####0")
                            Else

                                txtレジFrom.Text = Format(gudt項目Data(i).mlngInitFrom, "####0")
                            End If
                            If gudt項目Data(i).mintNoteFlag <> C_NOTE_HUYOU Then
                                If gudt項目Data(i).mintNoteFlag = C_NOTE_MEI Then
                                    lblレジNote.Visible = True
                                    lblレジNote.Text = gudt項目Data(i).mstrNoteContents

                                Else
                                    lblレジNmFrom.Visible = True
                                    If gudt項目Data(i).mintToTxtFlag = 1 Then
                                        lblレジNmTo.Visible = True
                                    End If
                                End If
                            End If
                        Else
                            gudt項目Data(i).mintToTxtFlag = 0
                            ' The flag is cleared before the call, so the helper sees 0 if it
                            ' reads this row's mintToTxtFlag.
                            Call Sub画面項目セットレジ_Sub()
                        End If
                    Case 16
                        If gudt項目Data(i).mintFlag = 0 Then GoTo NextI

                        lbl品番.Text = .mstrName
                        ' With mintIndex 16 this row would take slots 31 and 32.
                        txt品番From.TabIndex = .mintIndex * 2 - 1 : txt品番From.TabStop = .mintTabStop
                        txt品番to.TabIndex = .mintIndex * 2 : txt品番to.TabStop = .mintTabStop
                        ' No NnsMaxValue is set for this row. Its values are handled as text, so
                        ' only the length limits apply.
                        txt品番From.NnsMaxByte = .mintNnsMaxByte
                        ' Both boxes share one length limit taken from mintNnsMaxByte.
                        txt品番to.NnsMaxByte = .mintNnsMaxByte
                        txt品番From.MaxLength = .mintNnsMaxByte
                        txt品番to.MaxLength = .mintNnsMaxByte

                        ' The part-number combos are positioned with the row but are never made
                        ' visible by this method.
                        lbl品番.Top = .mintPosY
                        txt品番From.Top = .mintPosY
                        cbo品番From.Top = .mintPosY
                        lbl品番から.Top = .mintPosY
                        txt品番to.Top = .mintPosY
                        cbo品番To.Top = .mintPosY
                        lbl品番.Left = .mintPosX
                        txt品番From.Left = .mintPosX + C_Left_A
                        cbo品番From.Left = .mintPosX + C_Left_B
                        lbl品番から.Left = .mintPosX + C_Left_C
                        txt品番to.Left = .mintPosX + C_Left_D
                        cbo品番To.Left = .mintPosX + C_Left_E

                        lbl品番NmFrom.Top = .mintPosY + 28
                        lbl品番NmTo.Top = .mintPosY + 28
                        lbl品番Note.Top = .mintPosY + 28

                        lbl品番NmFrom.Left = .mintPosX + C_Left_A
                        lbl品番NmTo.Left = .mintPosX + C_Left_D
                        lbl品番Note.Left = .mintPosX + C_Left_A
                        lbl品番NmFrom.Text = ""
                        lbl品番NmTo.Text = ""
                        lbl品番Note.Text = ""
                        lbl品番.Visible = True
                        If gudt項目Data(i).mintFlag = 1 Then
                            ' On this path only the From box is shown. The row's combos stay in
                            ' whatever state they had.
                            txt品番From.Visible = True
                            If gudt項目Data(i).mintToTxtFlag = 1 Then
                                lbl品番から.Visible = True
                                txt品番to.Visible = True
                                ' The initial values come unchanged from the string fields
                                ' mstrInitFrom and mstrInitTo, with no number formatting.
                                txt品番From.Text = gudt項目Data(i).mstrInitFrom
                                txt品番to.Text = gudt項目Data(i).mstrInitTo
                            Else

                                ' Single-value mode copies mstrInitFrom as it is, and mstrInitTo
                                ' is not read.
                                txt品番From.Text = gudt項目Data(i).mstrInitFrom
                            End If
                            If gudt項目Data(i).mintNoteFlag <> C_NOTE_HUYOU Then
                                If gudt項目Data(i).mintNoteFlag = C_NOTE_MEI Then
                                    lbl品番Note.Visible = True
                                    lbl品番Note.Text = gudt項目Data(i).mstrNoteContents
                                Else
                                    lbl品番NmFrom.Visible = True
                                    If gudt項目Data(i).mintToTxtFlag = 1 Then
                                        lbl品番NmTo.Visible = True
                                    End If
                                End If
                            End If
                        Else
                            ' Only the path for mintFlag values other than 1 places the free-entry
                            ' box. On the normal path its position and tab slot are left as they
                            ' were.
                            txt品番Free.TabIndex = .mintIndex * 2 - 1
                            txt品番Free.Top = .mintPosY
                            txt品番Free.Left = .mintPosX + C_Left_A
                            gudt項目Data(i).mintToTxtFlag = 0
                            ' The free-entry box has just been placed, and the flag is cleared
                            ' before the helper runs.
                            Call Sub画面項目セット品番_Sub()
                        End If
                    Case 17
                        If gudt項目Data(i).mintFlag = 0 Then GoTo NextI

                        ' The colour row has no single-value path. From and its combo are shown
                        ' for any non-zero mintFlag, with the "####0" format.
                        lblカラー.Text = .mstrName
                        ' With mintIndex 17 this row would take slots 33 and 34.
                        txtカラーFrom.TabIndex = .mintIndex * 2 - 1 : txtカラーFrom.TabStop = .mintTabStop
                        txtカラーTo.TabIndex = .mintIndex * 2 : txtカラーTo.TabStop = .mintTabStop
                        txtカラーFrom.NnsMaxByte = .mintNnsMaxByte
                        txtカラーTo.NnsMaxByte = .mintNnsMaxByte
                        txtカラーFrom.MaxLength = .mintNnsMaxByte
                        txtカラーTo.MaxLength = .mintNnsMaxByte
                        txtカラーFrom.NnsMaxValue = 10 ^ (.mintNnsMaxByte) - 1
                        txtカラーTo.NnsMaxValue = 10 ^ (.mintNnsMaxByte) - 1
                        lblカラー.Top = .mintPosY
                        txtカラーFrom.Top = .mintPosY
                        cboカラーFrom.Top = .mintPosY
                        lblカラーから.Top = .mintPosY
                        txtカラーTo.Top = .mintPosY
                        cboカラーto.Top = .mintPosY
                        lblカラー.Left = .mintPosX
                        txtカラーFrom.Left = .mintPosX + C_Left_A
                        cboカラーFrom.Left = .mintPosX + C_Left_B
                        lblカラーから.Left = .mintPosX + C_Left_C
                        txtカラーTo.Left = .mintPosX + C_Left_D
                        cboカラーto.Left = .mintPosX + C_Left_E

                        lblカラーNmFrom.Top = .mintPosY + 28
                        lblカラーNmTo.Top = .mintPosY + 28
                        ' lblカラーnote, with a lower-case n, is this row's note label. VB names
                        ' ignore case.
                        lblカラーnote.Top = .mintPosY + 28

                        lblカラーNmFrom.Left = .mintPosX + C_Left_A
                        lblカラーNmTo.Left = .mintPosX + C_Left_D
                        lblカラーnote.Left = .mintPosX + C_Left_A

                        lblカラーNmFrom.Text = ""
                        lblカラーNmTo.Text = ""
                        lblカラーnote.Text = ""

                        lblカラー.Visible = True
                        ' From and its combo are shown before mintToTxtFlag is read, for any
                        ' non-zero mintFlag.
                        txtカラーFrom.Visible = True
                        cboカラーFrom.Visible = True

                        If gudt項目Data(i).mintToTxtFlag = 1 Then
                            lblカラーから.Visible = True
                            txtカラーTo.Visible = True
                            cboカラーto.Visible = True
                            ' "####0" prints 12 as "12".
                            txtカラーFrom.Text = Format(gudt項目Data(i).mlngInitFrom, "####0")
                            txtカラーTo.Text = Format(gudt項目Data(i).mlngInitTo, "####0")
                        Else

                            txtカラーFrom.Text = Format(gudt項目Data(i).mlngInitFrom, "####0")
                        End If
                        If gudt項目Data(i).mintNoteFlag <> C_NOTE_HUYOU Then
                            If gudt項目Data(i).mintNoteFlag = C_NOTE_MEI Then
                                lblカラーnote.Visible = True
                                lblカラーnote.Text = gudt項目Data(i).mstrNoteContents

                            Else
                                lblカラーNmFrom.Visible = True
                                If gudt項目Data(i).mintToTxtFlag = 1 Then
                                    lblカラーNmTo.Visible = True
                                End If
                            End If
                        End If
                    Case 18
                        If gudt項目Data(i).mintFlag = 0 Then GoTo NextI

                        ' The size row is laid out exactly like the colour row.
                        lblサイズ.Text = .mstrName
                        ' With mintIndex 18 this row would take slots 35 and 36.
                        txtサイズFrom.TabIndex = .mintIndex * 2 - 1 : txtサイズFrom.TabStop = .mintTabStop
                        txtサイズTo.TabIndex = .mintIndex * 2 : txtサイズTo.TabStop = .mintTabStop
                        txtサイズFrom.NnsMaxByte = .mintNnsMaxByte
                        txtサイズTo.NnsMaxByte = .mintNnsMaxByte
                        txtサイズFrom.MaxLength = .mintNnsMaxByte
                        txtサイズTo.MaxLength = .mintNnsMaxByte
                        txtサイズFrom.NnsMaxValue = 10 ^ (.mintNnsMaxByte) - 1
                        txtサイズTo.NnsMaxValue = 10 ^ (.mintNnsMaxByte) - 1
                        lblサイズ.Top = .mintPosY
                        txtサイズFrom.Top = .mintPosY
                        cboサイズFrom.Top = .mintPosY
                        lblサイズから.Top = .mintPosY
                        txtサイズTo.Top = .mintPosY
                        cboサイズTo.Top = .mintPosY
                        lblサイズ.Left = .mintPosX
                        txtサイズFrom.Left = .mintPosX + C_Left_A
                        cboサイズFrom.Left = .mintPosX + C_Left_B
                        lblサイズから.Left = .mintPosX + C_Left_C
                        txtサイズTo.Left = .mintPosX + C_Left_D
                        cboサイズTo.Left = .mintPosX + C_Left_E

                        lblサイズNmFrom.Top = .mintPosY + 28
                        lblサイズNmTo.Top = .mintPosY + 28
                        lblサイズNote.Top = .mintPosY + 28

                        lblサイズNmFrom.Left = .mintPosX + C_Left_A
                        lblサイズNmTo.Left = .mintPosX + C_Left_D
                        lblサイズNote.Left = .mintPosX + C_Left_A

                        lblサイズNmFrom.Text = ""
                        lblサイズNmTo.Text = ""
                        lblサイズNote.Text = ""
                        lblサイズ.Visible = True
                        ' As on the colour row, From and its combo are shown for any non-zero
                        ' mintFlag.
                        txtサイズFrom.Visible = True
                        cboサイズFrom.Visible = True
                        If gudt項目Data(i).mintToTxtFlag = 1 Then
                            lblサイズから.Visible = True
                            txtサイズTo.Visible = True
                            cboサイズTo.Visible = True
                            ' "####0" prints 5 as "5".
                            txtサイズFrom.Text = Format(gudt項目Data(i).mlngInitFrom, "####0")
                            txtサイズTo.Text = Format(gudt項目Data(i).mlngInitTo, "####0")
                        Else

                            txtサイズFrom.Text = Format(gudt項目Data(i).mlngInitFrom, "####0")
                        End If
                        If gudt項目Data(i).mintNoteFlag <> C_NOTE_HUYOU Then
                            If gudt項目Data(i).mintNoteFlag = C_NOTE_MEI Then
                                lblサイズNote.Visible = True
                                lblサイズNote.Text = gudt項目Data(i).mstrNoteContents

                            Else
                                lblサイズNmFrom.Visible = True
                                If gudt項目Data(i).mintToTxtFlag = 1 Then
                                    lblサイズNmTo.Visible = True
                                End If
                            End If
                        End If
                    Case 19
                        If gudt項目Data(i).mintFlag = 0 Then GoTo NextI

                        lbl季節.Text = .mstrName
                        ' With mintIndex 19, From and the free-entry box would take slot 37, and
                        ' To would take slot 38.
                        txt季節From.TabIndex = .mintIndex * 2 - 1 : txt季節From.TabStop = .mintTabStop
                        ' The season free-entry box takes From's tab slot and spot, so the two sit
                        ' on top of each other. Only the mintFlag 1 path below shows From.
                        txt季節Free.TabIndex = .mintIndex * 2 - 1 : txt季節To.TabIndex = .mintIndex * 2
                        ' Here To receives mintTabStop on its own line, while From received it
                        ' above. txt季節Free again gets no TabStop value.
                        txt季節To.TabStop = .mintTabStop
                        txt季節From.NnsMaxByte = .mintNnsMaxByte
                        txt季節To.NnsMaxByte = .mintNnsMaxByte
                        txt季節From.MaxLength = .mintNnsMaxByte
                        txt季節To.MaxLength = .mintNnsMaxByte
                        txt季節From.NnsMaxValue = 10 ^ (.mintNnsMaxByte) - 1
                        txt季節To.NnsMaxValue = 10 ^ (.mintNnsMaxByte) - 1

                        lbl季節.Top = .mintPosY
                        txt季節From.Top = .mintPosY
                        ' The free-entry box is placed on both mintFlag paths, at From's position.
                        txt季節Free.Top = .mintPosY
                        cbo季節From.Top = .mintPosY
                        lbl季節から.Top = .mintPosY
                        txt季節To.Top = .mintPosY
                        cbo季節To.Top = .mintPosY
                        lbl季節.Left = .mintPosX
                        txt季節From.Left = .mintPosX + C_Left_A
                        txt季節Free.Left = .mintPosX + C_Left_A
                        cbo季節From.Left = .mintPosX + C_Left_B
                        lbl季節から.Left = .mintPosX + C_Left_C
                        txt季節To.Left = .mintPosX + C_Left_D
                        cbo季節To.Left = .mintPosX + C_Left_E
                        lbl季節NmFrom.Top = .mintPosY + 28
                        lbl季節NmTo.Top = .mintPosY + 28
                        lbl季節note.Top = .mintPosY + 28

                        lbl季節NmFrom.Left = .mintPosX + C_Left_A
                        lbl季節NmTo.Left = .mintPosX + C_Left_D
                        lbl季節note.Left = .mintPosX + C_Left_A
                        lbl季節NmFrom.Text = ""
                        lbl季節NmTo.Text = ""
                        lbl季節note.Text = ""
                        lbl季節.Visible = True
                        ' Only mintFlag 1 shows From and its combo; other non-zero values go to
                        ' the helper.
                        If gudt項目Data(i).mintFlag = 1 Then
                            txt季節From.Visible = True
                            cbo季節From.Visible = True
                            If gudt項目Data(i).mintToTxtFlag = 1 Then
                                lbl季節から.Visible = True
                                txt季節To.Visible = True
                                cbo季節To.Visible = True
                                ' "########0" prints up to nine digits without padding, and 0
                                ' shows as "0".
                                txt季節From.Text = Format(gudt項目Data(i).mlngInitFrom, "########0")
                                txt季節To.Text = Format(gudt項目Data(i).mlngInitTo, "########0")
                            Else

                                ' Single-value mode uses the same nine-placeholder format, so 0
                                ' gives "0".
                                txt季節From.Text = Format(gudt項目Data(i).mlngInitFrom, "########0")
                            End If
                            If gudt項目Data(i).mintNoteFlag <> C_NOTE_HUYOU Then
                                If gudt項目Data(i).mintNoteFlag = C_NOTE_MEI Then
                                    lbl季節note.Visible = True
                                    lbl季節note.Text = gudt項目Data(i).mstrNoteContents
                                Else
                                    lbl季節NmFrom.Visible = True
                                    If gudt項目Data(i).mintToTxtFlag = 1 Then
                                        lbl季節NmTo.Visible = True
                                    End If
                                End If
                            End If
                        Else
                            gudt項目Data(i).mintToTxtFlag = 0
                            ' The helper call is the last step on this path. This Case shows
                            ' neither From nor its combo there.
                            Call Sub画面項目セット季節_Sub()
                        End If
                    Case 20
                        If gudt項目Data(i).mintFlag = 0 Then GoTo NextI

                        ' The four further date rows below follow this one exactly. Each row has
                        ' its own controls and its own table entry, and all of them use the
                        ' "0000/00/00" format.
                        lbl年月日.Text = .mstrName
                        ' With mintIndex 20 this row would take slots 39 and 40.
                        txt年月日From.TabIndex = .mintIndex * 2 - 1 : txt年月日From.TabStop = .mintTabStop
                        txt年月日To.TabIndex = .mintIndex * 2 : txt年月日To.TabStop = .mintTabStop
                        txt年月日From.NnsMaxByte = .mintNnsMaxByte
                        txt年月日To.NnsMaxByte = .mintNnsMaxByte
                        txt年月日From.MaxLength = .mintNnsMaxByte
                        txt年月日To.MaxLength = .mintNnsMaxByte
                        ' mintNnsMaxByte 8 gives 99999999 as the limit for both boxes.
                        txt年月日From.NnsMaxValue = 10 ^ (.mintNnsMaxByte) - 1
                        txt年月日To.NnsMaxValue = 10 ^ (.mintNnsMaxByte) - 1
                        lbl年月日.Top = .mintPosY
                        txt年月日From.Top = .mintPosY
                        cbo年月日From.Top = .mintPosY
                        lbl年月日から.Top = .mintPosY
                        txt年月日To.Top = .mintPosY
                        cbo年月日To.Top = .mintPosY
                        lbl年月日.Left = .mintPosX
                        txt年月日From.Left = .mintPosX + C_Left_A
                        cbo年月日From.Left = .mintPosX + C_Left_B
                        lbl年月日から.Left = .mintPosX + C_Left_C
                        txt年月日To.Left = .mintPosX + C_Left_D
                        cbo年月日To.Left = .mintPosX + C_Left_E

                        lbl年月日NmFrom.Top = .mintPosY + 28
                        lbl年月日NmTo.Top = .mintPosY + 28
                        lbl年月日note.Top = .mintPosY + 28

                        lbl年月日NmFrom.Left = .mintPosX + C_Left_A
                        lbl年月日NmTo.Left = .mintPosX + C_Left_D
                        lbl年月日note.Left = .mintPosX + C_Left_A
                        lbl年月日NmFrom.Text = ""
                        lbl年月日NmTo.Text = ""
                        lbl年月日note.Text = ""

                        lbl年月日.Visible = True
                        txt年月日From.Visible = True
                        cbo年月日From.Visible = True
                        ' The To side appears only when mintToTxtFlag is 1; this row never
                        ' compares mintFlag with 1.
                        If gudt項目Data(i).mintToTxtFlag = 1 Then
                            lbl年月日から.Visible = True
                            txt年月日To.Visible = True
                            cbo年月日To.Visible = True
                            ' "0000/00/00" pads short values, so 7 gives "0000/00/07".
                            txt年月日From.Text = Format(gudt項目Data(i).mlngInitFrom, "0000/00/00")
                            txt年月日To.Text = Format(gudt項目Data(i).mlngInitTo, "0000/00/00")
                        Else

                            ' Single-value mode writes From alone, in the same format.
                            txt年月日From.Text = Format(gudt項目Data(i).mlngInitFrom, "0000/00/00")
                        End If
                        If gudt項目Data(i).mintNoteFlag <> C_NOTE_HUYOU Then
                            If gudt項目Data(i).mintNoteFlag = C_NOTE_MEI Then
                                lbl年月日note.Visible = True
                                lbl年月日note.Text = gudt項目Data(i).mstrNoteContents

                            Else
                                lbl年月日NmFrom.Visible = True
                                If gudt項目Data(i).mintToTxtFlag = 1 Then
                                    lbl年月日NmTo.Visible = True
                                End If
                            End If
                        End If
                    Case 21
                        If gudt項目Data(i).mintFlag = 0 Then GoTo NextI

                        lbl年月日２.Text = .mstrName
                        ' With mintIndex 21 this row would take slots 41 and 42.
                        txt年月日２From.TabIndex = .mintIndex * 2 - 1 : txt年月日２From.TabStop = .mintTabStop
                        txt年月日２To.TabIndex = .mintIndex * 2 : txt年月日２To.TabStop = .mintTabStop
                        txt年月日２From.NnsMaxByte = .mintNnsMaxByte
                        txt年月日２To.NnsMaxByte = .mintNnsMaxByte
                        txt年月日２From.MaxLength = .mintNnsMaxByte
                        txt年月日２To.MaxLength = .mintNnsMaxByte
                        txt年月日２From.NnsMaxValue = 10 ^ (.mintNnsMaxByte) - 1
                        txt年月日２To.NnsMaxValue = 10 ^ (.mintNnsMaxByte) - 1
                        lbl年月日２.Top = .mintPosY
                        txt年月日２From.Top = .mintPosY
                        cbo年月日２From.Top = .mintPosY
                        lbl年月日２から.Top = .mintPosY
                        txt年月日２To.Top = .mintPosY
                        cbo年月日２To.Top = .mintPosY
                        lbl年月日２.Left = .mintPosX
                        txt年月日２From.Left = .mintPosX + C_Left_A
                        cbo年月日２From.Left = .mintPosX + C_Left_B
                        lbl年月日２から.Left = .mintPosX + C_Left_C
                        txt年月日２To.Left = .mintPosX + C_Left_D
                        cbo年月日２To.Left = .mintPosX + C_Left_E

                        lbl年月日２NmFrom.Top = .mintPosY + 28
                        lbl年月日２NmTo.Top = .mintPosY + 28
                        lbl年月日２Note.Top = .mintPosY + 28

                        lbl年月日２NmFrom.Left = .mintPosX + C_Left_A
                        lbl年月日２NmTo.Left = .mintPosX + C_Left_D
                        lbl年月日２Note.Left = .mintPosX + C_Left_A
                        lbl年月日２NmFrom.Text = ""
                        lbl年月日２NmTo.Text = ""
                        lbl年月日２Note.Text = ""

                        lbl年月日２.Visible = True
                        txt年月日２From.Visible = True
                        cbo年月日２From.Visible = True
                        ' This is the same range test as on the row above, applied to this row's
                        ' own controls.
                        If gudt項目Data(i).mintToTxtFlag = 1 Then
                            lbl年月日２から.Visible = True
                            txt年月日２To.Visible = True
                            cbo年月日２To.Visible = True
                            txt年月日２From.Text = Format(gudt項目Data(i).mlngInitFrom, "0000/00/00")
                            txt年月日２To.Text = Format(gudt項目Data(i).mlngInitTo, "0000/00/00")
                        Else

                            ' In single-value mode, 12345678 becomes "1234/56/78", in From only.
                            txt年月日２From.Text = Format(gudt項目Data(i).mlngInitFrom, "0000/00/00")
                        End If
                        If gudt項目Data(i).mintNoteFlag <> C_NOTE_HUYOU Then
                            If gudt項目Data(i).mintNoteFlag = C_NOTE_MEI Then
                                lbl年月日２Note.Visible = True
                                lbl年月日２Note.Text = gudt項目Data(i).mstrNoteContents

                            Else
                                lbl年月日２NmFrom.Visible = True
                                If gudt項目Data(i).mintToTxtFlag = 1 Then
                                    lbl年月日２NmTo.Visible = True
                                End If
                            End If
                        End If
                    Case 22
                        If gudt項目Data(i).mintFlag = 0 Then GoTo NextI

                        lbl年月日３.Text = .mstrName
                        ' With mintIndex 22 this row would take slots 43 and 44.
                        txt年月日３From.TabIndex = .mintIndex * 2 - 1 : txt年月日３From.TabStop = .mintTabStop
                        txt年月日３To.TabIndex = .mintIndex * 2 : txt年月日３To.TabStop = .mintTabStop
                        txt年月日３From.NnsMaxByte = .mintNnsMaxByte
                        txt年月日３To.NnsMaxByte = .mintNnsMaxByte
                        txt年月日３From.MaxLength = .mintNnsMaxByte
                        txt年月日３To.MaxLength = .mintNnsMaxByte
                        txt年月日３From.NnsMaxValue = 10 ^ (.mintNnsMaxByte) - 1
                        txt年月日３To.NnsMaxValue = 10 ^ (.mintNnsMaxByte) - 1
                        lbl年月日３.Top = .mintPosY
                        txt年月日３From.Top = .mintPosY
                        cbo年月日３From.Top = .mintPosY
                        lbl年月日３から.Top = .mintPosY
                        txt年月日３To.Top = .mintPosY
                        cbo年月日３To.Top = .mintPosY
                        lbl年月日３.Left = .mintPosX
                        txt年月日３From.Left = .mintPosX + C_Left_A
                        cbo年月日３From.Left = .mintPosX + C_Left_B
                        lbl年月日３から.Left = .mintPosX + C_Left_C
                        txt年月日３To.Left = .mintPosX + C_Left_D
                        cbo年月日３To.Left = .mintPosX + C_Left_E

                        lbl年月日３NmFrom.Top = .mintPosY + 28
                        lbl年月日３NmTo.Top = .mintPosY + 28
                        lbl年月日３Note.Top = .mintPosY + 28

                        lbl年月日３NmFrom.Left = .mintPosX + C_Left_A
                        lbl年月日３NmTo.Left = .mintPosX + C_Left_D
                        lbl年月日３Note.Left = .mintPosX + C_Left_A
                        lbl年月日３NmFrom.Text = ""
                        lbl年月日３NmTo.Text = ""
                        lbl年月日３Note.Text = ""
                        lbl年月日３.Visible = True
                        txt年月日３From.Visible = True
                        cbo年月日３From.Visible = True
                        ' Range mode fills both boxes in the "0000/00/00" format.
                        If gudt項目Data(i).mintToTxtFlag = 1 Then
                            lbl年月日３から.Visible = True
                            txt年月日３To.Visible = True
                            cbo年月日３To.Visible = True
                            txt年月日３From.Text = Format(gudt項目Data(i).mlngInitFrom, "0000/00/00")
                            txt年月日３To.Text = Format(gudt項目Data(i).mlngInitTo, "0000/00/00")
                        Else

                            txt年月日３From.Text = Format(gudt項目Data(i).mlngInitFrom, "0000/00/00")
                        End If
                        If gudt項目Data(i).mintNoteFlag <> C_NOTE_HUYOU Then
                            If gudt項目Data(i).mintNoteFlag = C_NOTE_MEI Then
                                lbl年月日３Note.Visible = True
                                lbl年月日３Note.Text = gudt項目Data(i).mstrNoteContents

                            Else
                                lbl年月日３NmFrom.Visible = True
                                If gudt項目Data(i).mintToTxtFlag = 1 Then
                                    lbl年月日３NmTo.Visible = True
                                End If
                            End If
                        End If
                    Case 23
                        If gudt項目Data(i).mintFlag = 0 Then GoTo NextI

                        lbl年月日４.Text = .mstrName
                        ' With mintIndex 23 this row would take slots 45 and 46.
                        txt年月日４From.TabIndex = .mintIndex * 2 - 1 : txt年月日４From.TabStop = .mintTabStop
                        txt年月日４To.TabIndex = .mintIndex * 2 : txt年月日４To.TabStop = .mintTabStop
                        txt年月日４From.NnsMaxByte = .mintNnsMaxByte
                        txt年月日４To.NnsMaxByte = .mintNnsMaxByte
                        txt年月日４From.MaxLength = .mintNnsMaxByte
                        txt年月日４To.MaxLength = .mintNnsMaxByte
                        txt年月日４From.NnsMaxValue = 10 ^ (.mintNnsMaxByte) - 1
                        txt年月日４To.NnsMaxValue = 10 ^ (.mintNnsMaxByte) - 1
                        lbl年月日４.Top = .mintPosY
                        txt年月日４From.Top = .mintPosY
                        cbo年月日４From.Top = .mintPosY
                        lbl年月日４から.Top = .mintPosY
                        txt年月日４To.Top = .mintPosY
                        cbo年月日４To.Top = .mintPosY
                        lbl年月日４.Left = .mintPosX
                        txt年月日４From.Left = .mintPosX + C_Left_A
                        cbo年月日４From.Left = .mintPosX + C_Left_B
                        lbl年月日４から.Left = .mintPosX + C_Left_C
                        txt年月日４To.Left = .mintPosX + C_Left_D
                        cbo年月日４To.Left = .mintPosX + C_Left_E

                        lbl年月日４NmFrom.Top = .mintPosY + 28
                        lbl年月日４NmTo.Top = .mintPosY + 28
                        lbl年月日４Note.Top = .mintPosY + 28

                        lbl年月日４NmFrom.Left = .mintPosX + C_Left_A
                        lbl年月日４NmTo.Left = .mintPosX + C_Left_D
                        lbl年月日４Note.Left = .mintPosX + C_Left_A
                        lbl年月日４NmFrom.Text = ""
                        lbl年月日４NmTo.Text = ""
                        lbl年月日４Note.Text = ""
                        lbl年月日４.Visible = True
                        txt年月日４From.Visible = True
                        cbo年月日４From.Visible = True
                        If gudt項目Data(i).mintToTxtFlag = 1 Then
                            lbl年月日４から.Visible = True
                            txt年月日４To.Visible = True
                            cbo年月日４To.Visible = True
                            txt年月日４From.Text = Format(gudt項目Data(i).mlngInitFrom, "0000/00/00")
                            txt年月日４To.Text = Format(gudt項目Data(i).mlngInitTo, "0000/00/00")
                        Else

                            txt年月日４From.Text = Format(gudt項目Data(i).mlngInitFrom, "0000/00/00")
                        End If
                        If gudt項目Data(i).mintNoteFlag <> C_NOTE_HUYOU Then
                            If gudt項目Data(i).mintNoteFlag = C_NOTE_MEI Then
                                lbl年月日４Note.Visible = True
                                lbl年月日４Note.Text = gudt項目Data(i).mstrNoteContents

                            Else
                                lbl年月日４NmFrom.Visible = True
                                If gudt項目Data(i).mintToTxtFlag = 1 Then
                                    lbl年月日４NmTo.Visible = True
                                End If
                            End If
                        End If
                    Case 24
                        If gudt項目Data(i).mintFlag = 0 Then GoTo NextI

                        lbl年月日５.Text = .mstrName
                        ' With mintIndex 24 this row would take slots 47 and 48.
                        txt年月日５From.TabIndex = .mintIndex * 2 - 1 : txt年月日５From.TabStop = .mintTabStop
                        txt年月日５To.TabIndex = .mintIndex * 2 : txt年月日５To.TabStop = .mintTabStop
                        txt年月日５From.NnsMaxByte = .mintNnsMaxByte
                        txt年月日５To.NnsMaxByte = .mintNnsMaxByte
                        txt年月日５From.MaxLength = .mintNnsMaxByte
                        txt年月日５To.MaxLength = .mintNnsMaxByte
                        txt年月日５From.NnsMaxValue = 10 ^ (.mintNnsMaxByte) - 1
                        txt年月日５To.NnsMaxValue = 10 ^ (.mintNnsMaxByte) - 1
                        lbl年月日５.Top = .mintPosY
                        txt年月日５From.Top = .mintPosY
                        cbo年月日５From.Top = .mintPosY
                        lbl年月日５から.Top = .mintPosY
                        txt年月日５To.Top = .mintPosY
                        cbo年月日５To.Top = .mintPosY
                        lbl年月日５.Left = .mintPosX
                        txt年月日５From.Left = .mintPosX + C_Left_A
                        cbo年月日５From.Left = .mintPosX + C_Left_B
                        lbl年月日５から.Left = .mintPosX + C_Left_C
                        txt年月日５To.Left = .mintPosX + C_Left_D
                        cbo年月日５To.Left = .mintPosX + C_Left_E

                        lbl年月日５NmFrom.Top = .mintPosY + 28
                        lbl年月日５NmTo.Top = .mintPosY + 28
                        lbl年月日５Note.Top = .mintPosY + 28

                        lbl年月日５NmFrom.Left = .mintPosX + C_Left_A
                        lbl年月日５NmTo.Left = .mintPosX + C_Left_D
                        lbl年月日５Note.Left = .mintPosX + C_Left_A
                        lbl年月日５NmFrom.Text = ""
                        lbl年月日５NmTo.Text = ""
                        lbl年月日５Note.Text = ""
                        lbl年月日５.Visible = True
                        txt年月日５From.Visible = True
                        cbo年月日５From.Visible = True
                        If gudt項目Data(i).mintToTxtFlag = 1 Then
                            lbl年月日５から.Visible = True
                            txt年月日５To.Visible = True
                            cbo年月日５To.Visible = True
                            txt年月日５From.Text = Format(gudt項目Data(i).mlngInitFrom, "0000/00/00")
                            txt年月日５To.Text = Format(gudt項目Data(i).mlngInitTo, "0000/00/00")
                        Else

                            txt年月日５From.Text = Format(gudt項目Data(i).mlngInitFrom, "0000/00/00")
                        End If
                        If gudt項目Data(i).mintNoteFlag <> C_NOTE_HUYOU Then
                            If gudt項目Data(i).mintNoteFlag = C_NOTE_MEI Then
                                lbl年月日５Note.Visible = True
                                lbl年月日５Note.Text = gudt項目Data(i).mstrNoteContents

                            Else
                                lbl年月日５NmFrom.Visible = True
                                If gudt項目Data(i).mintToTxtFlag = 1 Then
                                    lbl年月日５NmTo.Visible = True
                                End If
                            End If
                        End If

                    Case 25
                        If gudt項目Data(i).mintFlag = 0 Then GoTo NextI

                        lblカラー名称.Text = .mstrName
                        ' With mintIndex 25 this row would take slots 49 and 50.
                        txtカラー名称From.TabIndex = .mintIndex * 2 - 1 : txtカラー名称From.TabStop = .mintTabStop
                        txtカラー名称To.TabIndex = .mintIndex * 2 : txtカラー名称To.TabStop = .mintTabStop
                        txtカラー名称From.NnsMaxByte = .mintNnsMaxByte
                        txtカラー名称To.NnsMaxByte = .mintNnsMaxByte
                        ' Like the part-number row, the colour-name row sets no NnsMaxValue and
                        ' takes its values as text.
                        txtカラー名称From.MaxLength = .mintNnsMaxByte
                        txtカラー名称To.MaxLength = .mintNnsMaxByte
                        ' This row has only a note on its second line: there are no combos and no
                        ' name labels.
                        lblカラー名称.Top = .mintPosY
                        txtカラー名称From.Top = .mintPosY
                        lblカラー名称から.Top = .mintPosY
                        txtカラー名称To.Top = .mintPosY
                        lblカラー名称.Left = .mintPosX
                        txtカラー名称From.Left = .mintPosX + C_Left_A
                        lblカラー名称から.Left = .mintPosX + C_Left_C
                        txtカラー名称To.Left = .mintPosX + C_Left_D
                        lblカラー名称Note.Top = .mintPosY + 28
                        lblカラー名称Note.Left = .mintPosX + C_Left_A
                        lblカラー名称Note.Text = ""
                        ' Only the caption and the From box are shown before the range test.
                        lblカラー名称.Visible = True
                        txtカラー名称From.Visible = True
                        If gudt項目Data(i).mintToTxtFlag = 1 Then
                            lblカラー名称から.Visible = True
                            txtカラー名称To.Visible = True

                            ' The text values are copied exactly as stored in the table.
                            txtカラー名称From.Text = gudt項目Data(i).mstrInitFrom
                            txtカラー名称To.Text = gudt項目Data(i).mstrInitTo
                        Else
                            ' Single-value mode copies only mstrInitFrom.
                            txtカラー名称From.Text = gudt項目Data(i).mstrInitFrom
                        End If
                        If gudt項目Data(i).mintNoteFlag <> C_NOTE_HUYOU Then
                            If gudt項目Data(i).mintNoteFlag = C_NOTE_MEI Then
                                lblカラー名称Note.Visible = True
                                lblカラー名称Note.Text = gudt項目Data(i).mstrNoteContents
                            End If
                        End If
                    Case 26
                        If gudt項目Data(i).mintFlag = 0 Then GoTo NextI

                        lblサイズ名称.Text = .mstrName
                        ' With mintIndex 26 this row would take slots 51 and 52.
                        txtサイズ名称From.TabIndex = .mintIndex * 2 - 1 : txtサイズ名称From.TabStop = .mintTabStop
                        txtサイズ名称To.TabIndex = .mintIndex * 2 : txtサイズ名称To.TabStop = .mintTabStop
                        txtサイズ名称From.NnsMaxByte = .mintNnsMaxByte
                        txtサイズ名称To.NnsMaxByte = .mintNnsMaxByte
                        ' The size-name row follows the colour-name row: text values, no combos
                        ' and no name labels.
                        txtサイズ名称From.MaxLength = .mintNnsMaxByte
                        txtサイズ名称To.MaxLength = .mintNnsMaxByte
                        lblサイズ名称.Top = .mintPosY
                        txtサイズ名称From.Top = .mintPosY
                        lblサイズ名称から.Top = .mintPosY
                        txtサイズ名称To.Top = .mintPosY
                        lblサイズ名称.Left = .mintPosX
                        txtサイズ名称From.Left = .mintPosX + C_Left_A
                        lblサイズ名称から.Left = .mintPosX + C_Left_C
                        txtサイズ名称To.Left = .mintPosX + C_Left_D
                        lblサイズ名称Note.Top = .mintPosY + 28
                        lblサイズ名称Note.Left = .mintPosX + C_Left_A
                        ' The note label is this row's only second-line label, so it is the only
                        ' one cleared.
                        lblサイズ名称Note.Text = ""
                        lblサイズ名称.Visible = True
                        txtサイズ名称From.Visible = True
                        If gudt項目Data(i).mintToTxtFlag = 1 Then
                            lblサイズ名称から.Visible = True
                            txtサイズ名称To.Visible = True

                            txtサイズ名称From.Text = gudt項目Data(i).mstrInitFrom
                            txtサイズ名称To.Text = gudt項目Data(i).mstrInitTo
                        Else
                            ' Single-value mode copies only mstrInitFrom.
                            txtサイズ名称From.Text = gudt項目Data(i).mstrInitFrom
                        End If
                        If gudt項目Data(i).mintNoteFlag <> C_NOTE_HUYOU Then
                            If gudt項目Data(i).mintNoteFlag = C_NOTE_MEI Then
                                lblサイズ名称Note.Visible = True
                                lblサイズ名称Note.Text = gudt項目Data(i).mstrNoteContents
                            End If
                        End If
                    Case 27
                        If gudt項目Data(i).mintFlag = 0 Then GoTo NextI

                        lbl店舗１.Text = .mstrName
                        ' The second store row has its free-entry box sharing From's tab slot and
                        ' spot. Unlike the first store row, it has no fixed-store lock.
                        txt店舗１From.TabIndex = .mintIndex * 2 - 1 : txt店舗１Free.TabIndex = .mintIndex * 2 - 1
                        ' TabStop goes to From and To only, and txt店舗１Free keeps its own setting.
                        txt店舗１From.TabStop = .mintTabStop
                        txt店舗１To.TabIndex = .mintIndex * 2 : txt店舗１To.TabStop = .mintTabStop
                        txt店舗１From.NnsMaxByte = .mintNnsMaxByte
                        txt店舗１To.NnsMaxByte = .mintNnsMaxByte
                        txt店舗１From.MaxLength = .mintNnsMaxByte
                        txt店舗１To.MaxLength = .mintNnsMaxByte
                        ' mintNnsMaxByte 4 gives a limit of 9999.
                        txt店舗１From.NnsMaxValue = 10 ^ (.mintNnsMaxByte) - 1
                        txt店舗１To.NnsMaxValue = 10 ^ (.mintNnsMaxByte) - 1
                        lbl店舗１.Top = .mintPosY
                        txt店舗１From.Top = .mintPosY
                        txt店舗１Free.Top = .mintPosY
                        ' cbo店舗１from is spelled with a lower-case f, which VB treats as the same
                        ' name as a spelling with From.
                        cbo店舗１from.Top = .mintPosY
                        lbl店舗１から.Top = .mintPosY
                        txt店舗１To.Top = .mintPosY
                        cbo店舗１To.Top = .mintPosY
                        lbl店舗１.Left = .mintPosX
                        txt店舗１From.Left = .mintPosX + C_Left_A
                        txt店舗１Free.Left = .mintPosX + C_Left_A
                        cbo店舗１from.Left = .mintPosX + C_Left_B
                        lbl店舗１から.Left = .mintPosX + C_Left_C
                        txt店舗１To.Left = .mintPosX + C_Left_D
                        cbo店舗１To.Left = .mintPosX + C_Left_E

                        lbl店舗１NmFrom.Top = .mintPosY + 28
                        lbl店舗１NmTo.Top = .mintPosY + 28
                        lbl店舗１Note.Top = .mintPosY + 28

                        lbl店舗１NmFrom.Left = .mintPosX + C_Left_A
                        lbl店舗１NmTo.Left = .mintPosX + C_Left_D
                        lbl店舗１Note.Left = .mintPosX + C_Left_A

                        lbl店舗１NmFrom.Text = ""
                        lbl店舗１NmTo.Text = ""
                        lbl店舗１Note.Text = ""
                        lbl店舗１.Visible = True
                        txt店舗１From.Visible = True
                        cbo店舗１from.Visible = True
                        lbl店舗１NmFrom.Visible = True
                        ' This row compares the note flag with the literal values 2 and 1 instead
                        ' of the named constants. Flag 2 changes nothing, so the NmFrom label
                        ' shown just above stays visible. Flag 1 shows the note text in place of
                        ' both name labels. Any other value shows the name labels.
                        If gudt項目Data(i).mintNoteFlag = 2 Then

                        ElseIf gudt項目Data(i).mintNoteFlag = 1 Then
                            lbl店舗１Note.Visible = True
                            lbl店舗１Note.Text = gudt項目Data(i).mstrNoteContents
                            lbl店舗１NmFrom.Visible = False
                            lbl店舗１NmTo.Visible = False
                        Else
                            ' NmFrom is set visible again here, although it was already shown
                            ' above. This branch adds NmTo for a range row.
                            lbl店舗１NmFrom.Visible = True
                            If gudt項目Data(i).mintToTxtFlag = 1 Then
                                lbl店舗１NmTo.Visible = True
                            End If
                        End If
                        ' Unlike the first store row, this row has no fixed-store check. A range
                        ' needs mintFlag and mintToTxtFlag both at 1. Otherwise the flag is
                        ' cleared and Sub画面項目セット店舗１_Sub takes over. The NmTo decision above was
                        ' made before this reset.
                        If gudt項目Data(i).mintFlag = 1 And gudt項目Data(i).mintToTxtFlag = 1 Then
                            ' The から label and the To side appear only here. On the helper path
                            ' they keep their earlier state.
                            lbl店舗１から.Visible = True
                            txt店舗１To.Visible = True
                            cbo店舗１To.Visible = True
                            ' "####0" prints 12 as "12".
                            txt店舗１From.Text = Format(gudt項目Data(i).mlngInitFrom, "####0")
                            txt店舗１To.Text = Format(gudt項目Data(i).mlngInitTo, "####0")

                        Else
                            gudt項目Data(i).mintToTxtFlag = 0
                            ' The flag is cleared first, so the helper sees 0 if it reads this
                            ' row's flag.
                            Call Sub画面項目セット店舗１_Sub()

                        End If
                    Case 28
                        If gudt項目Data(i).mintFlag = 0 Then GoTo NextI

                        lblテンダー.Text = .mstrName
                        ' The tender row follows the part-number pattern for its free-entry box:
                        ' it is placed only when mintFlag is not 1.
                        txtテンダーFrom.TabIndex = .mintIndex * 2 - 1 : txtテンダーFrom.TabStop = .mintTabStop
                        ' With mintIndex 28, From would take slot 55 and To slot 56.
                        txtテンダーTo.TabIndex = .mintIndex * 2 : txtテンダーTo.TabStop = .mintTabStop
                        txtテンダーFrom.NnsMaxByte = .mintNnsMaxByte
                        txtテンダーTo.NnsMaxByte = .mintNnsMaxByte
                        txtテンダーFrom.MaxLength = .mintNnsMaxByte
                        txtテンダーTo.MaxLength = .mintNnsMaxByte
                        txtテンダーFrom.NnsMaxValue = 10 ^ (.mintNnsMaxByte) - 1
                        txtテンダーTo.NnsMaxValue = 10 ^ (.mintNnsMaxByte) - 1
                        lblテンダー.Top = .mintPosY
                        txtテンダーFrom.Top = .mintPosY
                        cboテンダーFrom.Top = .mintPosY
                        lblテンダーから.Top = .mintPosY
                        txtテンダーTo.Top = .mintPosY
                        cboテンダーTo.Top = .mintPosY
                        lblテンダー.Left = .mintPosX
                        txtテンダーFrom.Left = .mintPosX + C_Left_A
                        cboテンダーFrom.Left = .mintPosX + C_Left_B
                        lblテンダーから.Left = .mintPosX + C_Left_C
                        txtテンダーTo.Left = .mintPosX + C_Left_D
                        cboテンダーTo.Left = .mintPosX + C_Left_E

                        lblテンダーNmFrom.Top = .mintPosY + 28
                        lblテンダーNmTo.Top = .mintPosY + 28
                        lblテンダーNote.Top = .mintPosY + 28

                        lblテンダーNmFrom.Left = .mintPosX + C_Left_A
                        lblテンダーNmTo.Left = .mintPosX + C_Left_D
                        lblテンダーNote.Left = .mintPosX + C_Left_A

                        lblテンダーNmFrom.Text = ""
                        lblテンダーNmTo.Text = ""
                        lblテンダーNote.Text = ""
                        lblテンダー.Visible = True
                        ' Only mintFlag 1 shows From and its combo.
                        If gudt項目Data(i).mintFlag = 1 Then

                            txtテンダーFrom.Visible = True
                            cboテンダーFrom.Visible = True
                            If gudt項目Data(i).mintToTxtFlag = 1 Then
                                lblテンダーから.Visible = True
                                txtテンダーTo.Visible = True
                                cboテンダーTo.Visible = True

                                ' "####0" prints 8 as "8".
                                txtテンダーFrom.Text = Format(gudt項目Data(i).mlngInitFrom, "####0")
                                txtテンダーTo.Text = Format(gudt項目Data(i).mlngInitTo, "####0")
                            Else

                                txtテンダーFrom.Text = Format(gudt項目Data(i).mlngInitFrom, "####0")
                            End If
                            If gudt項目Data(i).mintNoteFlag <> C_NOTE_HUYOU Then
                                If gudt項目Data(i).mintNoteFlag = C_NOTE_MEI Then
                                    lblテンダーNote.Visible = True
                                    lblテンダーNote.Text = gudt項目Data(i).mstrNoteContents

                                Else
                                    lblテンダーNmFrom.Visible = True
                                    If gudt項目Data(i).mintToTxtFlag = 1 Then
                                        lblテンダーNmTo.Visible = True
                                    End If
                                End If
                            End If
                        Else

                            ' As for part numbers, only this path places the free-entry box. The
                            ' mintFlag 1 path leaves its position and tab slot untouched.
                            txtテンダーFree.TabIndex = .mintIndex * 2 - 1
                            txtテンダーFree.Top = .mintPosY
                            txtテンダーFree.Left = .mintPosX + C_Left_A
                            gudt項目Data(i).mintToTxtFlag = 0
                            ' Because the flag is cleared before the call, later readers of this
                            ' row see a single-value row.
                            Call Sub画面項目セットテンダー_Sub()
                        End If
                    Case 29
                        If gudt項目Data(i).mintFlag = 0 Then GoTo NextI

                        ' The maker-group row has no single-value path: any non-zero mintFlag
                        ' shows From and its combo.
                        lblメーカーGP.Text = .mstrName
                        ' With mintIndex 29 this row would take slots 57 and 58.
                        txtメーカーGPFrom.TabIndex = .mintIndex * 2 - 1 : txtメーカーGPFrom.TabStop = .mintTabStop
                        txtメーカーGPTo.TabIndex = .mintIndex * 2 : txtメーカーGPTo.TabStop = .mintTabStop
                        txtメーカーGPFrom.NnsMaxByte = .mintNnsMaxByte
                        txtメーカーGPTo.NnsMaxByte = .mintNnsMaxByte
                        txtメーカーGPFrom.MaxLength = .mintNnsMaxByte
                        txtメーカーGPTo.MaxLength = .mintNnsMaxByte
                        txtメーカーGPFrom.NnsMaxValue = 10 ^ (.mintNnsMaxByte) - 1
                        txtメーカーGPTo.NnsMaxValue = 10 ^ (.mintNnsMaxByte) - 1
                        lblメーカーGP.Top = .mintPosY
                        txtメーカーGPFrom.Top = .mintPosY
                        cboメーカーGPFrom.Top = .mintPosY
                        lblメーカーGPから.Top = .mintPosY
                        txtメーカーGPTo.Top = .mintPosY
                        ' cboメーカーGPto, with a lower-case t, names the same control as a spelling
                        ' with To.
                        cboメーカーGPto.Top = .mintPosY
                        lblメーカーGP.Left = .mintPosX
                        txtメーカーGPFrom.Left = .mintPosX + C_Left_A
                        cboメーカーGPFrom.Left = .mintPosX + C_Left_B
                        lblメーカーGPから.Left = .mintPosX + C_Left_C
                        txtメーカーGPTo.Left = .mintPosX + C_Left_D
                        cboメーカーGPto.Left = .mintPosX + C_Left_E

                        lblメーカーGPNmFrom.Top = .mintPosY + 28
                        lblメーカーGPNmTo.Top = .mintPosY + 28
                        lblメーカーGPnote.Top = .mintPosY + 28

                        lblメーカーGPNmFrom.Left = .mintPosX + C_Left_A
                        lblメーカーGPNmTo.Left = .mintPosX + C_Left_D
                        lblメーカーGPnote.Left = .mintPosX + C_Left_A

                        lblメーカーGPNmFrom.Text = ""
                        lblメーカーGPNmTo.Text = ""
                        lblメーカーGPnote.Text = ""
                        lblメーカーGP.Visible = True
                        ' From and its combo are shown for any non-zero mintFlag.
                        txtメーカーGPFrom.Visible = True
                        cboメーカーGPFrom.Visible = True
                        If gudt項目Data(i).mintToTxtFlag = 1 Then
                            lblメーカーGPから.Visible = True
                            txtメーカーGPTo.Visible = True
                            cboメーカーGPto.Visible = True
                            ' "####0" prints 0 as "0".
                            txtメーカーGPFrom.Text = Format(gudt項目Data(i).mlngInitFrom, "####0")
                            txtメーカーGPTo.Text = Format(gudt項目Data(i).mlngInitTo, "####0")
                        Else

                            txtメーカーGPFrom.Text = Format(gudt項目Data(i).mlngInitFrom, "####0")
                        End If
                        If gudt項目Data(i).mintNoteFlag <> C_NOTE_HUYOU Then
                            If gudt項目Data(i).mintNoteFlag = C_NOTE_MEI Then
                                lblメーカーGPnote.Visible = True
                                lblメーカーGPnote.Text = gudt項目Data(i).mstrNoteContents

                            Else
                                lblメーカーGPNmFrom.Visible = True
                                If gudt項目Data(i).mintToTxtFlag = 1 Then
                                    lblメーカーGPNmTo.Visible = True
                                End If
                            End If
                        End If

                    Case 30
                        ' This row is wrapped in a flag test like the product row, instead of
                        ' using GoTo. It has name labels but no combos.
                        If gudt項目Data(i).mintFlag <> 0 Then
                            lblUTime.Text = .mstrName
                            ' With mintIndex 30 this row would take slots 59 and 60.
                            txtUTimeFrom.TabIndex = .mintIndex * 2 - 1 : txtUTimeFrom.TabStop = .mintTabStop
                            txtUTimeTo.TabIndex = .mintIndex * 2 : txtUTimeTo.TabStop = .mintTabStop
                            txtUTimeFrom.NnsMaxByte = .mintNnsMaxByte
                            txtUTimeTo.NnsMaxByte = .mintNnsMaxByte
                            txtUTimeFrom.MaxLength = .mintNnsMaxByte
                            txtUTimeTo.MaxLength = .mintNnsMaxByte
                            txtUTimeFrom.NnsMaxValue = 10 ^ (.mintNnsMaxByte) - 1
                            txtUTimeTo.NnsMaxValue = 10 ^ (.mintNnsMaxByte) - 1
                            lblUTime.Top = .mintPosY
                            txtUTimeFrom.Top = .mintPosY
                            lblUTimeから.Top = .mintPosY
                            txtUTimeTo.Top = .mintPosY
                            lblUTime.Left = .mintPosX
                            txtUTimeFrom.Left = .mintPosX + C_Left_A
                            lblUTimeから.Left = .mintPosX + C_Left_C
                            txtUTimeTo.Left = .mintPosX + C_Left_D
                            ' This row has name labels on its second line even though it has no
                            ' combos.
                            lblUTimeNmFrom.Top = .mintPosY + 28
                            lblUTimeNmTo.Top = .mintPosY + 28
                            lblUTimeNote.Top = .mintPosY + 28
                            lblUTimeNmFrom.Left = .mintPosX + C_Left_A
                            lblUTimeNmTo.Left = .mintPosX + C_Left_D
                            lblUTimeNote.Left = .mintPosX + C_Left_A
                            lblUTimeNmFrom.Text = ""
                            lblUTimeNmTo.Text = ""
                            lblUTimeNote.Text = ""
                            lblUTime.Visible = True
                            ' Only the caption and From are shown before the range test.
                            txtUTimeFrom.Visible = True
                            If gudt項目Data(i).mintToTxtFlag = 1 Then
                                lblUTimeから.Visible = True
                                txtUTimeTo.Visible = True
                                ' "####0" prints 930 as "930".
                                txtUTimeFrom.Text = Format(gudt項目Data(i).mlngInitFrom, "####0")
                                txtUTimeTo.Text = Format(gudt項目Data(i).mlngInitTo, "####0")
                            Else
                                txtUTimeFrom.Text = Format(gudt項目Data(i).mlngInitFrom, "####0")
                            End If
                            If gudt項目Data(i).mintNoteFlag <> C_NOTE_HUYOU Then
                                If gudt項目Data(i).mintNoteFlag = C_NOTE_MEI Then
                                    lblUTimeNote.Visible = True
                                    lblUTimeNote.Text = gudt項目Data(i).mstrNoteContents

                                Else
                                    lblUTimeNmFrom.Visible = True
                                    If gudt項目Data(i).mintToTxtFlag = 1 Then
                                        lblUTimeNmTo.Visible = True
                                    End If
                                End If
                            End If
                        End If
                End Select
            End With
' Every GoTo NextI jumps here from inside the With and the Select Case. VB allows a jump out of a
' With block, though not into one. Because the label sits inside the For body, Next still runs and
' i moves on to the next row.
NextI:
        Next

        'チェックボックス項目の表示
        With gudtチェックボックス項目Data(C_チェック1)
            ' A group is filled only when its mintFlag equals C_FLAG_YES. The controls of a group
            ' that is switched off are neither hidden nor cleared here.
            If .mintFlag = C_FLAG_YES Then
                'ダウンロードプリント
                gbox_chk_1.Visible = True
                ' Enabled is set to True together with Visible, so a group box that was disabled
                ' before becomes usable again. Child controls in WinForms follow their container's
                ' Enabled state.
                gbox_chk_1.Enabled = True
                ' The group caption comes from mstrGbxNm.
                gbox_chk_1.Text = .mstrGbxNm
                ' Each of the eight boxes is shown only when its own flag is True. A box whose
                ' flag is False is not touched, so it is not hidden here either.
                If .mblnchkNm1Flag = True Then
                    chk1_1.Visible = True
                    chk1_1.Text = .mstrchkNm1
                    ' Top and Left are measured from the top-left of the parent's client area. For
                    ' example, a Y of 20 and an X of 10 place the box 20 down and 10 across.
                    chk1_1.Top = .mintchkNm1_Y
                    chk1_1.Left = .mintchkNm1_X
                    ' This brings the box to the top of the z-order, so an overlapping control in
                    ' the same parent does not cover it at its new position.
                    chk1_1.BringToFront()
                End If
                ' Each checkbox reads its own numbered fields. Box 2 uses mblnchkNm2Flag,
                ' mstrchkNm2, mintchkNm2_Y and mintchkNm2_X.
                If .mblnchkNm2Flag = True Then
                    chk1_2.Visible = True
                    chk1_2.Text = .mstrchkNm2
                    chk1_2.Top = .mintchkNm2_Y
                    chk1_2.Left = .mintchkNm2_X
                    chk1_2.BringToFront()
                End If
                If .mblnchkNm3Flag = True Then
                    chk1_3.Visible = True
                    chk1_3.Text = .mstrchkNm3
                    chk1_3.Top = .mintchkNm3_Y
                    chk1_3.Left = .mintchkNm3_X
                    chk1_3.BringToFront()
                End If
                If .mblnchkNm4Flag = True Then
                    chk1_4.Visible = True
                    chk1_4.Text = .mstrchkNm4
                    chk1_4.Top = .mintchkNm4_Y
                    chk1_4.Left = .mintchkNm4_X
                    chk1_4.BringToFront()
                End If
                If .mblnchkNm5Flag = True Then
                    chk1_5.Visible = True
                    chk1_5.Text = .mstrchkNm5
                    chk1_5.Top = .mintchkNm5_Y
                    chk1_5.Left = .mintchkNm5_X
                    chk1_5.BringToFront()
                End If
                If .mblnchkNm6Flag = True Then
                    chk1_6.Visible = True
                    chk1_6.Text = .mstrchkNm6
                    chk1_6.Top = .mintchkNm6_Y
                    chk1_6.Left = .mintchkNm6_X
                    chk1_6.BringToFront()
                End If
                If .mblnchkNm7Flag = True Then
                    chk1_7.Visible = True
                    chk1_7.Text = .mstrchkNm7
                    chk1_7.Top = .mintchkNm7_Y
                    chk1_7.Left = .mintchkNm7_X
                    chk1_7.BringToFront()
                End If
                If .mblnchkNm8Flag = True Then
                    chk1_8.Visible = True
                    chk1_8.Text = .mstrchkNm8
                    chk1_8.Top = .mintchkNm8_Y
                    chk1_8.Left = .mintchkNm8_X
                    chk1_8.BringToFront()
                End If
            End If
            ' The bounds are applied even when the group is switched off, so the location and size
            ' from the table always take effect on the group box.
            gbox_chk_1.SetBounds(.mintLocationX, .mintLocationY, .mintSizeWidth, .mintSizeHeight)
        End With
        ' The second group is read without a length check, so the array must reach index C_チェック2,
        ' or this line throws.
        With gudtチェックボックス項目Data(C_チェック2)
            ' The second group reads the same field names from its own entry: chk2_1 to chk2_8
            ' follow that entry's flags 1 to 8.
            If .mintFlag = C_FLAG_YES Then
                'ダウンロードプリント
                gbox_chk_2.Visible = True
                ' As in the first group, Enabled and Visible are only ever set to True here.
                gbox_chk_2.Enabled = True
                gbox_chk_2.Text = .mstrGbxNm
                If .mblnchkNm1Flag = True Then
                    chk2_1.Visible = True
                    chk2_1.Text = .mstrchkNm1
                    chk2_1.Top = .mintchkNm1_Y
                    chk2_1.Left = .mintchkNm1_X
                    chk2_1.BringToFront()
                End If
                If .mblnchkNm2Flag = True Then
                    chk2_2.Visible = True
                    chk2_2.Text = .mstrchkNm2
                    chk2_2.Top = .mintchkNm2_Y
                    chk2_2.Left = .mintchkNm2_X
                    chk2_2.BringToFront()
                End If
                If .mblnchkNm3Flag = True Then
                    chk2_3.Visible = True
                    chk2_3.Text = .mstrchkNm3
                    chk2_3.Top = .mintchkNm3_Y
                    chk2_3.Left = .mintchkNm3_X
                    chk2_3.BringToFront()
                End If
                If .mblnchkNm4Flag = True Then
                    chk2_4.Visible = True
                    chk2_4.Text = .mstrchkNm4
                    chk2_4.Top = .mintchkNm4_Y
                    chk2_4.Left = .mintchkNm4_X
                    chk2_4.BringToFront()
                End If
                If .mblnchkNm5Flag = True Then
                    chk2_5.Visible = True
                    chk2_5.Text = .mstrchkNm5
                    chk2_5.Top = .mintchkNm5_Y
                    chk2_5.Left = .mintchkNm5_X
                    chk2_5.BringToFront()
                End If
                If .mblnchkNm6Flag = True Then
                    chk2_6.Visible = True
                    chk2_6.Text = .mstrchkNm6
                    chk2_6.Top = .mintchkNm6_Y
                    chk2_6.Left = .mintchkNm6_X
                    chk2_6.BringToFront()
                End If
                If .mblnchkNm7Flag = True Then
                    chk2_7.Visible = True
                    chk2_7.Text = .mstrchkNm7
                    chk2_7.Top = .mintchkNm7_Y
                    chk2_7.Left = .mintchkNm7_X
                    chk2_7.BringToFront()
                End If
                If .mblnchkNm8Flag = True Then
                    chk2_8.Visible = True
                    chk2_8.Text = .mstrchkNm8
                    chk2_8.Top = .mintchkNm8_Y
                    chk2_8.Left = .mintchkNm8_X
                    chk2_8.BringToFront()
                End If
            End If
            ' SetBounds takes x, y, width and height in that order. Values 10, 20, 300 and 80
            ' place the corner at (10, 20) with a size of 300 by 80.
            gbox_chk_2.SetBounds(.mintLocationX, .mintLocationY, .mintSizeWidth, .mintSizeHeight)
        End With
        ' The third checkbox group is read only when the array has exactly four elements. With
        ' three elements, or with more than four, it is skipped and gbox_chk_3 is left as it was.
        If gudtチェックボックス項目Data.Length = 4 Then
            ' C_チェック3 is read only under the length test above, so a shorter array never reaches
            ' this index.
            With gudtチェックボックス項目Data(C_チェック3)
                ' With exactly four elements, the highest index is 3.
                If .mintFlag = C_FLAG_YES Then
                    'ダウンロードプリント
                    gbox_chk_3.Visible = True
                    gbox_chk_3.Enabled = True
                    gbox_chk_3.Text = .mstrGbxNm
                    If .mblnchkNm1Flag = True Then
                        chk3_1.Visible = True
                        chk3_1.Text = .mstrchkNm1
                        chk3_1.Top = .mintchkNm1_Y
                        chk3_1.Left = .mintchkNm1_X
                        chk3_1.BringToFront()
                    End If
                    If .mblnchkNm2Flag = True Then
                        chk3_2.Visible = True
                        chk3_2.Text = .mstrchkNm2
                        chk3_2.Top = .mintchkNm2_Y
                        chk3_2.Left = .mintchkNm2_X
                        chk3_2.BringToFront()
                    End If
                    If .mblnchkNm3Flag = True Then
                        chk3_3.Visible = True
                        chk3_3.Text = .mstrchkNm3
                        chk3_3.Top = .mintchkNm3_Y
                        chk3_3.Left = .mintchkNm3_X
                        chk3_3.BringToFront()
                    End If
                    If .mblnchkNm4Flag = True Then
                        chk3_4.Visible = True
                        chk3_4.Text = .mstrchkNm4
                        chk3_4.Top = .mintchkNm4_Y
                        chk3_4.Left = .mintchkNm4_X
                        chk3_4.BringToFront()
                    End If
                    If .mblnchkNm5Flag = True Then
                        chk3_5.Visible = True
                        chk3_5.Text = .mstrchkNm5
                        chk3_5.Top = .mintchkNm5_Y
                        chk3_5.Left = .mintchkNm5_X
                        chk3_5.BringToFront()
                    End If
                    If .mblnchkNm6Flag = True Then
                        chk3_6.Visible = True
                        chk3_6.Text = .mstrchkNm6
                        chk3_6.Top = .mintchkNm6_Y
                        chk3_6.Left = .mintchkNm6_X
                        chk3_6.BringToFront()
                    End If
                    If .mblnchkNm7Flag = True Then
                        chk3_7.Visible = True
                        chk3_7.Text = .mstrchkNm7
                        chk3_7.Top = .mintchkNm7_Y
                        chk3_7.Left = .mintchkNm7_X
                        chk3_7.BringToFront()
                    End If
                    If .mblnchkNm8Flag = True Then
                        chk3_8.Visible = True
                        chk3_8.Text = .mstrchkNm8
                        chk3_8.Top = .mintchkNm8_Y
                        chk3_8.Left = .mintchkNm8_X
                        chk3_8.BringToFront()
                    End If
                End If
                ' Group 3's bounds are set only when the length test passes. Otherwise gbox_chk_3
                ' keeps its old position and size.
                gbox_chk_3.SetBounds(.mintLocationX, .mintLocationY, .mintSizeWidth, .mintSizeHeight)
            End With
        End If

        ' The radio groups use the same indexes 1 to 3 (C_ラジオ1 to C_ラジオ3) as the checkbox groups, but read
        ' their own table.
        With gudtラジオボックス項目Data(C_ラジオ1)
            ' Radio groups are shown only when mintFlag equals C_FLAG_YES, just like the checkbox
            ' groups.
            If .mintFlag = C_FLAG_YES Then
                'ダウンロードプリント
                gbox_rbn_1.Visible = True
                gbox_rbn_1.Enabled = True
                gbox_rbn_1.Text = .mstrGbxNm
                ' As with the checkboxes, a radio button whose flag is False is not touched, and
                ' its checked state is not changed here.
                If .mblnchkNm1Flag = True Then
                    ' Radio buttons that share a parent container uncheck each other when the user
                    ' picks one. This method does not choose which one starts checked.
                    rbn1_1.Visible = True
                    rbn1_1.Text = .mstrchkNm1
                    rbn1_1.Top = .mintchkNm1_Y
                    rbn1_1.Left = .mintchkNm1_X
                    rbn1_1.BringToFront()
                End If
                If .mblnchkNm2Flag = True Then
                    rbn1_2.Visible = True
                    rbn1_2.Text = .mstrchkNm2
                    rbn1_2.Top = .mintchkNm2_Y
                    rbn1_2.Left = .mintchkNm2_X
                    rbn1_2.BringToFront()
                End If
                If .mblnchkNm3Flag = True Then
                    rbn1_3.Visible = True
                    rbn1_3.Text = .mstrchkNm3
                    rbn1_3.Top = .mintchkNm3_Y
                    rbn1_3.Left = .mintchkNm3_X
                    rbn1_3.BringToFront()
                End If
                If .mblnchkNm4Flag = True Then
                    rbn1_4.Visible = True
                    rbn1_4.Text = .mstrchkNm4
                    rbn1_4.Top = .mintchkNm4_Y
                    rbn1_4.Left = .mintchkNm4_X
                    rbn1_4.BringToFront()
                End If
                If .mblnchkNm5Flag = True Then
                    rbn1_5.Visible = True
                    rbn1_5.Text = .mstrchkNm5
                    rbn1_5.Top = .mintchkNm5_Y
                    rbn1_5.Left = .mintchkNm5_X
                    rbn1_5.BringToFront()
                End If
                If .mblnchkNm6Flag = True Then
                    rbn1_6.Visible = True
                    rbn1_6.Text = .mstrchkNm6
                    rbn1_6.Top = .mintchkNm6_Y
                    rbn1_6.Left = .mintchkNm6_X
                    rbn1_6.BringToFront()
                End If
                If .mblnchkNm7Flag = True Then
                    rbn1_7.Visible = True
                    rbn1_7.Text = .mstrchkNm7
                    rbn1_7.Top = .mintchkNm7_Y
                    rbn1_7.Left = .mintchkNm7_X
                    rbn1_7.BringToFront()
                End If
                If .mblnchkNm8Flag = True Then
                    rbn1_8.Visible = True
                    rbn1_8.Text = .mstrchkNm8
                    rbn1_8.Top = .mintchkNm8_Y
                    rbn1_8.Left = .mintchkNm8_X
                    rbn1_8.BringToFront()
                End If
            End If

            ' As with the checkboxes, the bounds are set whether or not the group is switched on.
            gbox_rbn_1.SetBounds(.mintLocationX, .mintLocationY, .mintSizeWidth, .mintSizeHeight)
        End With

        ' The second radio group reads the same field names from its own table entry.
        With gudtラジオボックス項目Data(C_ラジオ2)
            If .mintFlag = C_FLAG_YES Then
                'ダウンロードプリント
                gbox_rbn_2.Visible = True
                gbox_rbn_2.Enabled = True
                gbox_rbn_2.Text = .mstrGbxNm
                If .mblnchkNm1Flag = True Then
                    rbn2_1.Visible = True
                    rbn2_1.Text = .mstrchkNm1
                    rbn2_1.Top = .mintchkNm1_Y
                    rbn2_1.Left = .mintchkNm1_X
                    rbn2_1.BringToFront()
                End If
                If .mblnchkNm2Flag = True Then
                    rbn2_2.Visible = True
                    rbn2_2.Text = .mstrchkNm2
                    rbn2_2.Top = .mintchkNm2_Y
                    rbn2_2.Left = .mintchkNm2_X
                    rbn2_2.BringToFront()
                End If
                If .mblnchkNm3Flag = True Then
                    rbn2_3.Visible = True
                    rbn2_3.Text = .mstrchkNm3
                    rbn2_3.Top = .mintchkNm3_Y
                    rbn2_3.Left = .mintchkNm3_X
                    rbn2_3.BringToFront()
                End If
                If .mblnchkNm4Flag = True Then
                    rbn2_4.Visible = True
                    rbn2_4.Text = .mstrchkNm4
                    rbn2_4.Top = .mintchkNm4_Y
                    rbn2_4.Left = .mintchkNm4_X
                    rbn2_4.BringToFront()
                End If
                If .mblnchkNm5Flag = True Then
                    rbn2_5.Visible = True
                    rbn2_5.Text = .mstrchkNm5
                    rbn2_5.Top = .mintchkNm5_Y
                    rbn2_5.Left = .mintchkNm5_X
                    rbn2_5.BringToFront()
                End If
                If .mblnchkNm6Flag = True Then
                    rbn2_6.Visible = True
                    rbn2_6.Text = .mstrchkNm6
                    rbn2_6.Top = .mintchkNm6_Y
                    rbn2_6.Left = .mintchkNm6_X
                    rbn2_6.BringToFront()
                End If
                If .mblnchkNm7Flag = True Then
                    rbn2_7.Visible = True
                    rbn2_7.Text = .mstrchkNm7
                    rbn2_7.Top = .mintchkNm7_Y
                    rbn2_7.Left = .mintchkNm7_X
                    rbn2_7.BringToFront()
                End If
                If .mblnchkNm8Flag = True Then
                    rbn2_8.Visible = True
                    rbn2_8.Text = .mstrchkNm8
                    rbn2_8.Top = .mintchkNm8_Y
                    rbn2_8.Left = .mintchkNm8_X
                    rbn2_8.BringToFront()
                End If
            End If
            ' The box is moved and resized even when its flag is off.
            gbox_rbn_2.SetBounds(.mintLocationX, .mintLocationY, .mintSizeWidth, .mintSizeHeight)
            ' After its bounds are set, the whole second radio group box is raised above any
            ' overlapping sibling controls. The first radio group box and the checkbox group boxes
            ' are not raised this way.
            gbox_rbn_2.BringToFront()
        End With

        ' This follows the same length rule as the checkboxes: the third radio group is read only
        ' when the array has exactly four elements.
        If gudtラジオボックス項目Data.Length = 4 Then
            ' C_ラジオ3 is read only under the length test above.
            With gudtラジオボックス項目Data(C_ラジオ3)
                If .mintFlag = C_FLAG_YES Then
                    'ダウンロードプリント
                    gbox_rbn_3.Visible = True
                    gbox_rbn_3.Enabled = True
                    gbox_rbn_3.Text = .mstrGbxNm
                    If .mblnchkNm1Flag = True Then
                        rbn3_1.Visible = True
                        rbn3_1.Text = .mstrchkNm1
                        rbn3_1.Top = .mintchkNm1_Y
                        rbn3_1.Left = .mintchkNm1_X
                        rbn3_1.BringToFront()
                    End If
                    If .mblnchkNm2Flag = True Then
                        rbn3_2.Visible = True
                        rbn3_2.Text = .mstrchkNm2
                        rbn3_2.Top = .mintchkNm2_Y
                        rbn3_2.Left = .mintchkNm2_X
                        rbn3_2.BringToFront()
                    End If
                    If .mblnchkNm3Flag = True Then
                        rbn3_3.Visible = True
                        rbn3_3.Text = .mstrchkNm3
                        rbn3_3.Top = .mintchkNm3_Y
                        rbn3_3.Left = .mintchkNm3_X
                        rbn3_3.BringToFront()
                    End If
                    If .mblnchkNm4Flag = True Then
                        rbn3_4.Visible = True
                        rbn3_4.Text = .mstrchkNm4
                        rbn3_4.Top = .mintchkNm4_Y
                        rbn3_4.Left = .mintchkNm4_X
                        rbn3_4.BringToFront()
                    End If
                    If .mblnchkNm5Flag = True Then
                        rbn3_5.Visible = True
                        rbn3_5.Text = .mstrchkNm5
                        rbn3_5.Top = .mintchkNm5_Y
                        rbn3_5.Left = .mintchkNm5_X
                        rbn3_5.BringToFront()
                    End If
                    If .mblnchkNm6Flag = True Then
                        rbn3_6.Visible = True
                        rbn3_6.Text = .mstrchkNm6
                        rbn3_6.Top = .mintchkNm6_Y
                        rbn3_6.Left = .mintchkNm6_X
                        rbn3_6.BringToFront()
                    End If
                    If .mblnchkNm7Flag = True Then
                        rbn3_7.Visible = True
                        rbn3_7.Text = .mstrchkNm7
                        rbn3_7.Top = .mintchkNm7_Y
                        rbn3_7.Left = .mintchkNm7_X
                        rbn3_7.BringToFront()
                    End If
                    If .mblnchkNm8Flag = True Then
                        rbn3_8.Visible = True
                        rbn3_8.Text = .mstrchkNm8
                        rbn3_8.Top = .mintchkNm8_Y
                        rbn3_8.Left = .mintchkNm8_X
                        rbn3_8.BringToFront()
                    End If
                End If
                ' Group 3's bounds are set only when the length test passes.
                gbox_rbn_3.SetBounds(.mintLocationX, .mintLocationY, .mintSizeWidth, .mintSizeHeight)
                ' The third radio group box is raised in the same way as the second, after its
                ' bounds are set.
                gbox_rbn_3.BringToFront()
            End With
        End If
    End Sub

End Class
