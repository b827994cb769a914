Imports Oracle.DataAccess.Client
Imports clsMaster

Namespace clsSYSTM

    ''' <summary>システムマスター（SYSTM）の１行：fncシステム_get のキー（会社）と結果</summary>
    Public Structure udtClsSystm
        Public mintKAISYA As Integer        '会社
        Public mintHAJIME As Integer        '期首月
        Public mintSIME As Integer          '締日
    End Structure

    ''' <summary>システムマスタークラス</summary>
    Public Class mclsSYSTM

        Public mcnnMate As OracleConnection
        Public mobjcommDB As clsCommDB.mclsCommDB
        ''' <summary>
        ''' Single-element array. Set mudtSYSTM(0).mintKAISYA, call fncシステム_get, then read the start
        ''' month and closing day from the same element.
        ''' </summary>
        Public mudtSYSTM(0) As udtClsSystm      'fncシステム_get のキーと結果（0 行目）

        ''' <summary>
        ''' mudtSYSTM(0) の会社の行を探し、あれば mintHAJIME / mintSIME を入れて True。無ければ（失敗も）何も変えずに False。
        ''' </summary>
        Public Function fncシステム_get() As Boolean
            Dim strSQL As String = "SELECT HAJIME, SIME FROM SYSTM WHERE KAISYA = :KAISYA"
            ' With on the array element updates mudtSYSTM(0) in place.
            With mudtSYSTM(0)
                Dim dtb As DataTable = fncSQL_Get(mcnnMate, mobjcommDB, "mclsSYSTM.fncシステム_get", strSQL,
                                                  "KAISYA", .mintKAISYA)
                ' Example: after subシステム_Clear_All, setting company 1 with no SYSTM row returns
                ' False and leaves HAJIME and SIME at 0.
                If dtb Is Nothing OrElse dtb.Rows.Count = 0 Then Return False
                ' KAISYA is the only key, and only the first returned row is read.
                .mintHAJIME = CInt(dtb.Rows(0)("HAJIME"))
                .mintSIME = CInt(dtb.Rows(0)("SIME"))
            End With
            Return True
        End Function

        ''' <summary>fncシステム_get のキーと結果を消す。</summary>
        Public Sub subシステム_Clear_All()
            ' A fresh one-element array puts the company, the start month and the closing day back
            ' to 0.
            ReDim mudtSYSTM(0)
        End Sub

    End Class

End Namespace
