Partial Class frmHaupt
    Inherits System.Windows.Forms.Form

End Class
