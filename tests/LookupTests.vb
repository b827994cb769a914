Imports System.Reflection

''' <summary>Look-up lists (frmMASTER_GET, FrmMT2_SYOHN_GET) driven through their grid and keys, over company 92.</summary>
Public Class LookupTests

    Private Shared Function Prepare() As clsCommDB.mclsCommDB
        Dim objCommDB As clsCommDB.mclsCommDB = TestDb.Open()
        For Each strTable As String In {"SYOHN", "BUMON", "SNAME"}
            TestDb.Exec(objCommDB, "DELETE FROM " & strTable & " WHERE KAISYA = 92")
        Next
        TestDb.Exec(objCommDB, "INSERT INTO BUMON (KAISYA, CD, NM, BUNRI) VALUES (92, 101, 'スーツ', 10), (92, 102, 'シャツ', 10), (92, 201, '青果', 20)")
        TestDb.Exec(objCommDB, "INSERT INTO SYOHN (KAISYA, CD, NM, SIIRE, MAKER, HINBAN, BUNRI, BUMON, TENPO) VALUES " &
            "(92, 1, '店舗1の品', 500, 7, 'H-1', 10, 101, 1), (92, 2, '全店の品', 500, 7, 'H-1', 10, 101, 0), " &
            "(92, 3, '店舗2の品', 500, 7, 'H-2', 10, 101, 2), (92, 4, '分類違い', 500, 7, 'H-2', 11, 101, 1), " &
            "(92, 5, '部門違い', 600, 8, 'H-3', 10, 102, 1)")
        TestDb.Exec(objCommDB, "INSERT INTO SNAME (KAISYA, MAIN, SUB, NM, VALUE1) VALUES (92, 999, 330, '品番は仕入先', 1)")
        Return objCommDB
    End Function

    ''' <summary>Shows the form modally and runs act on its grid once the list is loaded; act must close the form.</summary>
    Private Shared Sub Show(ByVal frm As Form, ByVal act As Action(Of DataGridView))
        ' VisibleChanged fires when ShowDialog makes the form visible and again when it hides on
        ' close; the Visible check lets act run only on the first. BeginInvoke queues act to run
        ' after the event returns, so it runs inside the dialog's message loop. The grid must be a
        ' direct child of the form, because only frm.Controls is searched.
        Dim h As EventHandler = Sub(s, e)
                                    If frm.Visible Then frm.BeginInvoke(Sub() act(frm.Controls.OfType(Of DataGridView)().First()))
                                End Sub
        AddHandler frm.VisibleChanged, h
        ' ShowDialog blocks until act closes the form, so an act that never closes it stalls the
        ' test here.
        frm.ShowDialog()
        ' Removing the handler matters because one form is shown several times; otherwise earlier
        ' acts would run again on each later show.
        RemoveHandler frm.VisibleChanged, h
    End Sub

    ''' <summary>
    ''' Calls the protected OnCellDoubleClick through reflection. This raises CellDoubleClick for
    ''' column 0 of intRow, as a mouse double-click would, with no real input.
    ''' </summary>
    Private Shared Sub DoubleClick(ByVal dgv As DataGridView, ByVal intRow As Integer)
        GetType(DataGridView).GetMethod("OnCellDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).
            Invoke(dgv, New Object() {New DataGridViewCellEventArgs(0, intRow)})
    End Sub

    ''' <summary>
    ''' Invokes the form's non-public ProcessCmdKey with an empty Message and the key. This is the
    ''' path a pressed command key such as Enter or Escape takes before any control sees it.
    ''' </summary>
    Private Shared Sub PressKey(ByVal frm As Form, ByVal key As Keys)
        frm.GetType().GetMethod("ProcessCmdKey", BindingFlags.NonPublic Or BindingFlags.Instance).
            Invoke(frm, New Object() {New Message(), key})
    End Sub

    ''' <summary>
    ''' Reads the CD cell of each grid row in display order, so a test's assertion also checks the
    ''' list's order.
    ''' </summary>
    Private Shared Function Codes(ByVal dgv As DataGridView) As Long()
        Return dgv.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CLng(r.Cells("CD").Value)).ToArray()
    End Function

    ''' <summary>
    ''' Store 1 with BUNRI 10..10 and BUMON 100..101 keeps only codes 1 (TENPO 1) and 2 (TENPO 0).
    ''' Code 3 drops out for store 2, code 4 for BUNRI 11 and code 5 for BUMON 102.
    ''' </summary>
    <Fact>
    Public Sub The_store_and_both_conditions_narrow_the_product_list()
        Dim objCommDB As clsCommDB.mclsCommDB = Prepare()
        Dim frm As New frmMASTER_GET.mfrmMASTER_GET With {
            .mcnnMate = objCommDB.mcnnMate, .mintInKaisya = 92, .mintInMaster = 101, .mintIn処理店舗 = 1,
            .mblnInCond1_Flag = True, .mstrInCond1_Name = "分類", .mlngInCond1_From = 10, .mlngInCond1_To = 10,
            .mblnInCond2_Flag = True, .mstrInCond2_Name = "部門", .mlngInCond2_From = 100, .mlngInCond2_To = 101}
        Dim lngCodes As Long() = Nothing
        Show(frm, Sub(dgv)
                      lngCodes = Codes(dgv)
                      frm.Close()
                  End Sub)
        Assert.Equal(New Long() {1, 2}, lngCodes)
    End Sub

    ''' <summary>
    ''' The same form is shown three times, so the last pass also shows that outputs from the
    ''' previous pick do not carry over to a cancel.
    ''' </summary>
    <Fact>
    Public Sub A_pick_returns_code_and_name_and_a_cancel_returns_none()
        Dim objCommDB As clsCommDB.mclsCommDB = Prepare()
        Dim frm As New frmMASTER_GET.mfrmMASTER_GET With {.mcnnMate = objCommDB.mcnnMate, .mintInKaisya = 92, .mintInMaster = 5,
            .mblnInCond1_Flag = True, .mstrInCond1_Name = "分類:", .mlngInCond1_From = 10, .mlngInCond1_To = 10}
        ' Master 5 with BUNRI 10 lists BUMON 101 and 102, so row 1 is 102. The double-click both
        ' picks and closes the form, as Show requires.
        Show(frm, Sub(dgv) DoubleClick(dgv, 1))
        Assert.True(frm.mblnOutFlag)
        Assert.Equal(102L, frm.mlngOutCD)
        Assert.Equal("102", frm.mstrOutCD)
        Assert.Equal("シャツ", frm.mstrOutNM)

        '品番一覧：コードは仕入先（名称マスター 999/330 = 1）、mstrOutCD は品番
        frm.mintInMaster = 30
        ' With the condition off, row 1 is expected to be the H-2 entry, whose SIIRE is 500.
        frm.mblnInCond1_Flag = False
        Show(frm, Sub(dgv)
                      ' Setting CurrentCell chooses which row the Enter key returns.
                      dgv.CurrentCell = dgv.Rows(1).Cells(0)
                      PressKey(frm, Keys.Enter)
                  End Sub)
        Assert.True(frm.mblnOutFlag)
        Assert.Equal(500L, frm.mlngOutCD)
        Assert.Equal("H-2", frm.mstrOutCD)

        Show(frm, Sub(dgv) PressKey(frm, Keys.Escape))
        Assert.False(frm.mblnOutFlag)
        Assert.Equal("", frm.mstrOutNM)
    End Sub

    ''' <summary>
    ''' Store 2 lists codes 2 (TENPO 0) and 3 (TENPO 2); codes 1, 4 and 5 belong to store 1. Row 1
    ''' is therefore code 3.
    ''' </summary>
    <Fact>
    Public Sub The_store_product_list_shows_the_store_and_common_products_and_returns_the_pick()
        Dim objCommDB As clsCommDB.mclsCommDB = Prepare()
        Dim frm As New FrmMT2_SYOHN_GET.mFrmMT2_SYOHN_GET With {.mcnnMate = objCommDB.mcnnMate, .mobjCmn = objCommDB,
                                                                .mintInKaisya = 92, .mintInTenpo = 2}
        Dim lngCodes As Long() = Nothing
        Show(frm, Sub(dgv)
                      lngCodes = Codes(dgv)
                      DoubleClick(dgv, 1)
                  End Sub)
        Assert.Equal(New Long() {2, 3}, lngCodes)
        Assert.True(frm.mblnOutFlag)
        Assert.Equal(3L, frm.mlngOutCD)
        Assert.Equal("店舗2の品", frm.mstrOutNM)
    End Sub
End Class
