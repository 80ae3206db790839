' Prevents the form from closing while Button2 is disabled by cancelling its Closing event.
#Region " Imports "

Imports System.Windows.Forms

#End Region

Partial Public Class OptionForm
    Inherits System.Windows.Forms.Form

#Region " Windows Fom Designer generated code "

#Region " Close Cancel Handler "

    Private Sub OptionForm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' While Button2 is enabled, Cancel is left untouched and closing proceeds.
        If Not (Button2.Enabled) Then e.Cancel = True
    End Sub

#End Region

#End Region

End Class
