Imports Frmプリント範囲

Public Class FormTests

    <Fact>
    Public Sub The_dialog_opens_from_the_callers_item_table()
        Dim frm As mFrmプリント範囲 = TestForm.Open()
        Try
            Assert.Equal("店舗", frm.lbl店舗.Text)
            Assert.True(frm.txt店舗To.Visible)
            Assert.Equal("山田 太郎", frm.CntHP.mcntHP_NAME(9))
        Finally
            frm.Close()
        End Try
    End Sub
End Class
