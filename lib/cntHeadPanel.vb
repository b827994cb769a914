Namespace cntHaedPanel

    ''' <summary>
    ''' 画面ヘッダー行。mcntHP_NAME(1～9)を横一列に表示する
    ''' （1:プログラムID 4:店舗 6:端末 8:担当者コード 9:担当者名）。
    ''' </summary>
    Public Class cntHeadPanel
        Inherits UserControl

        ''' <summary>
        ''' Index 0 is unused. Assigning entries here shows nothing until mcntHP_Disp is called, and
        ''' an unset entry shows as a blank label.
        ''' </summary>
        Public mcntHP_NAME(9) As String

        ''' <summary>
        ''' The labels are created and positioned once in the constructor, and their positions never
        ''' change afterwards.
        ''' </summary>
        Private ReadOnly mlblName(9) As Label
        '各欄の幅
        Private Shared ReadOnly mintWidth() As Integer = {0, 110, 250, 60, 70, 60, 70, 60, 90, 180}

        Public Sub New()
            Dim intLeft As Integer = 2
            For i As Integer = 1 To 9
                mlblName(i) = New Label()
                mlblName(i).SetBounds(intLeft, 4, mintWidth(i), 24)
                mlblName(i).TextAlign = ContentAlignment.MiddleLeft
                Controls.Add(mlblName(i))
                ' Each label starts 4 pixels after the previous one ends. Example: label 1 starts
                ' at 2 and label 2 at 2 + 110 + 4 = 116.
                intLeft += mintWidth(i) + 4
            Next
            ' The labels span 2 + 950 + 36 = 988 pixels, which fits this width. There is no resize
            ' handling, so they do not move if the panel is resized.
            Size = New Size(1000, 32)
        End Sub

        ''' <summary>mcntHP_NAME の内容を表示する</summary>
        Public Sub mcntHP_Disp()
            For i As Integer = 1 To 9
                mlblName(i).Text = mcntHP_NAME(i)
            Next
        End Sub

    End Class

End Namespace
