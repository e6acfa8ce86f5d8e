Partial Class FrmEinstellungen
    Inherits System.Windows.Forms.Form

End Class
