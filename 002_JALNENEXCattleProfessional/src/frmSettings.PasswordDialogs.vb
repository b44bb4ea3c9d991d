' Holds two dialog fields declared WithEvents, so this form's methods can handle their events.
Partial Public Class frmSettings
    Inherits System.Windows.Forms.Form

    Private WithEvents dlgCP As frmCreatePassword
    Private WithEvents dlgIP As frmInputPassword

End Class
