Imports Frmプリント範囲

''' <summary>Opens the dialog as the example does (its item table, groups, keys and header) for the form's tests.</summary>
Public Module TestForm

    Public Function Open() As mFrmプリント範囲
        ' The dialog reads its settings from the program folder, which under the test runner is the
        ' test host's folder: the shipped settings are put there as an installation would.
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, clsCommDB.mclsCommDB.C_XML_FILE),
                     IO.Path.Combine(Application.StartupPath, clsCommDB.mclsCommDB.C_XML_FILE), True)
        Dim frm As New mFrmプリント範囲
        Example.Program.Fill(frm)
        frm.Show()
        Application.DoEvents()
        Return frm
    End Function

    ''' <summary>Runs act once the next modal window (a list, dialog or message box) is up, on the UI thread.</summary>
    Public Sub OnNextModal(ByVal act As Action(Of Form))
        Dim tmr As New Timer With {.Interval = 200}
        AddHandler tmr.Tick, Sub()
                                 Dim frmTop As Form = Form.ActiveForm
                                 If frmTop Is Nothing OrElse Not frmTop.Modal Then Exit Sub
                                 tmr.Stop()
                                 tmr.Dispose()
                                 act(frmTop)
                             End Sub
        tmr.Start()
    End Sub
End Module
