Imports System.Reflection
Imports Frmプリント範囲

''' <summary>Opens the dialog as the example does (its item table, groups, keys and header) for the form's tests, and the user's steps on it.</summary>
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

    ''' <summary>Types strText into txt and leaves it for txtNext, so the box's LostFocus checks run.</summary>
    Public Sub Leave(ByVal txt As TextBox, ByVal strText As String, ByVal txtNext As Control)
        txt.Focus()
        txt.Text = strText
        txtNext.Focus()
        Application.DoEvents()
    End Sub

    ''' <summary>A key pressed on the form (its KeyDown handler, as the keyboard with KeyPreview).</summary>
    Public Sub Key(ByVal frm As Form, ByVal k As Keys)
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).
            Invoke(frm, New Object() {New KeyEventArgs(k)})
    End Sub

    ''' <summary>Runs act on the next visible modal form of type T (a list, calendar, password dialog or message); the returned timer is disposed when none may come.</summary>
    Public Function OnNext(Of T As Form)(ByVal act As Action(Of T), Optional ByVal fncSkip As Func(Of T, Boolean) = Nothing) As Timer
        Dim tmr As New Timer With {.Interval = 200}
        AddHandler tmr.Tick, Sub()
                                 Dim frm As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(
                                     Function(f) f.Visible AndAlso f.Modal AndAlso (fncSkip Is Nothing OrElse Not fncSkip(f)))
                                 If frm Is Nothing Then Exit Sub
                                 tmr.Stop()
                                 tmr.Dispose()
                                 act(frm)
                             End Sub
        tmr.Start()
        Return tmr
    End Function
End Module
