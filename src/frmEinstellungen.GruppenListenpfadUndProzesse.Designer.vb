Partial Class frmEinstellungen
    Inherits System.Windows.Forms.Form

    Friend WithEvents grb_Listenpfad As System.Windows.Forms.GroupBox
    Friend WithEvents grb_ProzesseListe As System.Windows.Forms.GroupBox

End Class
