Partial Class FrmEinstellungen
    Inherits System.Windows.Forms.Form

    Private WithEvents ColorDialog As System.Windows.Forms.ColorDialog

End Class
