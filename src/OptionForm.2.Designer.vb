Partial Class OptionForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents cmbLyDel As System.Windows.Forms.ComboBox
    Friend WithEvents cmbScrSetting As System.Windows.Forms.ComboBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
End Class
