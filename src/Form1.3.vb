Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub TextReplaceRun(ByVal sFolder As String)
    End Sub

End Class
