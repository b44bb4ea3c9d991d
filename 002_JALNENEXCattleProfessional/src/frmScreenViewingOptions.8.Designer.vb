Partial Class frmScreenViewingOptions
    Inherits System.Windows.Forms.Form

End Class
