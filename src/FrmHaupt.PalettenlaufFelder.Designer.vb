Partial Class FrmHaupt
    Inherits System.Windows.Forms.Form

    Friend WithEvents MenuEnglisch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuPolnisch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PPAuswahl As System.Windows.Forms.Timer
    Friend WithEvents ProgrammSchließenMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ListeMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NeuMenue As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ListeSpeichernMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ListeLadenMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditorMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TimerBCMessung As System.Windows.Forms.Timer
    Friend WithEvents TimerBCFokus As System.Windows.Forms.Timer
    Friend WithEvents ProgrammSperrenEndsperrenMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuNiederlaendisch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuFranzoesisch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PalettenLaufRegister As System.Windows.Forms.TabPage
    Friend WithEvents but_Palettenprogramm_Start As System.Windows.Forms.Button
    Friend WithEvents but_Palettenprogramm_Auswahl As System.Windows.Forms.Button
    Friend WithEvents lbl_AusgewaehltesProgramm As System.Windows.Forms.Label
    Friend WithEvents lbl_PPBeschriftung As System.Windows.Forms.Label
    Friend WithEvents grb_PalettenLaufParameter As System.Windows.Forms.GroupBox
    Friend WithEvents Lbl_ReihenRichtungBeschriftung As System.Windows.Forms.Label
    Friend WithEvents Lbl_SpannplatzRichtungBeschriftung As System.Windows.Forms.Label
    Friend WithEvents tbx_AktuellerLauf As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_AktuellerLauf As System.Windows.Forms.Label
    Friend WithEvents Lbl_Offset As System.Windows.Forms.Label
    Friend WithEvents Lbl_Anzahl As System.Windows.Forms.Label
    Friend WithEvents Lbl_ReihenRichtung As System.Windows.Forms.Label
    Friend WithEvents Lbl_SpannplatzRichtung As System.Windows.Forms.Label
    Friend WithEvents tbx_ReihenRichtungOffset As System.Windows.Forms.TextBox
    Friend WithEvents tbx_SpannplatzRichtungOffset As System.Windows.Forms.TextBox
    Friend WithEvents tbx_ReihenRichtungAnzahlDerVersaetze As System.Windows.Forms.TextBox
    Friend WithEvents tbx_SpannplatzRichtungAnzahlDerVersaetze As System.Windows.Forms.TextBox
    Friend WithEvents grb_VariablenTabelle As System.Windows.Forms.GroupBox
    Friend WithEvents dgvMessauftragPalettenlaufVariablenShow As System.Windows.Forms.DataGridView
    Friend WithEvents tbx_AnzahlDerTeile As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_AnzahlDerTeile As System.Windows.Forms.Label
    Friend WithEvents pic_Teil As System.Windows.Forms.PictureBox
    Friend WithEvents cbx_ProgrammAmEndeSchliessen As System.Windows.Forms.CheckBox
    Friend WithEvents cbx_VariableCurRunImPPAktuallisieren As System.Windows.Forms.CheckBox
    Friend WithEvents cbx_KommentarVariableAktuallisieren As System.Windows.Forms.CheckBox
    Friend WithEvents Nummer As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Programm As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Pfad As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Kommentar As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Messen As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents StartargumentlisteEinrichtenMenu As System.Windows.Forms.ToolStripMenuItem

End Class
