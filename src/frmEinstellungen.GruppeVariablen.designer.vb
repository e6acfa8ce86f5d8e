Partial Class frmEinstellungen
    Inherits System.Windows.Forms.Form

    Friend WithEvents grpVariablen As System.Windows.Forms.GroupBox

End Class
