Partial Class FrmHaupt
    Inherits System.Windows.Forms.Form

    Friend WithEvents grb_StartOffsets As System.Windows.Forms.GroupBox
    Friend WithEvents Lbl_StartOffsetZ As System.Windows.Forms.Label
    Friend WithEvents tbx_StartOffsetZ As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_StartOffsetY As System.Windows.Forms.Label
    Friend WithEvents tbx_StartOffsetY As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_StartOffsetX As System.Windows.Forms.Label
    Friend WithEvents tbx_StartOffsetX As System.Windows.Forms.TextBox
    Friend WithEvents Pic_Gruppe As System.Windows.Forms.PictureBox
    Friend WithEvents rbt_AnsichtListen As System.Windows.Forms.RadioButton
    Friend WithEvents rbt_AnsichtListe As System.Windows.Forms.RadioButton
    Friend WithEvents dgvMessauftragListen As System.Windows.Forms.DataGridView
    Friend WithEvents grp_Anzeigemodus As System.Windows.Forms.GroupBox
    Friend WithEvents TimerProgrammEndeEinfachlauf As System.Windows.Forms.Timer
    Friend WithEvents TimerProgrammEndeMehrfachlauf As System.Windows.Forms.Timer
    Friend WithEvents TimerProgrammAngehaltenEinfachlauf As System.Windows.Forms.Timer
    Friend WithEvents TimerProgrammEndePalettenlauf As System.Windows.Forms.Timer
    Friend WithEvents DataGridViewImageColumn2 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents TimerProzesseGeschlossenEinfachlauf As System.Windows.Forms.Timer
    Friend WithEvents TimerProzesseGeschlossenMehrfachlauf As System.Windows.Forms.Timer
    Friend WithEvents TimerProzesseGeschlossenPalettenlauf As System.Windows.Forms.Timer
    Friend WithEvents TimerRahmenFarbeProzesseUmschalten As System.Windows.Forms.Timer
    Friend WithEvents cbx_ListeDerExtAusrichtungen As System.Windows.Forms.ComboBox
    Friend WithEvents lbl_ListeDerExtAusrichtungen As System.Windows.Forms.Label
    Friend WithEvents tbxBarkodeListenListe As System.Windows.Forms.TextBox
    Friend WithEvents SprungInBarcodeBereichMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KonfigurierenMenu As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents TimerProgrammLaufEnde As System.Windows.Forms.Timer
    Friend WithEvents TimerProgrammAngehalten As System.Windows.Forms.Timer
    Friend WithEvents TimerProgrammAbbruchStarten As System.Windows.Forms.Timer
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents TimerBCProgrammStart As System.Windows.Forms.Timer
    Friend WithEvents Process2 As System.Diagnostics.Process
    Friend WithEvents butConfigPallet As System.Windows.Forms.Button
    Friend WithEvents dgvFictureAssignment As System.Windows.Forms.DataGridView
    Friend WithEvents taskmenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents myToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents dgvMessauftragListenPalettenlauf As System.Windows.Forms.DataGridView
    Friend WithEvents grpAnzeigemodusPalettenlauf As System.Windows.Forms.GroupBox
    Friend WithEvents rbtAnsichtProgrammeinstellungen As System.Windows.Forms.RadioButton
End Class
