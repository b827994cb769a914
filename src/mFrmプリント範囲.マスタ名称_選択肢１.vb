' Builds and fills the code-to-name lookup tables used by this range-print form, writes dates
' picked from a calendar into the range boxes, and handles the first and second radio-button
' groups. Each subGet*NM routine adds a "CD" key column and an "NM" column to a shared DataTable
' and, in most cases, fills it at once through a shared query object with mintKaisya or mintKAISYA
' set to gintIni会社. The shop, registry and product tables keep their schema apart from their fill
' routines, so they can be cleared and reloaded later. The colour, size, season, tender and
' maker-group tables all go through gobjSName, whose mintMain must be set just before each fill.
Imports Oracle.DataAccess.Client
Imports Microsoft

Partial Public Class mFrmプリント範囲
    Inherits System.Windows.Forms.Form

#Region "マスタ名称取得 共通関数"
    ''' <summary>
    ''' Takes the date chosen in a calendar and writes it into the box selected by mintTag; a tag
    ''' that matches no Case leaves the form unchanged. Each branch then focuses the box it filled
    ''' and moves one step forward in tab order, so entry carries on past it.
    ''' </summary>
    Private Sub mclMCalender_Get(ByVal dtmOutdate As System.DateTime)
        Dim intWork As Integer

        Select Case mintTag
            Case C_年月F
                ' Format gives the six digits year then month as text, and assigning that text to
                ' an Integer turns it into a number such as 123456.
                intWork = Format(dtmOutdate, "yyyyMM")
                intWork = Format(dtmOutdate, "yyyyMM")
                ' The "0000/00" pattern puts a slash after the fourth digit, so 123456 is shown as
                ' 1234/56.
                txt年月From.Text = Format(intWork, "0000/00")
                ' Run right after the From box changes, so whatever subSYyyyMm_To_SDate derives
                ' from it matches the new text.
                Call subSYyyyMm_To_SDate()
                ' A mintToTxtFlag of 0 copies the month into the To box as well, which gives a
                ' one-month range, and then runs the matching To conversion.
                If gudt項目Data(C_年月).mintToTxtFlag = 0 Then
                    txt年月To.Text = txt年月From.Text
                    Call subEYyyyMm_To_EDate()
                End If

                txt年月From.Focus()
                ' With every flag set to True, this moves to the next tab-stop control inside
                ' nested containers and wraps past the last one.
                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)

            Case C_年月T
                intWork = Format(dtmOutdate, "yyyyMM")
                txt年月To.Text = Format(intWork, "0000/00")
                Call subEYyyyMm_To_EDate()
                txt年月To.Focus()
                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)

            Case C_日付F
                txt日付From.Text = Format(dtmOutdate, "yyyy/MM/dd")
                ' For the day-range pairs, a mintCopyFlag of 1 copies the From date into To. The
                ' To branches never write back to From.
                If gudt項目Data(C_日付).mintCopyFlag = 1 Then
                    txt日付To.Text = txt日付From.Text
                End If
                txt日付From.Focus()
                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)

            Case C_日付T
                txt日付To.Text = Format(dtmOutdate, "yyyy/MM/dd")
                txt日付To.Focus()
                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)

            Case C_年月日F
                txt年月日From.Text = Format(dtmOutdate, "yyyy/MM/dd")
                If gudt項目Data(C_年月日).mintCopyFlag = 1 Then
                    txt年月日To.Text = txt年月日From.Text
                End If
                txt年月日From.Focus()
                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)

            Case C_年月日T
                txt年月日To.Text = Format(dtmOutdate, "yyyy/MM/dd")
                txt年月日To.Focus()
                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)

            Case C_年月日２F
                txt年月日２From.Text = Format(dtmOutdate, "yyyy/MM/dd")
                If gudt項目Data(C_年月日２).mintCopyFlag = 1 Then
                    txt年月日２To.Text = txt年月日２From.Text
                End If
                txt年月日２From.Focus()
                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)

            Case C_年月日２T
                txt年月日２To.Text = Format(dtmOutdate, "yyyy/MM/dd")
                txt年月日２To.Focus()
                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)

            Case C_年月日３F
                txt年月日３From.Text = Format(dtmOutdate, "yyyy/MM/dd")
                If gudt項目Data(C_年月日３).mintCopyFlag = 1 Then
                    txt年月日３To.Text = txt年月日３From.Text
                End If
                txt年月日３From.Focus()
                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)

            Case C_年月日３T
                txt年月日３To.Text = Format(dtmOutdate, "yyyy/MM/dd")
                txt年月日３To.Focus()
                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)

            Case C_年月日４F
                txt年月日４From.Text = Format(dtmOutdate, "yyyy/MM/dd")
                If gudt項目Data(C_年月日４).mintCopyFlag = 1 Then
                    txt年月日４To.Text = txt年月日４From.Text
                End If
                txt年月日４From.Focus()
                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)

            Case C_年月日４T
                txt年月日４To.Text = Format(dtmOutdate, "yyyy/MM/dd")
                txt年月日４To.Focus()
                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)

            Case C_年月日５F
                txt年月日５From.Text = Format(dtmOutdate, "yyyy/MM/dd")
                If gudt項目Data(C_年月日５).mintCopyFlag = 1 Then
                    txt年月日５To.Text = txt年月日５From.Text
                End If
                txt年月日５From.Focus()
                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)

            Case C_年月日５T
                txt年月日５To.Text = Format(dtmOutdate, "yyyy/MM/dd")
                txt年月日５To.Focus()
                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)

        End Select
    End Sub

    ''' <summary>
    ''' Fills two shop tables when gintIniTenpoScd is 0. Otherwise gdtbTenpoS gets only its columns
    ''' and stays empty, and gdtbTenpo is filled through gobjTenpoScd instead.
    ''' </summary>
    Private Sub subGetTenpoNM()

        ' A one-element array, because DataTable.PrimaryKey takes an array of columns.
        Dim arrDtclmPrimaryKey(0) As DataColumn

        ' Making CD the primary key lets rows be found by code with Rows.Find, and loading two
        ' rows with the same CD throws. Adding a second "CD" column also throws, so this routine
        ' can run only once for each table.
        arrDtclmPrimaryKey(0) = gdtbTenpo.Columns.Add("CD", GetType(Integer))
        gdtbTenpo.PrimaryKey = arrDtclmPrimaryKey
        gdtbTenpo.Columns.Add("NM", GetType(String))

        arrDtclmPrimaryKey(0) = gdtbTenpoS.Columns.Add("CD", GetType(Integer))
        gdtbTenpoS.PrimaryKey = arrDtclmPrimaryKey
        gdtbTenpoS.Columns.Add("NM", GetType(String))

        ' The one gobjTenpo call fills gdtbTenpo and gdtbTenpoS, each through its own query
        ' method.
        If gintIniTenpoScd = 0 Then
            With gobjTenpo
                .mintKAISYA = gintIni会社
                Call .fncSQL_DataTable_Index_Get(gdtbTenpo)
                Call .fncSQL_DataTable_Index_Get_SCD(gdtbTenpoS)
            End With
        Else
            With gobjTenpoScd
                .mintKAISYA = gintIni会社
                Call .fncSQL_DataTable_Index_Get(gdtbTenpo)
            End With
        End If

    End Sub
    ''' <summary>
    ''' Same pattern for this table: schema first, then a fill for the current company through
    ''' gobjDbnri.
    ''' </summary>
    Private Sub subGetDbnriNM()

        Dim arrDtclmPrimaryKey(0) As DataColumn

        arrDtclmPrimaryKey(0) = gdtbDbnri.Columns.Add("CD", GetType(Integer))
        gdtbDbnri.PrimaryKey = arrDtclmPrimaryKey
        gdtbDbnri.Columns.Add("NM", GetType(String))

        With gobjDbnri
            .mintKAISYA = gintIni会社
            Call .fncSQL_DataTable_Index_Get(gdtbDbnri)
        End With

    End Sub

    Private Sub subGetBunriNM()

        Dim arrDtclmPrimaryKey(0) As DataColumn

        arrDtclmPrimaryKey(0) = gdtbBunri.Columns.Add("CD", GetType(Integer))
        gdtbBunri.PrimaryKey = arrDtclmPrimaryKey
        gdtbBunri.Columns.Add("NM", GetType(String))

        With gobjBunri
            .mintKAISYA = gintIni会社
            Call .fncSQL_DataTable_Index_Get(gdtbBunri)
        End With

    End Sub

    ''' <summary>
    ''' Same schema-then-fill pattern. The order matters, because the fill relies on CD and NM
    ''' already being there.
    ''' </summary>
    Private Sub subGetBumonNM()

        Dim arrDtclmPrimaryKey(0) As DataColumn

        arrDtclmPrimaryKey(0) = gdtbBumon.Columns.Add("CD", GetType(Integer))
        gdtbBumon.PrimaryKey = arrDtclmPrimaryKey
        gdtbBumon.Columns.Add("NM", GetType(String))

        With gobjBumon
            .mintKaisya = gintIni会社
            Call .fncSQL_DataTable_Index_Get(gdtbBumon)
        End With

    End Sub

    ''' <summary>
    ''' Builds the same two columns for the supplier table, then picks one of two fill queries.
    ''' </summary>
    Private Sub subGetSiireNM()

        Dim arrDtclmPrimaryKey(0) As DataColumn

        arrDtclmPrimaryKey(0) = gdtbSiire.Columns.Add("CD", GetType(Integer))
        gdtbSiire.PrimaryKey = arrDtclmPrimaryKey
        gdtbSiire.Columns.Add("NM", GetType(String))

        With gobjSiire
            .mintKAISYA = gintIni会社
            ' When the supplier item's mintHome is 81, the 帳合 query is used; any other value uses
            ' the plain index query.
            If gudt項目Data(C_仕入先).mintHome = 81 Then
                Call .fncSQL_DataTable_DataGridIndex_Get帳合(gdtbSiire)
            Else
                Call .fncSQL_DataTable_Index_Get(gdtbSiire)
            End If
        End With

    End Sub

    Private Sub subGetMakerNM()
        Dim arrDtclmPrimaryKey(0) As DataColumn

        arrDtclmPrimaryKey(0) = gdtbMaker.Columns.Add("CD", GetType(Integer))
        gdtbMaker.PrimaryKey = arrDtclmPrimaryKey
        gdtbMaker.Columns.Add("NM", GetType(String))

        With gobjMaker
            .mintKaisya = gintIni会社
            Call .fncSQL_DataTable_Index_Get(gdtbMaker)
        End With

    End Sub

    Private Sub subGetTantoNM()
        Dim arrDtclmPrimaryKey(0) As DataColumn

        ' Here the key column is Long rather than Integer, so codes above the Integer range fit.
        ' The product, Kmf and Tanto tables all use Long.
        arrDtclmPrimaryKey(0) = gdtbTanto.Columns.Add("CD", GetType(Long))
        gdtbTanto.PrimaryKey = arrDtclmPrimaryKey
        gdtbTanto.Columns.Add("NM", GetType(String))

        With gobjTanto
            .mintKAISYA = gintIni会社
            Call .fncSQL_DataTable_Index_Get(gdtbTanto)
        End With

    End Sub
