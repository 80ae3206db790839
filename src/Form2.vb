''' <summary>
''' Provides a stop button whose click only sets the shared Pro flag to True; this form never sets
''' it back to False.
''' </summary>
Public Class Form2

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        '初期化処理は InitializeComponent() 呼び出しの後に記述します。
    End Sub

    '-----------------------------------------------------------------------
    ' 中止ボタンで処理の中断を知らせる（Module1.Pro を見て各処理が止まる）
    '-----------------------------------------------------------------------
    Private Sub btnStop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnStop.Click
        Pro = True
    End Sub

End Class
