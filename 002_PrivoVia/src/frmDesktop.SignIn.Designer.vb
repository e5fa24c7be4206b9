Partial Class frmDesktop
    Inherits System.Windows.Forms.Form

End Class
