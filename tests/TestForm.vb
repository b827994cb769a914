Imports Frmプリント範囲

''' <summary>Opens the dialog as the example does (its item table, groups, keys and header) for the form's tests.</summary>
Public Module TestForm

    ''' <summary>subFill, when given, changes the caller's part (flags, event handlers) after the example's Fill and before the dialog loads.</summary>
    Public Function Open(Optional ByVal subFill As Action(Of mFrmプリント範囲) = Nothing) As mFrmプリント範囲
        ' The dialog reads its settings from the program folder, which under the test runner is the
        ' test host's folder: the shipped settings are put there as an installation would.
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, clsCommDB.mclsCommDB.C_XML_FILE),
                     IO.Path.Combine(Application.StartupPath, clsCommDB.mclsCommDB.C_XML_FILE), True)
        Dim frm As New mFrmプリント範囲
        Example.Program.Fill(frm)
        If subFill IsNot Nothing Then subFill(frm)
        frm.Show()
        Application.DoEvents()
        Return frm
    End Function
End Module