#End Region

#Region "商品マスタ名称取得関数"
    ''' <summary>
    ''' Only builds the product table's schema. Rows are loaded later by subgdtbSyohn_Nm_Get, which
    ''' loads all rows, or subgdtbSyohn_Nm_Get条件, which loads a filtered set.
    ''' </summary>
    Private Sub subGetSyohnNM()
        Dim arrDtclmPrimaryKey(0) As DataColumn

        arrDtclmPrimaryKey(0) = gdtbSyohn.Columns.Add("CD", GetType(Long))
        gdtbSyohn.PrimaryKey = arrDtclmPrimaryKey
        gdtbSyohn.Columns.Add("NM", GetType(String))

    End Sub

    Private Sub subgdtbSyohn_Nm_Get()

        ' Clearing first lets this run again and again without running into duplicate keys from an
        ' earlier load.
        gdtbSyohn.Clear()
        With gobjSyohn
            .mintKaisya = gintIni会社
            Call .fncSQL_DataTable_Index_Get(gdtbSyohn)
        End With
    End Sub

    ''' <summary>
    ''' Loads products filtered by shop, category and department ranges. It does nothing when
    ''' gintIniSyohnCbo is not 0 or when FncSyohn_Home_Chk returns False, and in those cases any
    ''' rows already in gdtbSyohn stay.
    ''' </summary>
    Private Sub subgdtbSyohn_Nm_Get条件()
        Dim intK部門min As Integer
        Dim intK部門max As Integer
        Dim intK分類min As Integer
        Dim intK分類max As Integer
        Dim intK店舗min As Integer

        If gintIniSyohnCbo = 0 Then
            '================================================================================
            'Mod Start 2006/06/14
            If Not FncSyohn_Home_Chk() Then Return

            '================================================================================
            'Mod Start 2006/05/10
            '処理区分 99のとき キーが時々変わらない（99のとき ﾎｰﾑが０になることが合った為の処置）?
            intK店舗min = gFrmMs_Get.mintIn処理店舗
            ' When the category item is off (flag 0), or has no To box and From 0, the range 0..9999
            ' is used. Otherwise the From and To boxes give the bounds. CInt throws on blank or
            ' non-numeric text.
            If gudt項目Data(C_分類).mintFlag = 0 Then '分類
                intK分類min = 0
                intK分類max = 9999
            ElseIf txt分類To.Visible = False And CInt(txt分類From.Text) = 0 Then
                intK分類min = 0
                intK分類max = 9999
            ElseIf txt分類To.Visible = False Then
                intK分類min = CInt(txt分類From.Text)
                intK分類max = CInt(txt分類From.Text)
            Else
                intK分類min = CInt(txt分類From.Text)
                intK分類max = CInt(txt分類To.Text)
            End If
            ' The department bounds follow the same rule as the category bounds above. For
            ' example, From "12" with no To box gives 12 to 12, and From "0" with no To box gives
            ' 0 to 9999.
            If gudt項目Data(C_部門).mintFlag = 0 Then '部門
                intK部門min = 0
                intK部門max = 9999
            ElseIf txt部門To.Visible = False Then
                If CInt(txt部門From.Text) = 0 Then
                    intK部門min = 0
                    intK部門max = 9999
                Else
                    intK部門min = CInt(txt部門From.Text)
                    intK部門max = CInt(txt部門From.Text)
                End If
            Else
                intK部門min = CInt(txt部門From.Text)
                intK部門max = CInt(txt部門To.Text)
            End If
            '================================================================================
            'Mod Start 2006/05/10
            '処理区分 99のとき キーが時々変わらない（99のとき ﾎｰﾑが０になることが合った為の処置）?
            With gobjSyohn
                .mintKaisya = gintIni会社
                ' The table is cleared before the filtered load, so only rows that match the new
                ' ranges remain.
                gdtbSyohn.Clear()

                Dim wFrm As New Frmプリント範囲_Wait
                ' ShowDialog blocks until the wait form closes, so the query below runs only after
                ' that.
                wFrm.ShowDialog()
                wFrm = Nothing

                ' Passes the shop from gFrmMs_Get.mintIn処理店舗 and the two ranges worked out above,
                ' as min and max pairs.
                Call .FncSQL_DataTable_Get_条件_100(gdtbSyohn, intK店舗min, intK分類min, intK分類max, intK部門min, intK部門max)

            End With
        End If

    End Sub

#End Region

#Region "商品マスタ名称取得関数"
    ''' <summary>
    ''' Builds the Kmf schema, then loads its rows right away only when gintIniKmfCbo is 0. For any
    ''' other value the table is left with columns and no rows.
    ''' </summary>
    Private Sub subGetKmfNM()

        Dim arrDtclmPrimaryKey(0) As DataColumn

        arrDtclmPrimaryKey(0) = gdtbKmf.Columns.Add("CD", GetType(Long))
        gdtbKmf.PrimaryKey = arrDtclmPrimaryKey
        gdtbKmf.Columns.Add("NM", GetType(String))

        If gintIniKmfCbo = 0 Then
            Call subgdtbKmf_Nm_Get()
        End If

    End Sub

    Private Sub subgdtbKmf_Nm_Get()

        ' Clearing before loading lets subgdtbKmf_Nm_Get run again without hitting duplicate CD
        ' keys.
        gdtbKmf.Clear()
        With gobjKmf
            .mintKaisya = gintIni会社
            ' Uses the _1 variant of the index query, not the fncSQL_DataTable_Index_Get that the
            ' other tables use.
            Call .fncSQL_DataTable_Index_Get_1(gdtbKmf)
        End With

    End Sub
#End Region

#Region "クラスマスタ名称取得関数"
    ''' <summary>
    ''' Same schema-then-fill pattern for the class table, through gobjClass.
    ''' </summary>
    Private Sub subGetclassNM()
        Dim arrDtclmPrimaryKey(0) As DataColumn

        arrDtclmPrimaryKey(0) = gdtbClass.Columns.Add("CD", GetType(Integer))
        gdtbClass.PrimaryKey = arrDtclmPrimaryKey
        gdtbClass.Columns.Add("NM", GetType(String))

        With gobjClass
            .mintKaisya = gintIni会社
            Call .fncSQL_DataTable_Index_Get(gdtbClass)
        End With
    End Sub
