Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    '-----------------------------------------------------------------------
    ' 新しい行の各列（2～38）にデフォルト値の文字を入れる
    '-----------------------------------------------------------------------
    Private Function DefaultSubItems() As String()
        Dim sItem(38) As String
        For i As Integer = 2 To 38
            sItem(i) = STR_ENB_TEXT
        Next
        Return sItem
    End Function

End Class
