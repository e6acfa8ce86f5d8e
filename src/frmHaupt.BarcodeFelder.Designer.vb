Partial Class frmHaupt
    Inherits System.Windows.Forms.Form

    Friend WithEvents tbx_BarkodeStart As System.Windows.Forms.TextBox
    Friend WithEvents cbx_MitBarcodeStarten As System.Windows.Forms.CheckBox
    Friend WithEvents grb_BarcodeRegister As System.Windows.Forms.GroupBox
End Class