#End Region

#Region "レジマスタ名称取得関数"
    ''' <summary>
    ''' Only builds the registry table's schema. subgdtbRegmf_Nm_Get or subgdtbRegmf_Nm_Get条件 loads
    ''' it later.
    ''' </summary>
    Private Sub subGetRegmfNM()
        Dim arrDtclmPrimaryKey(0) As DataColumn

        arrDtclmPrimaryKey(0) = gdtbRegmf.Columns.Add("CD", GetType(Integer))
        gdtbRegmf.PrimaryKey = arrDtclmPrimaryKey
        gdtbRegmf.Columns.Add("NM", GetType(String))

    End Sub

    ''' <summary>
    ''' Loads every registry row for the company. The clear at the start means each call replaces
    ''' the last load.
    ''' </summary>
    Private Sub subgdtbRegmf_Nm_Get()
        gdtbRegmf.Clear()
        With gobjRegmf
            .mintKaisya = gintIni会社
            'レジキーを、自動的に計算するため
            Call .fncSQL_DataTable_Index_Get(gdtbRegmf)
        End With
    End Sub

    Private Sub subgdtbRegmf_Nm_Get条件()
        ' The clear happens before the home check, so a failed check leaves the registry table
        ' empty rather than holding the last load.
        gdtbRegmf.Clear()

        If Not FncSyohn_Home_Chk() Then Return

        Dim intK店舗min As Integer

        '================================================================================
        'Mod Start 2006/05/10
        '処理区分 99のとき キーが時々変わらない（99のとき ﾎｰﾑが０になることが合った為の処置）?
        intK店舗min = gFrmMs_Get.mintIn処理店舗
        '================================================================================
        'Mod Start 2006/05/10
        '処理区分 99のとき キーが時々変わらない（99のとき ﾎｰﾑが０になることが合った為の処置）?
        With gobjRegmf
            .mintKaisya = gintIni会社
            ' Narrows the query to the current shop. mintTenpo stays set on gobjRegmf after this
            ' returns, and subgdtbRegmf_Nm_Get does not reset it.
            .mintTenpo = intK店舗min
            Call .fncSQL_DataTable_Index_Get(gdtbRegmf)
        End With
    End Sub

