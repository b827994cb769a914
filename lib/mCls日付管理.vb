Namespace cls共通

    ''' <summary>
    ''' 日付管理：締日による会計月（年月度）と日付範囲の変換。
    ''' 締日の日で月度が締まり、翌日から次の月度になる。締日 0 または月の日数以上（31 など）は月末締め。
    ''' 年月度は締日を含む暦月の yyyymm（20日締めの 202404 月度 = 2024/03/21～2024/04/20）。
    ''' </summary>
    Public Class mCls日付管理

        Public mint週開始 As Integer        '週の開始曜日（1=日曜～7=土曜）。ここでの計算には使わない
        Public mint期首 As Integer          '会計期首月。年月度は暦年の yyyymm なので、ここでの計算には使わない
        ''' <summary>
        ''' Negative values count as month-end too; with 30, April closes on the 30th just like
        ''' month-end, while January closes on the 30th and the 31st falls into the next 月度.
        ''' </summary>
        Public mint締日 As Integer          '締日（0 または月の日数以上は月末）

        Public mintStartDate As Integer     '開始日付 yyyymmdd（Fnc日付範囲取得 の入力）
        Public mintEndDate As Integer       '終了日付 yyyymmdd（Fnc日付範囲取得 の入力）
        ''' <summary>
        ''' Set by Fnc日付範囲取得, or by the caller before calling Fnc年月範囲取得 directly; either way these
        ''' are that method's input.
        ''' </summary>
        Public mintStart年月度 As Integer   '開始年月度 yyyymm
        Public mintEnd年月度 As Integer     '終了年月度 yyyymm
        Public mintStart月日付 As Integer   '開始年月度の初日 yyyymmdd
        Public mintEnd月日付 As Integer     '終了年月度の末日 yyyymmdd

        ''' <summary>
        ''' mintStartDate / mintEndDate を含む年月度を mintStart年月度 / mintEnd年月度 に求め、
        ''' その初日・末日を mintStart月日付 / mintEnd月日付 に入れる。日付が不正なら False（値は変えない）。
        ''' </summary>
        Public Function Fnc日付範囲取得() As Boolean
            Dim dtmStart As DateTime
            Dim dtmEnd As DateTime

            ' OrElse stops at the first bad date, and nothing is written until both parse, so a
            ' False here leaves every field as it was.
            If Not FncDate変換(mintStartDate, dtmStart) OrElse Not FncDate変換(mintEndDate, dtmEnd) Then
                Return False
            End If

            ' With 締日 20, 20240421 is past 2024/04/20 and becomes 202405, while 20240420 stays
            ' 202404.
            mintStart年月度 = Fnc年月度(dtmStart)
            mintEnd年月度 = Fnc年月度(dtmEnd)
            ' The two 年月度 are computed independently; which one is earlier is not compared.
            Return Fnc年月範囲取得()
        End Function

        ''' <summary>
        ''' mintStart年月度 の初日を mintStart月日付 に、mintEnd年月度 の末日を mintEnd月日付 に入れる。
        ''' 年月が不正なら False（値は変えない）。
        ''' </summary>
        Public Function Fnc年月範囲取得() As Boolean
            If Not Fnc年月Check(mintStart年月度) OrElse Not Fnc年月Check(mintEnd年月度) Then
                Return False
            End If

            '初日は前月度の締日の翌日
            Dim dtm前月 As New DateTime(mintStart年月度 \ 100, mintStart年月度 Mod 100, 1)
            ' AddMonths(-1) crosses the year: 202401 gives December 2023, whose 20th plus one day
            ' is 20231221 with 締日 20.
            dtm前月 = dtm前月.AddMonths(-1)
            mintStart月日付 = FncYmd(Fnc締日(dtm前月.Year, dtm前月.Month).AddDays(1))
            ' With month-end closing, 202402 ends on 20240229 because Fnc締日 takes the month length
            ' from DaysInMonth, which counts leap days.
            mintEnd月日付 = FncYmd(Fnc締日(mintEnd年月度 \ 100, mintEnd年月度 Mod 100))
            Return True
        End Function

        ''' <summary>その暦月の締めの日（締日 0 または月の日数以上は月末）</summary>
        Private Function Fnc締日(ByVal intYear As Integer, ByVal intMonth As Integer) As DateTime
            Dim intDays As Integer = DateTime.DaysInMonth(intYear, intMonth)
            ' Example: 締日 31 in April (30 days) gives April 30, and 締日 30 in April also gives
            ' April 30.
            If mint締日 <= 0 OrElse mint締日 >= intDays Then
                Return New DateTime(intYear, intMonth, intDays)
            End If
            Return New DateTime(intYear, intMonth, mint締日)
        End Function

        ''' <summary>日付の属する年月度 yyyymm（締めの日を過ぎていれば翌月度）</summary>
        Private Function Fnc年月度(ByVal dtmDate As DateTime) As Integer
            ' Parsed dates carry no time of day, so the closing day itself stays in the current
            ' 月度.
            If dtmDate > Fnc締日(dtmDate.Year, dtmDate.Month) Then
                ' AddMonths clamps the day (2024/01/31 becomes 2024/02/29), which does not matter
                ' since only year and month are kept.
                dtmDate = dtmDate.AddMonths(1)
            End If
            Return dtmDate.Year * 100 + dtmDate.Month
        End Function

        Private Shared Function Fnc年月Check(ByVal intYyyyMm As Integer) As Boolean
            Dim intYear As Integer = intYyyyMm \ 100
            Dim intMonth As Integer = intYyyyMm Mod 100
            '初日は前月から求めるため 1 年は除く
            Return intYear > 1 AndAlso intYear <= 9999 AndAlso intMonth >= 1 AndAlso intMonth <= 12
        End Function

        Private Shared Function FncDate変換(ByVal intYmd As Integer, ByRef dtmDate As DateTime) As Boolean
            ' The padded text must be a real calendar date, so 20240230 fails; on failure dtmDate
            ' is left as DateTime.MinValue.
            Return DateTime.TryParseExact(Format(intYmd, "00000000"), "yyyyMMdd",
                                          Globalization.CultureInfo.InvariantCulture,
                                          Globalization.DateTimeStyles.None, dtmDate)
        End Function

        Private Shared Function FncYmd(ByVal dtmDate As DateTime) As Integer
            Return dtmDate.Year * 10000 + dtmDate.Month * 100 + dtmDate.Day
        End Function

    End Class

End Namespace
