Public Class frmShare

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        '初期化処理は InitializeComponent() 呼び出しの後に記述します。
    End Sub

End Class