#End Region

#Region "カラーマスタ名称取得関数"
    ''' <summary>
    ''' Builds the colour table and fills it from gobjSName. The same object later serves size,
    ''' season, tender and maker group, so mintMain must be set again before each call.
    ''' </summary>
    Private Sub subGetColorNM()
        Dim arrDtclmPrimaryKey(0) As DataColumn

        arrDtclmPrimaryKey(0) = gdtbColor.Columns.Add("CD", GetType(Integer))
        gdtbColor.PrimaryKey = arrDtclmPrimaryKey
        gdtbColor.Columns.Add("NM", GetType(String))

        With gobjSName
            .mintKaisya = gintIni会社
            ' When gblnSNAME_Home_get is False, the fixed main code 8 is used; otherwise it comes
            ' from the colour item's settings.
            If gblnSNAME_Home_get = False Then
                .mintMain = 8
            Else
                ' Only the last two digits of mintHome are kept; for example, 208 Mod 100 gives 8.
                .mintMain = gudt項目Data(C_カラー).mintHome Mod 100
            End If
            Call .fncSNAME_DataTable_Get_NM(gdtbColor)
        End With
    End Sub
#End Region

#Region "サイズマスタ名称取得関数"
    ''' <summary>
    ''' Same as the colour routine, with fixed code 6 or the size item's mintHome Mod 100.
    ''' </summary>
    Private Sub subGetsizeNM()
        Dim arrDtclmPrimaryKey(0) As DataColumn

        arrDtclmPrimaryKey(0) = gdtbSize.Columns.Add("CD", GetType(Integer))
        gdtbSize.PrimaryKey = arrDtclmPrimaryKey
        gdtbSize.Columns.Add("NM", GetType(String))

        With gobjSName
            .mintKaisya = gintIni会社
            If gblnSNAME_Home_get = False Then
                .mintMain = 6
            Else
                .mintMain = gudt項目Data(C_サイズ).mintHome Mod 100
            End If
            Call .fncSNAME_DataTable_Get_NM(gdtbSize)
        End With
    End Sub
#End Region

#Region "季節マスタ名称取得関数"
    ''' <summary>
    ''' Same as the colour routine, with fixed code 3 or the season item's mintHome Mod 100.
    ''' </summary>
    Private Sub subGetkisetuNM()
        Dim arrDtclmPrimaryKey(0) As DataColumn

        arrDtclmPrimaryKey(0) = gdtbKisetu.Columns.Add("CD", GetType(Integer))
        gdtbKisetu.PrimaryKey = arrDtclmPrimaryKey
        gdtbKisetu.Columns.Add("NM", GetType(String))

        With gobjSName
            .mintKaisya = gintIni会社
            If gblnSNAME_Home_get = False Then
                .mintMain = 3
            Else
                .mintMain = gudt項目Data(C_季節).mintHome Mod 100

            End If
            Call .fncSNAME_DataTable_Get_NM(gdtbKisetu)
        End With
    End Sub
