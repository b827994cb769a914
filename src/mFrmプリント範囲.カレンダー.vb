' Opens a modal calendar picker for whichever From/To year-month or date box on the print-range
' form is current, and hands the chosen date back to the form. The form field mintTag picks the
' box, and a shared setting gives the first day of the week. A box whose text parses as a date
' becomes the calendar's initial selection; otherwise gintSTART_Date is used. After the picker
' closes, a confirmed date goes to mclMCalender_Get, while a cancel puts focus back in the same
' box with its text selected. A new picker form is created and disposed on every call.
Imports clsCommDB

Partial Public Class mFrmプリント範囲
	Inherits System.Windows.Forms.Form


	''' <summary>
	''' mintTag must be set before this is called, because it chooses the text box. With a tag value
	''' not listed below, txtCalen stays Nothing. The picker then opens at its own default position
	''' with its default selection, and a cancel focuses no box.
	''' </summary>
	Private Sub subCalender_Syori()

		Dim mfrmCAL As New FrmMCalendar.mFrmMCalendar
		Dim txtCalen As TextBox = Nothing
		Dim pt As Point

		With mfrmCAL
			' Values 1 through 7 map to Sunday through Saturday. Any other value leaves the
			' calendar's own first-day setting unchanged.
			Select Case gintIni週開始曜日
				Case 1
					.mclMCalender1.FirstDayOfWeek = Day.Sunday
				Case 2
					.mclMCalender1.FirstDayOfWeek = Day.Monday
				Case 3
					.mclMCalender1.FirstDayOfWeek = Day.Tuesday
				Case 4
					.mclMCalender1.FirstDayOfWeek = Day.Wednesday
				Case 5
					.mclMCalender1.FirstDayOfWeek = Day.Thursday
				Case 6
					.mclMCalender1.FirstDayOfWeek = Day.Friday
				Case 7
					.mclMCalender1.FirstDayOfWeek = Day.Saturday
			End Select

			Select Case mintTag
				Case C_年月F
					' Top and Left are offsets from the item's stored layout position: From boxes
					' use C_Left_B, To boxes use C_Left_E. Every listed case also sets txtCalen,
					' so the Location assignment below replaces these values.
					.Top = gudt項目Data(C_年月).mintPosY + 28 + 2
					.Left = gudt項目Data(C_年月).mintPosX + C_Left_B + 2
					' For year-month text, the slashes are removed and day 01 is appended. For
					' example, "2023/04" becomes 202304, then 20230401, then "2023/04/01", so the
					' calendar starts on the first of that month. IsDate rejects results that are
					' not real dates, such as a month of 13.
					If IsDate(Format(CInt(Replace(txt年月From.Text, "/", "")) * 100 + 1, "0000/00/00")) Then
						.mclMCalender1.SelectionEnd = CDate(Format(CInt(Replace(txt年月From.Text, "/", "")) * 100 + 1, "0000/00/00"))
					Else
						' With no usable entry in the box, the start date gintSTART_Date is
						' formatted the same way and used as the initial selection.
						.mclMCalender1.SelectionEnd = CDate(Format(Int(gintSTART_Date), "0000/00/00"))
					End If
					.Text = "年月の選択"
					txtCalen = txt年月From
				Case C_年月T
					' To boxes use slightly larger offsets than From boxes (+5 and +10 against +2
					' and +2), but these are replaced below just like the From values.
					.Top = gudt項目Data(C_年月).mintPosY + 28 + 5
					.Left = gudt項目Data(C_年月).mintPosX + C_Left_E + 10
					If IsDate(Format(CInt(Replace(txt年月To.Text, "/", "")) * 100 + 1, "0000/00/00")) Then
						.mclMCalender1.SelectionEnd = CDate(Format(CInt(Replace(txt年月To.Text, "/", "")) * 100 + 1, "0000/00/00"))
					Else
						.mclMCalender1.SelectionEnd = CDate(Format(Int(gintSTART_Date), "0000/00/00"))
					End If
					.Text = "年月の選択"
					txtCalen = txt年月To
				Case C_日付F
					.Top = gudt項目Data(C_日付).mintPosY + 28 + 2
					.Left = gudt項目Data(C_日付).mintPosX + C_Left_B + 2
					' Full dates are handled the same way but without appending a day.
					' "2023/04/15" becomes 20230415, then "2023/04/15"; text typed without
					' slashes, such as "20230415", gives the same result.
					If IsDate(Format(CInt(Replace(txt日付From.Text, "/", "")), "0000/00/00")) Then
						.mclMCalender1.SelectionEnd = CDate(Format(Format(CInt(Replace(txt日付From.Text, "/", "")), "0000/00/00"), ""))
					Else
						.mclMCalender1.SelectionEnd = CDate(Format(gintSTART_Date, "0000/00/00"))
					End If
					' The caption shows a full date here, while the year-month cases above show a
					' year-month caption.
					.Text = "年月日の選択"

					txtCalen = txt日付From
				Case C_日付T
					.Top = gudt項目Data(C_日付).mintPosY + 28 + 5
					.Left = gudt項目Data(C_日付).mintPosX + C_Left_E + 10
					If IsDate(Format(CInt(Replace(txt日付To.Text, "/", "")), "0000/00/00")) Then
						.mclMCalender1.SelectionEnd = CDate(Format(Format(CInt(Replace(txt日付To.Text, "/", "")), "0000/00/00"), ""))
					Else
						.mclMCalender1.SelectionEnd = CDate(Format(gintSTART_Date, "0000/00/00"))
					End If
					.Text = "年月日の選択"
					txtCalen = txt日付To

				Case C_年月日F
					.Top = gudt項目Data(C_年月日).mintPosY + 28 + 2
					.Left = gudt項目Data(C_年月日).mintPosX + C_Left_B + 2
					If IsDate(Format(CInt(Replace(txt年月日From.Text, "/", "")), "0000/00/00")) Then
						.mclMCalender1.SelectionEnd = CDate(Format(Format(CInt(Replace(txt年月日From.Text, "/", "")), "0000/00/00"), ""))
					Else
						.mclMCalender1.SelectionEnd = CDate(Format(gintSTART_Date, "0000/00/00"))
					End If
					.Text = "年月日の選択"
					txtCalen = txt年月日From
				Case C_年月日T
					.Top = gudt項目Data(C_年月日).mintPosY + 28 + 5
					.Left = gudt項目Data(C_年月日).mintPosX + C_Left_E + 10
					If IsDate(Format(CInt(Replace(txt年月日To.Text, "/", "")), "0000/00/00")) Then
						.mclMCalender1.SelectionEnd = CDate(Format(Format(CInt(Replace(txt年月日To.Text, "/", "")), "0000/00/00"), ""))
					Else
						.mclMCalender1.SelectionEnd = CDate(Format(gintSTART_Date, "0000/00/00"))
					End If
					.Text = "年月日の選択"
					txtCalen = txt年月日To
				Case C_年月日２F
					.Top = gudt項目Data(C_年月日２).mintPosY + 28 + 2
					.Left = gudt項目Data(C_年月日２).mintPosX + C_Left_B + 2
					If IsDate(Format(CInt(Replace(txt年月日２From.Text, "/", "")), "0000/00/00")) Then
						.mclMCalender1.SelectionEnd = CDate(Format(Format(CInt(Replace(txt年月日２From.Text, "/", "")), "0000/00/00"), ""))
					Else
						.mclMCalender1.SelectionEnd = CDate(Format(gintSTART_Date, "0000/00/00"))
					End If
					.Text = "年月日の選択"
					txtCalen = txt年月日２From
				Case C_年月日２T
					.Top = gudt項目Data(C_年月日２).mintPosY + 28 + 5
					.Left = gudt項目Data(C_年月日２).mintPosX + C_Left_E + 10
					If IsDate(Format(CInt(Replace(txt年月日２To.Text, "/", "")), "0000/00/00")) Then
						.mclMCalender1.SelectionEnd = CDate(Format(Format(CInt(Replace(txt年月日２To.Text, "/", "")), "0000/00/00"), ""))
					Else
						.mclMCalender1.SelectionEnd = CDate(Format(gintSTART_Date, "0000/00/00"))
					End If
					.Text = "年月日の選択"
					txtCalen = txt年月日２To
				Case C_年月日３F
					.Top = gudt項目Data(C_年月日３).mintPosY + 28 + 2
					.Left = gudt項目Data(C_年月日３).mintPosX + C_Left_B + 2
					If IsDate(Format(CInt(Replace(txt年月日３From.Text, "/", "")), "0000/00/00")) Then
						.mclMCalender1.SelectionEnd = CDate(Format(Format(CInt(Replace(txt年月日３From.Text, "/", "")), "0000/00/00"), ""))
					Else
						.mclMCalender1.SelectionEnd = CDate(Format(gintSTART_Date, "0000/00/00"))
					End If
					.Text = "年月日の選択"
					txtCalen = txt年月日３From
				Case C_年月日３T
					.Top = gudt項目Data(C_年月日３).mintPosY + 28 + 5
					.Left = gudt項目Data(C_年月日３).mintPosX + C_Left_E + 10
					If IsDate(Format(CInt(Replace(txt年月日３To.Text, "/", "")), "0000/00/00")) Then
						.mclMCalender1.SelectionEnd = CDate(Format(Format(CInt(Replace(txt年月日３To.Text, "/", "")), "0000/00/00"), ""))
					Else
						.mclMCalender1.SelectionEnd = CDate(Format(gintSTART_Date, "0000/00/00"))
					End If
					.Text = "年月日の選択"
					txtCalen = txt年月日３To
				Case C_年月日４F
					.Top = gudt項目Data(C_年月日４).mintPosY + 28 + 2
					.Left = gudt項目Data(C_年月日４).mintPosX + C_Left_B + 2
					If IsDate(Format(CInt(Replace(txt年月日４From.Text, "/", "")), "0000/00/00")) Then
						.mclMCalender1.SelectionEnd = CDate(Format(Format(CInt(Replace(txt年月日４From.Text, "/", "")), "0000/00/00"), ""))
					Else
						.mclMCalender1.SelectionEnd = CDate(Format(gintSTART_Date, "0000/00/00"))
					End If
					.Text = "年月日の選択"
					txtCalen = txt年月日４From
				Case C_年月日４T
					.Top = gudt項目Data(C_年月日４).mintPosY + 28 + 5
					.Left = gudt項目Data(C_年月日４).mintPosX + C_Left_E + 10
					If IsDate(Format(CInt(Replace(txt年月日４To.Text, "/", "")), "0000/00/00")) Then
						.mclMCalender1.SelectionEnd = CDate(Format(Format(CInt(Replace(txt年月日４To.Text, "/", "")), "0000/00/00"), ""))
					Else
						.mclMCalender1.SelectionEnd = CDate(Format(gintSTART_Date, "0000/00/00"))
					End If
					.Text = "年月日の選択"
					txtCalen = txt年月日４To
				Case C_年月日５F
					.Top = gudt項目Data(C_年月日５).mintPosY + 28 + 2
					.Left = gudt項目Data(C_年月日５).mintPosX + C_Left_B + 2
					If IsDate(Format(CInt(Replace(txt年月日５From.Text, "/", "")), "0000/00/00")) Then
						.mclMCalender1.SelectionEnd = CDate(Format(Format(CInt(Replace(txt年月日５From.Text, "/", "")), "0000/00/00"), ""))
					Else
						.mclMCalender1.SelectionEnd = CDate(Format(gintSTART_Date, "0000/00/00"))
					End If
					.Text = "年月日の選択"
					txtCalen = txt年月日５From
				Case C_年月日５T
					.Top = gudt項目Data(C_年月日５).mintPosY + 28 + 5
					.Left = gudt項目Data(C_年月日５).mintPosX + C_Left_E + 10
					If IsDate(Format(CInt(Replace(txt年月日５To.Text, "/", "")), "0000/00/00")) Then
						.mclMCalender1.SelectionEnd = CDate(Format(Format(CInt(Replace(txt年月日５To.Text, "/", "")), "0000/00/00"), ""))
					Else
						.mclMCalender1.SelectionEnd = CDate(Format(gintSTART_Date, "0000/00/00"))
					End If
					.Text = "年月日の選択"
					txtCalen = txt年月日５To
			End Select
			If Not txtCalen Is Nothing Then '2017/12/04
				' This is the box's bottom-left corner converted to screen coordinates, so the
				' picker appears directly under the box that opened it.
				pt = txtCalen.PointToScreen(New Point(0, txtCalen.Height))
				.Location = pt
			End If

			' ShowDialog blocks until the picker closes. mblnOutFlag and mdtmOutDate are read
			' afterwards, so they must be read before the Dispose call at the end.
			.ShowDialog(Me)
			If .mblnOutFlag = True Then
				' Only a confirmed selection passes a date on; mdtmOutDate is not read at all when
				' mblnOutFlag is False.
				Call mclMCalender_Get(.mdtmOutDate)
			Else
				' On cancel, focus returns to the box that opened the picker and its text is
				' selected, so the user can type over it. This uses the same tag-to-box mapping as
				' the first Select Case.
				Select Case mintTag
					Case C_年月F
						txt年月From.Focus()
						txt年月From.SelectAll()
					Case C_年月T
						txt年月To.Focus()
						txt年月To.SelectAll()
					Case C_日付F
						txt日付From.Focus()
						txt日付From.SelectAll()
					Case C_日付T
						txt日付To.Focus()
						txt日付To.SelectAll()
						'2016/10/11
					Case C_年月日F
						txt年月日From.Focus()
						txt年月日From.SelectAll()
					Case C_年月日T
						txt年月日To.Focus()
						txt年月日To.SelectAll()
					Case C_年月日２F
						txt年月日２From.Focus()
						txt年月日２From.SelectAll()
					Case C_年月日２T
						txt年月日２To.Focus()
						txt年月日２To.SelectAll()
					Case C_年月日３F
						txt年月日３From.Focus()
						txt年月日３From.SelectAll()
					Case C_年月日３T
						txt年月日３To.Focus()
						txt年月日３To.SelectAll()
					Case C_年月日４F
						txt年月日４From.Focus()
						txt年月日４From.SelectAll()
					Case C_年月日４T
						txt年月日４To.Focus()
						txt年月日４To.SelectAll()
					Case C_年月日５F
						txt年月日５From.Focus()
						txt年月日５From.SelectAll()
					Case C_年月日５T
						txt年月日５To.Focus()
						txt年月日５To.SelectAll()

				End Select
			End If

		End With
		' Disposal happens only after the result fields have been read; the next call builds a
		' fresh picker.
		mfrmCAL.Dispose()
		mfrmCAL = Nothing
		' The form is repainted after the modal picker has gone.
		Me.Refresh()
	End Sub

End Class
