Partial Class frmHaupt
    Inherits System.Windows.Forms.Form

#Region " dgvMessaufträge Designer-Felder "

#End Region

    Friend WithEvents Anz_BarCoderStatus As System.Windows.Forms.PictureBox

End Class