#End Region

#Region "テンダーマスタ名称取得関数"
    Private Sub subGetTenderNM()
        Dim arrDtclmPrimaryKey(0) As DataColumn

        ' gudt項目Data(C_テンダー) is read below, so this runs only when the array has more than 28 entries.
        ' Otherwise gdtbTender gets no columns at all.
        If gudt項目Data.Length > 28 Then

            arrDtclmPrimaryKey(0) = gdtbTender.Columns.Add("CD", GetType(Integer))
            gdtbTender.PrimaryKey = arrDtclmPrimaryKey
            gdtbTender.Columns.Add("NM", GetType(String))

            ' Inside the length check, the fixed code is 7, or else the tender item's mintHome Mod
            ' 100.
            With gobjSName
                .mintKaisya = gintIni会社
                If gblnSNAME_Home_get = False Then
                    .mintMain = 7
                Else
                    .mintMain = gudt項目Data(C_テンダー).mintHome Mod 100
                End If
                Call .fncSNAME_DataTable_Get_NM(gdtbTender)
            End With
        End If
    End Sub
#End Region

#Region "メーカーグループマスタ名称取得関数"
    ''' <summary>
    ''' Same as the colour routine, with fixed code 36 or the maker-group item's mintHome Mod 100.
    ''' </summary>
    Private Sub subGetMakerGpNM()
        Dim arrDtclmPrimaryKey(0) As DataColumn

        arrDtclmPrimaryKey(0) = gdtbMakerGp.Columns.Add("CD", GetType(Integer))
        gdtbMakerGp.PrimaryKey = arrDtclmPrimaryKey
        gdtbMakerGp.Columns.Add("NM", GetType(String))

        With gobjSName
            .mintKaisya = gintIni会社
            If gblnSNAME_Home_get = False Then
                .mintMain = 36
            Else
                .mintMain = gudt項目Data(C_メーカーGP).mintHome Mod 100

            End If
            Call .fncSNAME_DataTable_Get_NM(gdtbMakerGp)
        End With
    End Sub
#End Region

#Region "選択肢１_CheckedChanged"
    ''' <summary>
    ''' CheckedChanged fires both when this button gains its check and when it loses it. The
    ''' colouring and focus steps run in both cases, but the function-key call runs only on gaining
    ''' the check.
    ''' </summary>
    Private Sub rbn1_1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbn1_1.CheckedChanged
        ' Every button in the group is turned black first, so after the red below, this handler's
        ' own button is the only red one.
        rbn1_1.ForeColor = Color.Black
        rbn1_2.ForeColor = Color.Black
        rbn1_3.ForeColor = Color.Black
        rbn1_4.ForeColor = Color.Black
        rbn1_5.ForeColor = Color.Black
        rbn1_6.ForeColor = Color.Black
        rbn1_7.ForeColor = Color.Black
        rbn1_8.ForeColor = Color.Black
        rbn1_1.ForeColor = Color.Red
        If rbn1_1.Checked = True Then
            ' Passes 31 for this button; the other seven buttons in the group pass 32 through 38
            ' in order.
            Call CntFP_cntFkey_Down(31)
        End If
        ' When the shop box is disabled, focus goes to the department box and then moves forward
        ' in tab order from the shop box.
        If Me.txt店舗From.Enabled = False Then
            Me.txt部門From.Focus()
            Me.SelectNextControl(Me.txt店舗From, True, True, True, True)

        Else
            ' Moves one step forward from the shop box and then one step back from wherever that
            ' landed, which leaves focus on the tab stop just before the control that follows the
            ' shop box.
            Me.SelectNextControl(Me.txt店舗From, True, True, True, True)
            Me.SelectNextControl(Me.ActiveControl, False, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Same colouring, code call and focus steps as rbn1_1, with 32 as the code.
    ''' </summary>
    Private Sub rbn1_2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbn1_2.CheckedChanged
        rbn1_1.ForeColor = Color.Black
        rbn1_2.ForeColor = Color.Black
        rbn1_3.ForeColor = Color.Black
        rbn1_4.ForeColor = Color.Black
        rbn1_5.ForeColor = Color.Black
        rbn1_6.ForeColor = Color.Black
        rbn1_7.ForeColor = Color.Black
        rbn1_8.ForeColor = Color.Black
        rbn1_2.ForeColor = Color.Red
        If rbn1_2.Checked = True Then
            Call CntFP_cntFkey_Down(32)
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
    ''' Same steps as rbn1_1, with 33 as the code.
    ''' </summary>
    Private Sub rbn1_3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbn1_3.CheckedChanged
        rbn1_1.ForeColor = Color.Black
        rbn1_2.ForeColor = Color.Black
        rbn1_3.ForeColor = Color.Black
        rbn1_4.ForeColor = Color.Black
        rbn1_5.ForeColor = Color.Black
        rbn1_6.ForeColor = Color.Black
        rbn1_7.ForeColor = Color.Black
        rbn1_8.ForeColor = Color.Black
        rbn1_3.ForeColor = Color.Red
        If rbn1_3.Checked = True Then
            Call CntFP_cntFkey_Down(33)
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
    ''' Same steps as rbn1_1, with 34 as the code.
    ''' </summary>
    Private Sub rbn1_4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbn1_4.CheckedChanged
        rbn1_1.ForeColor = Color.Black
        rbn1_2.ForeColor = Color.Black
        rbn1_3.ForeColor = Color.Black
        rbn1_4.ForeColor = Color.Black
        rbn1_5.ForeColor = Color.Black
        rbn1_6.ForeColor = Color.Black
        rbn1_7.ForeColor = Color.Black
        rbn1_8.ForeColor = Color.Black
        rbn1_4.ForeColor = Color.Red
        If rbn1_4.Checked = True Then
            Call CntFP_cntFkey_Down(34)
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
    ''' Same steps as rbn1_1, with 35 as the code.
    ''' </summary>
    Private Sub rbn1_5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbn1_5.CheckedChanged
        rbn1_1.ForeColor = Color.Black
        rbn1_2.ForeColor = Color.Black
        rbn1_3.ForeColor = Color.Black
        rbn1_4.ForeColor = Color.Black
        rbn1_5.ForeColor = Color.Black
        rbn1_6.ForeColor = Color.Black
        rbn1_7.ForeColor = Color.Black
        rbn1_8.ForeColor = Color.Black
        rbn1_5.ForeColor = Color.Red
        If rbn1_5.Checked = True Then
            Call CntFP_cntFkey_Down(35)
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
    ''' Same steps as rbn1_1, with 36 as the code.
    ''' </summary>
    Private Sub rbn1_6_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbn1_6.CheckedChanged
        rbn1_1.ForeColor = Color.Black
        rbn1_2.ForeColor = Color.Black
        rbn1_3.ForeColor = Color.Black
        rbn1_4.ForeColor = Color.Black
        rbn1_5.ForeColor = Color.Black
        rbn1_6.ForeColor = Color.Black
        rbn1_7.ForeColor = Color.Black
        rbn1_8.ForeColor = Color.Black
        rbn1_6.ForeColor = Color.Red
        If rbn1_6.Checked = True Then
            Call CntFP_cntFkey_Down(36)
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
    ''' Same steps as rbn1_1, with 37 as the code.
    ''' </summary>
    Private Sub rbn1_7_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbn1_7.CheckedChanged
        rbn1_1.ForeColor = Color.Black
        rbn1_2.ForeColor = Color.Black
        rbn1_3.ForeColor = Color.Black
        rbn1_4.ForeColor = Color.Black
        rbn1_5.ForeColor = Color.Black
        rbn1_6.ForeColor = Color.Black
        rbn1_7.ForeColor = Color.Black
        rbn1_8.ForeColor = Color.Black
        rbn1_7.ForeColor = Color.Red
        If rbn1_7.Checked = True Then
            Call CntFP_cntFkey_Down(37)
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
    ''' Same steps as rbn1_1, with 38 as the code.
    ''' </summary>
    Private Sub rbn1_8_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbn1_8.CheckedChanged
        rbn1_1.ForeColor = Color.Black
        rbn1_2.ForeColor = Color.Black
        rbn1_3.ForeColor = Color.Black
        rbn1_4.ForeColor = Color.Black
        rbn1_5.ForeColor = Color.Black
        rbn1_6.ForeColor = Color.Black
        rbn1_7.ForeColor = Color.Black
        rbn1_8.ForeColor = Color.Black
        rbn1_8.ForeColor = Color.Red
        If rbn1_8.Checked = True Then
            Call CntFP_cntFkey_Down(38)
        End If
        If Me.txt店舗From.Enabled = False Then
            Me.txt部門From.Focus()
            Me.SelectNextControl(Me.txt店舗From, True, True, True, True)

        Else
            Me.SelectNextControl(Me.txt店舗From, True, True, True, True)
            Me.SelectNextControl(Me.ActiveControl, False, True, True, True)
        End If
    End Sub
#End Region

#Region "選択肢２"
    Private Sub rbn2_1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbn2_1.CheckedChanged
        ' Runs on every CheckedChanged, whether the button was checked or unchecked, and before
        ' the colours and the code call.
        Call sub通常指定()
        rbn2_1.ForeColor = Color.Black
        rbn2_2.ForeColor = Color.Black
        rbn2_3.ForeColor = Color.Black
        rbn2_4.ForeColor = Color.Black
        rbn2_5.ForeColor = Color.Black
        rbn2_6.ForeColor = Color.Black
        rbn2_7.ForeColor = Color.Black
        rbn2_8.ForeColor = Color.Black
        rbn2_1.ForeColor = Color.Red
        If rbn2_1.Checked = True Then
            ' The second group's first button passes 41, next to the 31 to 38 used by the first
            ' group.
            Call CntFP_cntFkey_Down(41)
        End If
        If Me.txt店舗From.Enabled = False Then
            Me.txt部門From.Focus()
            Me.SelectNextControl(Me.txt店舗From, True, True, True, True)

        Else
            Me.SelectNextControl(Me.txt店舗From, True, True, True, True)
            Me.SelectNextControl(Me.ActiveControl, False, True, True, True)
        End If
    End Sub

#End Region

End Class
