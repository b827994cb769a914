''' <summary>
''' Checks the closing-day date logic of cls共通.mCls日付管理 and the customer-label handling of
''' cls共通.mClsＪＡＮ管理. Each case sets fields, calls one method and reads the result fields. Fnc日付範囲取得
''' maps dates to 年月度, and Fnc年月範囲取得 maps 年月度 to the first and last dates of those periods.
''' </summary>
Public Class CommonTests

    Private Shared Function Fnc日付管理(ByVal int締日 As Integer) As cls共通.mCls日付管理
        Return New cls共通.mCls日付管理 With {.mint週開始 = 1, .mint期首 = 4, .mint締日 = int締日}
    End Function

    <Fact>
    Public Sub Closing_day_20_closes_the_month_on_the_20th_also_across_a_year_end()
        Dim obj As cls共通.mCls日付管理 = Fnc日付管理(20)
        ' With closing day 20, April 20 still falls in 202404, while December 21 is past the
        ' December close and lands in 202401 of the next year.
        obj.mintStartDate = 20240420
        obj.mintEndDate = 20231221
        Assert.True(obj.Fnc日付範囲取得())
        Assert.Equal(202404, obj.mintStart年月度)
        Assert.Equal(202401, obj.mintEnd年月度)

        obj.mintStart年月度 = 202312
        obj.mintEnd年月度 = 202401
        Assert.True(obj.Fnc年月範囲取得())
        ' 202312 starts the day after the November 20 close, so 20231121.
        Assert.Equal(20231121, obj.mintStart月日付)
        Assert.Equal(20240120, obj.mintEnd月日付)
    End Sub

    <Fact>
    Public Sub Closing_day_0_or_past_the_month_length_means_month_end()
        Dim obj As cls共通.mCls日付管理 = Fnc日付管理(0)
        obj.mintStart年月度 = 202403
        obj.mintEnd年月度 = 202402
        Assert.True(obj.Fnc年月範囲取得())
        Assert.Equal(20240301, obj.mintStart月日付)
        Assert.Equal(20240229, obj.mintEnd月日付)

        obj.mint締日 = 30        '2月は月末、3月は30日締め
        obj.mintStartDate = 20240331
        obj.mintEndDate = 20240229
        Assert.True(obj.Fnc日付範囲取得())
        Assert.Equal(202404, obj.mintStart年月度)
        Assert.Equal(202402, obj.mintEnd年月度)
        ' 20240331 is the day after the March 30 close, so it opens 202404 and is that period's
        ' first date; 20240230 below is not a real date and gives False.
        Assert.Equal(20240331, obj.mintStart月日付)

        obj.mintStartDate = 20240230
        Assert.False(obj.Fnc日付範囲取得())
    End Sub

    <Fact>
    Public Sub Customer_label_gives_the_customer_code_only_with_the_prefix_and_a_good_check_digit()
        Dim obj As New cls共通.mClsＪＡＮ管理 With {.mblnJAN_Check = True, .mintKYAKU_Label_CD = 29}
        ' The last digit is the JAN check digit: 2+0+0+1+3+5 plus three times 9+0+0+2+4+6 is 74,
        ' so it must be 6; the ten digits between prefix 29 and it, 0000123456, give 123456.
        obj.mlngInJAN = 2900001234566
        Assert.True(obj.Fnc顧客ラベル処理())
        Assert.Equal(123456L, obj.mlngOutJAN)

        obj.mlngInJAN = 2900001234565        'チェックデジット違い
        Assert.False(obj.Fnc顧客ラベル処理())
        Assert.Equal(2900001234565L, obj.mlngOutJAN)

        obj.mlngInJAN = 4900001234564        '正しい JAN だが別の先頭コード
        Assert.False(obj.Fnc顧客ラベル処理())
        Assert.Equal(4900001234564L, obj.mlngOutJAN)
    End Sub

End Class
