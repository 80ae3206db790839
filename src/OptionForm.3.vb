Option Strict On
Option Explicit On
Imports System
Imports System.Windows.Forms

Partial Public Class OptionForm
    Inherits System.Windows.Forms.Form
#Region " Windows フォーム デザイナで生成されたコード "

#End Region

End Class
