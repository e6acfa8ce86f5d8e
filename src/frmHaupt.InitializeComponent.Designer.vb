Partial Public Class frmHaupt
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHaupt))
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle27 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle28 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle29 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle30 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle31 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle32 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle33 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle34 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.DateiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BeendenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MessauftragToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ÖffnenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SpeichernToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MessauftragEinrichten = New System.Windows.Forms.OpenFileDialog()
        Me.TimerMessAblaufStart = New System.Windows.Forms.Timer(Me.components)
        Me.too_StatusLebel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.DateiToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MessauftragToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ÖffnenToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SpeichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DateiToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MessauftragToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SpeichernToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ÖffnenToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.BeendenToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tooStatus = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusText = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Platzhalter = New System.Windows.Forms.ToolStripStatusLabel()
        Me.butStartPalletRun = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Ordnerauswahl = New System.Windows.Forms.FolderBrowserDialog()
        Me.RegisterKarten = New System.Windows.Forms.TabControl()
        Me.EinzelllaufRegister = New System.Windows.Forms.TabPage()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.cbx_ProgrammAmEndeSchliessen = New System.Windows.Forms.CheckBox()
        Me.lbl_PPFilterRegister = New System.Windows.Forms.Label()
        Me.tbx_PPFilter = New System.Windows.Forms.TextBox()
        Me.grb_BarcodeRegister = New System.Windows.Forms.GroupBox()
        Me.Anz_BarCoderStatus = New System.Windows.Forms.PictureBox()
        Me.cbx_MitBarcodeStarten = New System.Windows.Forms.CheckBox()
        Me.tbx_BarkodeStart = New System.Windows.Forms.TextBox()
        Me.dgvMessauftragEinzell = New System.Windows.Forms.DataGridView()
        Me.NummerEinzell = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Bild = New System.Windows.Forms.DataGridViewImageColumn()
        Me.ProgrammEinzell = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PfadEinzell = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BarCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BildPfad = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MehrfacheLaufRegister = New System.Windows.Forms.TabPage()
        Me.dgvMessauftragListen = New System.Windows.Forms.DataGridView()
        Me.NummerListe = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BildListe = New System.Windows.Forms.DataGridViewImageColumn()
        Me.ListeListe = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PfadListe = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BildPfadListe = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BCListe = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvMessauftragMehrfachlauf = New System.Windows.Forms.DataGridView()
        Me.Nummer = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Programm = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Pfad = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Kommentar = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Messen = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.grp_Anzeigemodus = New System.Windows.Forms.GroupBox()
        Me.rbt_AnsichtListe = New System.Windows.Forms.RadioButton()
        Me.rbt_AnsichtListen = New System.Windows.Forms.RadioButton()
        Me.cbx_KommentarVariableAktuallisieren = New System.Windows.Forms.CheckBox()
        Me.cbx_VariableCurRunImPPAktuallisieren = New System.Windows.Forms.CheckBox()
        Me.tbxBarkodeListenListe = New System.Windows.Forms.TextBox()
        Me.but_MessungStarten = New System.Windows.Forms.Button()
        Me.but_PPHinzu = New System.Windows.Forms.Button()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Pic_Gruppe = New System.Windows.Forms.PictureBox()
        Me.PalettenLaufRegister = New System.Windows.Forms.TabPage()
        Me.grpAnzeigemodusPalettenlauf = New System.Windows.Forms.GroupBox()
        Me.rbtAnsichtProgrammeinstellungen = New System.Windows.Forms.RadioButton()
        Me.rbtAuflistungPalettenlauf = New System.Windows.Forms.RadioButton()
        Me.dgvMessauftragListenPalettenlauf = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewImageColumn3 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvFictureAssignment = New System.Windows.Forms.DataGridView()
        Me.cbx_ListeDerExtAusrichtungen = New System.Windows.Forms.ComboBox()
        Me.lbl_ListeDerExtAusrichtungen = New System.Windows.Forms.Label()
        Me.grb_VariablenTabelle = New System.Windows.Forms.GroupBox()
        Me.dgvMessauftragPalettenlaufVariablenShow = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.VariablenWert = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lbl_PPBeschriftung = New System.Windows.Forms.Label()
        Me.lbl_AusgewaehltesProgramm = New System.Windows.Forms.Label()
        Me.grb_PalettenLaufParameter = New System.Windows.Forms.GroupBox()
        Me.tbx_AnzahlDerTeile = New System.Windows.Forms.TextBox()
        Me.Lbl_AnzahlDerTeile = New System.Windows.Forms.Label()
        Me.Lbl_ReihenRichtungBeschriftung = New System.Windows.Forms.Label()
        Me.Lbl_SpannplatzRichtungBeschriftung = New System.Windows.Forms.Label()
        Me.tbx_AktuellerLauf = New System.Windows.Forms.TextBox()
        Me.Lbl_AktuellerLauf = New System.Windows.Forms.Label()
        Me.Lbl_Offset = New System.Windows.Forms.Label()
        Me.Lbl_Anzahl = New System.Windows.Forms.Label()
        Me.Lbl_ReihenRichtung = New System.Windows.Forms.Label()
        Me.Lbl_SpannplatzRichtung = New System.Windows.Forms.Label()
        Me.tbx_ReihenRichtungOffset = New System.Windows.Forms.TextBox()
        Me.tbx_SpannplatzRichtungOffset = New System.Windows.Forms.TextBox()
        Me.tbx_ReihenRichtungAnzahlDerVersaetze = New System.Windows.Forms.TextBox()
        Me.tbx_SpannplatzRichtungAnzahlDerVersaetze = New System.Windows.Forms.TextBox()
        Me.PanStartOffsets = New System.Windows.Forms.Panel()
        Me.grb_StartOffsets = New System.Windows.Forms.GroupBox()
        Me.Lbl_StartOffsetZ = New System.Windows.Forms.Label()
        Me.tbx_StartOffsetZ = New System.Windows.Forms.TextBox()
        Me.Lbl_StartOffsetY = New System.Windows.Forms.Label()
        Me.tbx_StartOffsetY = New System.Windows.Forms.TextBox()
        Me.Lbl_StartOffsetX = New System.Windows.Forms.Label()
        Me.tbx_StartOffsetX = New System.Windows.Forms.TextBox()
        Me.grb_BereicheTabelle = New System.Windows.Forms.GroupBox()
        Me.dgvMessauftragPalettenlaufBereiche = New System.Windows.Forms.DataGridView()
        Me.BereichsName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PPBreiche = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.tbxBarkodeProgrammListePalettenlauf = New System.Windows.Forms.TextBox()
        Me.but_Palettenprogramm_Auswahl = New System.Windows.Forms.Button()
        Me.butConfigPallet = New System.Windows.Forms.Button()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.but_Palettenprogramm_Start = New System.Windows.Forms.Button()
        Me.pic_Teil = New System.Windows.Forms.PictureBox()
        Me.ChkAllPlaces = New System.Windows.Forms.CheckBox()
        Me.BtSelectAllPlaces = New System.Windows.Forms.Button()
        Me.BtDeselectAllPlaces = New System.Windows.Forms.Button()
        Me.RemotePanelRegister = New System.Windows.Forms.TabPage()
        Me.LblTimeRemaining = New System.Windows.Forms.Label()
        Me.LblCurrentPlace = New System.Windows.Forms.Label()
        Me.PanPcdMsg = New System.Windows.Forms.Panel()
        Me.LblPcdMsg = New System.Windows.Forms.Label()
        Me.TlpExecutionDialog = New System.Windows.Forms.TableLayoutPanel()
        Me.butPause = New System.Windows.Forms.Button()
        Me.LblEraseHit = New System.Windows.Forms.Label()
        Me.LblContinue = New System.Windows.Forms.Label()
        Me.LblStop = New System.Windows.Forms.Label()
        Me.LblCancel = New System.Windows.Forms.Label()
        Me.LblPause = New System.Windows.Forms.Label()
        Me.tbxMeinKommentar = New System.Windows.Forms.TextBox()
        Me.lblPCDMISMessageBox = New System.Windows.Forms.Label()
        Me.butCancel = New System.Windows.Forms.Button()
        Me.butContinue = New System.Windows.Forms.Button()
        Me.butStop = New System.Windows.Forms.Button()
        Me.butEraseHit = New System.Windows.Forms.Button()
        Me.PictureBoxLogo = New System.Windows.Forms.PictureBox()
        Me.PP_Fortschritt = New ProgressBarWithCaption()
        Me.TimerStarttimer = New System.Windows.Forms.Timer(Me.components)
        Me.PPAuswahl = New System.Windows.Forms.Timer(Me.components)
        Me.TimerBCMessung = New System.Windows.Forms.Timer(Me.components)
        Me.TimerBCFokus = New System.Windows.Forms.Timer(Me.components)
        Me.TimerProgrammEndeEinfachlauf = New System.Windows.Forms.Timer(Me.components)
        Me.TimerProgrammEndeMehrfachlauf = New System.Windows.Forms.Timer(Me.components)
        Me.TimerProgrammAngehaltenEinfachlauf = New System.Windows.Forms.Timer(Me.components)
        Me.TimerProgrammEndePalettenlauf = New System.Windows.Forms.Timer(Me.components)
        Me.TimerProzesseGeschlossenEinfachlauf = New System.Windows.Forms.Timer(Me.components)
        Me.TimerProzesseGeschlossenMehrfachlauf = New System.Windows.Forms.Timer(Me.components)
        Me.TimerProzesseGeschlossenPalettenlauf = New System.Windows.Forms.Timer(Me.components)
        Me.TimerRahmenFarbeProzesseUmschalten = New System.Windows.Forms.Timer(Me.components)
        Me.TimerProgrammLaufEnde = New System.Windows.Forms.Timer(Me.components)
        Me.TimerProgrammAngehalten = New System.Windows.Forms.Timer(Me.components)
        Me.TimerProgrammAbbruchStarten = New System.Windows.Forms.Timer(Me.components)
        Me.TimerBCProgrammStart = New System.Windows.Forms.Timer(Me.components)
        Me.Process2 = New System.Diagnostics.Process()
        Me.taskmenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.myToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolTipPallet = New System.Windows.Forms.ToolTip(Me.components)
        Me.TimerMsgBoxUpdate = New System.Windows.Forms.Timer(Me.components)
        Me.DataGridViewImageColumn1 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DataGridViewImageColumn2 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.TimerEingabeFeldTimer = New System.Windows.Forms.Timer(Me.components)
        Me.TimerOIMitArgumentGestartet = New System.Windows.Forms.Timer(Me.components)
        Me.TimerTasteranzeigeMonitor = New System.Windows.Forms.Timer(Me.components)
        Me.TimerBarcodeActiviert = New System.Windows.Forms.Timer(Me.components)
        Me.MenuLeiste = New System.Windows.Forms.MenuStrip()
        Me.DateiMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProgrammStartenMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStartMessungErneut = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProgrammSchließenMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.KonfigurierenMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.SpracheMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuDeutsch = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuEnglisch = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuFranzoesisch = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuNiederlaendisch = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuPolnisch = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSpanisch = New System.Windows.Forms.ToolStripMenuItem()
        Me.BeendenMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ListeMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.NeuMenue = New System.Windows.Forms.ToolStripMenuItem()
        Me.ListeLadenMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ListeSpeichernMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditorMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProgrammSperrenEndsperrenMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.StartargumentlisteEinrichtenMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.MessauftragMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.OeffnenMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.SpeichernMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.NeuMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportierenMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProgrammeAusOrdnerMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.SprungInBarcodeBereichMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.SprungInBarcodeBereichMenu2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ListenSpeichernMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExtrasMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.EinstellungenMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.SicherheitMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.PalettenprogrammStartenMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.InfoMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.LizenzinfoMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.InfoUeberMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuManual = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuFlash = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenueBarcodeFileReadingActivate = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbxBarkodeStart = New System.Windows.Forms.ToolStripTextBox()
        Me.TimerEventsStarter = New System.Windows.Forms.Timer(Me.components)
        Me.TimerSetFilter = New System.Windows.Forms.Timer(Me.components)
        Me.TimerCopyBarcodeFromFile = New System.Windows.Forms.Timer(Me.components)
        Me.TimerMonitoringBarcodeFileExists = New System.Windows.Forms.Timer(Me.components)
        Me.TimerLaufFreigabePalettenlauf = New System.Windows.Forms.Timer(Me.components)
        Me.TimerRunPartProgram = New System.Windows.Forms.Timer(Me.components)
        Me.TimerShutDownPCDMISAndStartPCDMIS = New System.Windows.Forms.Timer(Me.components)
        Me.AsyncWorker = New System.ComponentModel.BackgroundWorker()
        Me.TimerAfterPCDMISStart = New System.Windows.Forms.Timer(Me.components)
        Me.TimerCloseProcess = New System.Windows.Forms.Timer(Me.components)
        Me.TimerPcdMessage = New System.Timers.Timer()
        Me.TimerPcdAutoContinueMsg = New System.Timers.Timer()
        Me.TimerShowLblTimeRemaining = New System.Timers.Timer()
        Me.TimerGrabPcdExecuteWindow = New System.Timers.Timer()
        Me.TimerActivateMachineEvents = New System.Timers.Timer()
        Me.tooStatus.SuspendLayout()
        Me.RegisterKarten.SuspendLayout()
        Me.EinzelllaufRegister.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grb_BarcodeRegister.SuspendLayout()
        CType(Me.Anz_BarCoderStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvMessauftragEinzell, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MehrfacheLaufRegister.SuspendLayout()
        CType(Me.dgvMessauftragListen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvMessauftragMehrfachlauf, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grp_Anzeigemodus.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic_Gruppe, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PalettenLaufRegister.SuspendLayout()
        Me.grpAnzeigemodusPalettenlauf.SuspendLayout()
        CType(Me.dgvMessauftragListenPalettenlauf, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvFictureAssignment, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grb_VariablenTabelle.SuspendLayout()
        CType(Me.dgvMessauftragPalettenlaufVariablenShow, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grb_PalettenLaufParameter.SuspendLayout()
        Me.PanStartOffsets.SuspendLayout()
        Me.grb_StartOffsets.SuspendLayout()
        Me.grb_BereicheTabelle.SuspendLayout()
        CType(Me.dgvMessauftragPalettenlaufBereiche, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic_Teil, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RemotePanelRegister.SuspendLayout()
        Me.PanPcdMsg.SuspendLayout()
        Me.TlpExecutionDialog.SuspendLayout()
        CType(Me.PictureBoxLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuLeiste.SuspendLayout()
        CType(Me.TimerPcdMessage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TimerPcdAutoContinueMsg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TimerShowLblTimeRemaining, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TimerGrabPcdExecuteWindow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TimerActivateMachineEvents, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DateiToolStripMenuItem
        '
        Me.DateiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BeendenToolStripMenuItem})
        Me.DateiToolStripMenuItem.Name = "DateiToolStripMenuItem"
        Me.DateiToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.DateiToolStripMenuItem.Text = "Datei"
        '
        'BeendenToolStripMenuItem
        '
        Me.BeendenToolStripMenuItem.Name = "BeendenToolStripMenuItem"
        Me.BeendenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Q), System.Windows.Forms.Keys)
        Me.BeendenToolStripMenuItem.Size = New System.Drawing.Size(165, 22)
        Me.BeendenToolStripMenuItem.Text = "Beenden"
        '
        'MessauftragToolStripMenuItem
        '
        Me.MessauftragToolStripMenuItem.Name = "MessauftragToolStripMenuItem"
        Me.MessauftragToolStripMenuItem.Size = New System.Drawing.Size(79, 20)
        Me.MessauftragToolStripMenuItem.Text = "Messauftrag"
        '
        'ÖffnenToolStripMenuItem
        '
        Me.ÖffnenToolStripMenuItem.Name = "ÖffnenToolStripMenuItem"
        Me.ÖffnenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.ÖffnenToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.ÖffnenToolStripMenuItem.Text = "Öffnen"
        '
        'SpeichernToolStripMenuItem1
        '
        Me.SpeichernToolStripMenuItem1.Name = "SpeichernToolStripMenuItem1"
        Me.SpeichernToolStripMenuItem1.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.SpeichernToolStripMenuItem1.Size = New System.Drawing.Size(173, 22)
        Me.SpeichernToolStripMenuItem1.Text = "Speichern"
        '
        'MessauftragEinrichten
        '
        Me.MessauftragEinrichten.FileName = "OpenFileDialog"
        Me.MessauftragEinrichten.Multiselect = True
        '
        'too_StatusLebel
        '
        Me.too_StatusLebel.Name = "too_StatusLebel"
        Me.too_StatusLebel.Size = New System.Drawing.Size(0, 17)
        '
        'DateiToolStripMenuItem1
        '
        Me.DateiToolStripMenuItem1.Name = "DateiToolStripMenuItem1"
        Me.DateiToolStripMenuItem1.Size = New System.Drawing.Size(44, 20)
        Me.DateiToolStripMenuItem1.Text = "Datei"
        '
        'MessauftragToolStripMenuItem1
        '
        Me.MessauftragToolStripMenuItem1.Name = "MessauftragToolStripMenuItem1"
        Me.MessauftragToolStripMenuItem1.Size = New System.Drawing.Size(79, 20)
        Me.MessauftragToolStripMenuItem1.Text = "Messauftrag"
        '
        'ÖffnenToolStripMenuItem1
        '
        Me.ÖffnenToolStripMenuItem1.Name = "ÖffnenToolStripMenuItem1"
        Me.ÖffnenToolStripMenuItem1.Size = New System.Drawing.Size(152, 22)
        Me.ÖffnenToolStripMenuItem1.Text = "Öffnen"
        '
        'SpeichernToolStripMenuItem
        '
        Me.SpeichernToolStripMenuItem.Name = "SpeichernToolStripMenuItem"
        Me.SpeichernToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.SpeichernToolStripMenuItem.Text = "Speichern"
        '
        'DateiToolStripMenuItem2
        '
        Me.DateiToolStripMenuItem2.Name = "DateiToolStripMenuItem2"
        Me.DateiToolStripMenuItem2.Size = New System.Drawing.Size(44, 20)
        Me.DateiToolStripMenuItem2.Text = "Datei"
        '
        'MessauftragToolStripMenuItem2
        '
        Me.MessauftragToolStripMenuItem2.Name = "MessauftragToolStripMenuItem2"
        Me.MessauftragToolStripMenuItem2.Size = New System.Drawing.Size(79, 20)
        Me.MessauftragToolStripMenuItem2.Text = "Messauftrag"
        '
        'SpeichernToolStripMenuItem2
        '
        Me.SpeichernToolStripMenuItem2.Name = "SpeichernToolStripMenuItem2"
        Me.SpeichernToolStripMenuItem2.Size = New System.Drawing.Size(152, 22)
        Me.SpeichernToolStripMenuItem2.Text = "Speichern"
        '
        'ÖffnenToolStripMenuItem2
        '
        Me.ÖffnenToolStripMenuItem2.Name = "ÖffnenToolStripMenuItem2"
        Me.ÖffnenToolStripMenuItem2.Size = New System.Drawing.Size(152, 22)
        Me.ÖffnenToolStripMenuItem2.Text = "Öffnen"
        '
        'BeendenToolStripMenuItem1
        '
        Me.BeendenToolStripMenuItem1.Name = "BeendenToolStripMenuItem1"
        Me.BeendenToolStripMenuItem1.Size = New System.Drawing.Size(152, 22)
        Me.BeendenToolStripMenuItem1.Text = "Beenden"
        '
        'tooStatus
        '
        Me.tooStatus.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.StatusText, Me.Platzhalter, Me.butStartPalletRun})
        Me.tooStatus.Location = New System.Drawing.Point(0, 688)
        Me.tooStatus.Name = "tooStatus"
        Me.tooStatus.Size = New System.Drawing.Size(1015, 38)
        Me.tooStatus.TabIndex = 6
        Me.tooStatus.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(0, 33)
        '
        'StatusText
        '
        Me.StatusText.Font = New System.Drawing.Font("Tahoma", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusText.Name = "StatusText"
        Me.StatusText.Size = New System.Drawing.Size(39, 33)
        Me.StatusText.Text = "   "
        '
        'Platzhalter
        '
        Me.Platzhalter.Name = "Platzhalter"
        Me.Platzhalter.Size = New System.Drawing.Size(897, 33)
        Me.Platzhalter.Spring = True
        '
        'butStartPalletRun
        '
        Me.butStartPalletRun.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butStartPalletRun.Image = My.Resources.Resources.Play
        Me.butStartPalletRun.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.butStartPalletRun.Name = "butStartPalletRun"
        Me.butStartPalletRun.Size = New System.Drawing.Size(33, 33)
        Me.butStartPalletRun.Visible = False
        '
        'RegisterKarten
        '
        Me.RegisterKarten.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RegisterKarten.Controls.Add(Me.EinzelllaufRegister)
        Me.RegisterKarten.Controls.Add(Me.MehrfacheLaufRegister)
        Me.RegisterKarten.Controls.Add(Me.PalettenLaufRegister)
        Me.RegisterKarten.Controls.Add(Me.RemotePanelRegister)
        Me.RegisterKarten.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
        Me.RegisterKarten.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RegisterKarten.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.RegisterKarten.ItemSize = New System.Drawing.Size(83, 21)
        Me.RegisterKarten.Location = New System.Drawing.Point(12, 32)
        Me.RegisterKarten.Name = "RegisterKarten"
        Me.RegisterKarten.SelectedIndex = 0
        Me.RegisterKarten.Size = New System.Drawing.Size(993, 623)
        Me.RegisterKarten.TabIndex = 3
        '
        'EinzelllaufRegister
        '
        Me.EinzelllaufRegister.BackColor = System.Drawing.Color.Transparent
        Me.EinzelllaufRegister.Controls.Add(Me.PictureBox1)
        Me.EinzelllaufRegister.Controls.Add(Me.cbx_ProgrammAmEndeSchliessen)
        Me.EinzelllaufRegister.Controls.Add(Me.lbl_PPFilterRegister)
        Me.EinzelllaufRegister.Controls.Add(Me.tbx_PPFilter)
        Me.EinzelllaufRegister.Controls.Add(Me.grb_BarcodeRegister)
        Me.EinzelllaufRegister.Controls.Add(Me.dgvMessauftragEinzell)
        Me.EinzelllaufRegister.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EinzelllaufRegister.Location = New System.Drawing.Point(4, 25)
        Me.EinzelllaufRegister.Name = "EinzelllaufRegister"
        Me.EinzelllaufRegister.Padding = New System.Windows.Forms.Padding(3)
        Me.EinzelllaufRegister.Size = New System.Drawing.Size(985, 594)
        Me.EinzelllaufRegister.TabIndex = 0
        Me.EinzelllaufRegister.Text = "Einzelllauf"
        Me.EinzelllaufRegister.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.BackgroundImage = My.Resources.Resources.Hexagon_MI_RGB_hires
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1.Location = New System.Drawing.Point(724, 506)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(254, 82)
        Me.PictureBox1.TabIndex = 18
        Me.PictureBox1.TabStop = False
        '
        'cbx_ProgrammAmEndeSchliessen
        '
        Me.cbx_ProgrammAmEndeSchliessen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbx_ProgrammAmEndeSchliessen.AutoSize = True
        Me.cbx_ProgrammAmEndeSchliessen.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cbx_ProgrammAmEndeSchliessen.FlatAppearance.BorderSize = 1000
        Me.cbx_ProgrammAmEndeSchliessen.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbx_ProgrammAmEndeSchliessen.Location = New System.Drawing.Point(756, 8)
        Me.cbx_ProgrammAmEndeSchliessen.Name = "cbx_ProgrammAmEndeSchliessen"
        Me.cbx_ProgrammAmEndeSchliessen.Size = New System.Drawing.Size(223, 20)
        Me.cbx_ProgrammAmEndeSchliessen.TabIndex = 17
        Me.cbx_ProgrammAmEndeSchliessen.TabStop = False
        Me.cbx_ProgrammAmEndeSchliessen.Text = "Programm am Ende schliessen"
        Me.cbx_ProgrammAmEndeSchliessen.UseVisualStyleBackColor = True
        '
        'lbl_PPFilterRegister
        '
        Me.lbl_PPFilterRegister.AutoSize = True
        Me.lbl_PPFilterRegister.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_PPFilterRegister.Location = New System.Drawing.Point(9, 9)
        Me.lbl_PPFilterRegister.Name = "lbl_PPFilterRegister"
        Me.lbl_PPFilterRegister.Size = New System.Drawing.Size(104, 16)
        Me.lbl_PPFilterRegister.TabIndex = 15
        Me.lbl_PPFilterRegister.Text = "Programmfilter"
        '
        'tbx_PPFilter
        '
        Me.tbx_PPFilter.Location = New System.Drawing.Point(152, 6)
        Me.tbx_PPFilter.Name = "tbx_PPFilter"
        Me.tbx_PPFilter.Size = New System.Drawing.Size(156, 22)
        Me.tbx_PPFilter.TabIndex = 13
        '
        'grb_BarcodeRegister
        '
        Me.grb_BarcodeRegister.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grb_BarcodeRegister.Controls.Add(Me.Anz_BarCoderStatus)
        Me.grb_BarcodeRegister.Controls.Add(Me.cbx_MitBarcodeStarten)
        Me.grb_BarcodeRegister.Controls.Add(Me.tbx_BarkodeStart)
        Me.grb_BarcodeRegister.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grb_BarcodeRegister.Location = New System.Drawing.Point(6, 506)
        Me.grb_BarcodeRegister.Name = "grb_BarcodeRegister"
        Me.grb_BarcodeRegister.Size = New System.Drawing.Size(712, 82)
        Me.grb_BarcodeRegister.TabIndex = 12
        Me.grb_BarcodeRegister.TabStop = False
        Me.grb_BarcodeRegister.Text = "Mit Barcodeleser starten"
        Me.grb_BarcodeRegister.Visible = False
        '
        'Anz_BarCoderStatus
        '
        Me.Anz_BarCoderStatus.BackColor = System.Drawing.Color.Transparent
        Me.Anz_BarCoderStatus.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Anz_BarCoderStatus.Location = New System.Drawing.Point(237, 20)
        Me.Anz_BarCoderStatus.Name = "Anz_BarCoderStatus"
        Me.Anz_BarCoderStatus.Size = New System.Drawing.Size(57, 56)
        Me.Anz_BarCoderStatus.TabIndex = 13
        Me.Anz_BarCoderStatus.TabStop = False
        '
        'cbx_MitBarcodeStarten
        '
        Me.cbx_MitBarcodeStarten.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cbx_MitBarcodeStarten.Appearance = System.Windows.Forms.Appearance.Button
        Me.cbx_MitBarcodeStarten.BackgroundImage = My.Resources.Resources.Barcode
        Me.cbx_MitBarcodeStarten.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cbx_MitBarcodeStarten.Location = New System.Drawing.Point(6, 20)
        Me.cbx_MitBarcodeStarten.Name = "cbx_MitBarcodeStarten"
        Me.cbx_MitBarcodeStarten.Size = New System.Drawing.Size(225, 56)
        Me.cbx_MitBarcodeStarten.TabIndex = 11
        Me.cbx_MitBarcodeStarten.UseVisualStyleBackColor = True
        '
        'tbx_BarkodeStart
        '
        Me.tbx_BarkodeStart.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbx_BarkodeStart.Font = New System.Drawing.Font("Arial", 30.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbx_BarkodeStart.Location = New System.Drawing.Point(300, 20)
        Me.tbx_BarkodeStart.Name = "tbx_BarkodeStart"
        Me.tbx_BarkodeStart.Size = New System.Drawing.Size(398, 53)
        Me.tbx_BarkodeStart.TabIndex = 10
        Me.tbx_BarkodeStart.Visible = False
        '
        'dgvMessauftragEinzell
        '
        Me.dgvMessauftragEinzell.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvMessauftragEinzell.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvMessauftragEinzell.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvMessauftragEinzell.ColumnHeadersHeight = 40
        Me.dgvMessauftragEinzell.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvMessauftragEinzell.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.NummerEinzell, Me.Bild, Me.ProgrammEinzell, Me.PfadEinzell, Me.BarCode, Me.BildPfad})
        Me.dgvMessauftragEinzell.Location = New System.Drawing.Point(6, 34)
        Me.dgvMessauftragEinzell.Name = "dgvMessauftragEinzell"
        Me.dgvMessauftragEinzell.ReadOnly = True
        Me.dgvMessauftragEinzell.RowHeadersWidth = 40
        Me.dgvMessauftragEinzell.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvMessauftragEinzell.RowsDefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvMessauftragEinzell.RowTemplate.Height = 100
        Me.dgvMessauftragEinzell.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvMessauftragEinzell.Size = New System.Drawing.Size(973, 466)
        Me.dgvMessauftragEinzell.TabIndex = 4
        '
        'NummerEinzell
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NummerEinzell.DefaultCellStyle = DataGridViewCellStyle2
        Me.NummerEinzell.HeaderText = "L.Nr. "
        Me.NummerEinzell.Name = "NummerEinzell"
        Me.NummerEinzell.ReadOnly = True
        Me.NummerEinzell.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.NummerEinzell.Width = 21
        '
        'Bild
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Arial", 72.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.NullValue = "System.Drawing.Bitmap"
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Bild.DefaultCellStyle = DataGridViewCellStyle3
        Me.Bild.HeaderText = "Bild"
        Me.Bild.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Stretch
        Me.Bild.Name = "Bild"
        Me.Bild.ReadOnly = True
        Me.Bild.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Bild.Width = 200
        '
        'ProgrammEinzell
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.NullValue = Nothing
        Me.ProgrammEinzell.DefaultCellStyle = DataGridViewCellStyle4
        Me.ProgrammEinzell.HeaderText = "Programm"
        Me.ProgrammEinzell.Name = "ProgrammEinzell"
        Me.ProgrammEinzell.ReadOnly = True
        Me.ProgrammEinzell.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ProgrammEinzell.Width = 150
        '
        'PfadEinzell
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PfadEinzell.DefaultCellStyle = DataGridViewCellStyle5
        Me.PfadEinzell.HeaderText = "Pfad"
        Me.PfadEinzell.Name = "PfadEinzell"
        Me.PfadEinzell.ReadOnly = True
        '
        'BarCode
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BarCode.DefaultCellStyle = DataGridViewCellStyle6
        Me.BarCode.HeaderText = "Barcode"
        Me.BarCode.Name = "BarCode"
        Me.BarCode.ReadOnly = True
        Me.BarCode.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.BarCode.Width = 200
        '
        'BildPfad
        '
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BildPfad.DefaultCellStyle = DataGridViewCellStyle7
        Me.BildPfad.HeaderText = "Bild Pfad"
        Me.BildPfad.Name = "BildPfad"
        Me.BildPfad.ReadOnly = True
        Me.BildPfad.Visible = False
        '
        'MehrfacheLaufRegister
        '
        Me.MehrfacheLaufRegister.BackColor = System.Drawing.Color.Transparent
        Me.MehrfacheLaufRegister.Controls.Add(Me.dgvMessauftragListen)
        Me.MehrfacheLaufRegister.Controls.Add(Me.dgvMessauftragMehrfachlauf)
        Me.MehrfacheLaufRegister.Controls.Add(Me.grp_Anzeigemodus)
        Me.MehrfacheLaufRegister.Controls.Add(Me.cbx_KommentarVariableAktuallisieren)
        Me.MehrfacheLaufRegister.Controls.Add(Me.cbx_VariableCurRunImPPAktuallisieren)
        Me.MehrfacheLaufRegister.Controls.Add(Me.tbxBarkodeListenListe)
        Me.MehrfacheLaufRegister.Controls.Add(Me.but_MessungStarten)
        Me.MehrfacheLaufRegister.Controls.Add(Me.but_PPHinzu)
        Me.MehrfacheLaufRegister.Controls.Add(Me.PictureBox2)
        Me.MehrfacheLaufRegister.Controls.Add(Me.Pic_Gruppe)
        Me.MehrfacheLaufRegister.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MehrfacheLaufRegister.Location = New System.Drawing.Point(4, 25)
        Me.MehrfacheLaufRegister.Name = "MehrfacheLaufRegister"
        Me.MehrfacheLaufRegister.Padding = New System.Windows.Forms.Padding(3)
        Me.MehrfacheLaufRegister.Size = New System.Drawing.Size(985, 594)
        Me.MehrfacheLaufRegister.TabIndex = 1
        Me.MehrfacheLaufRegister.Text = "Mehrfacher Lauf "
        Me.MehrfacheLaufRegister.UseVisualStyleBackColor = True
        '
        'dgvMessauftragListen
        '
        Me.dgvMessauftragListen.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvMessauftragListen.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvMessauftragListen.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.dgvMessauftragListen.ColumnHeadersHeight = 40
        Me.dgvMessauftragListen.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvMessauftragListen.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.NummerListe, Me.BildListe, Me.ListeListe, Me.PfadListe, Me.BildPfadListe, Me.BCListe})
        Me.dgvMessauftragListen.Location = New System.Drawing.Point(6, 92)
        Me.dgvMessauftragListen.Name = "dgvMessauftragListen"
        Me.dgvMessauftragListen.ReadOnly = True
        Me.dgvMessauftragListen.RowHeadersWidth = 40
        Me.dgvMessauftragListen.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvMessauftragListen.RowsDefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvMessauftragListen.RowTemplate.Height = 100
        Me.dgvMessauftragListen.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvMessauftragListen.Size = New System.Drawing.Size(496, 496)
        Me.dgvMessauftragListen.TabIndex = 32
        '
        'NummerListe
        '
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NummerListe.DefaultCellStyle = DataGridViewCellStyle9
        Me.NummerListe.HeaderText = "L.Nr. "
        Me.NummerListe.Name = "NummerListe"
        Me.NummerListe.ReadOnly = True
        Me.NummerListe.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.NummerListe.Width = 21
        '
        'BildListe
        '
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Arial", 72.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle10.NullValue = "System.Drawing.Bitmap"
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.BildListe.DefaultCellStyle = DataGridViewCellStyle10
        Me.BildListe.HeaderText = "Bild"
        Me.BildListe.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Stretch
        Me.BildListe.Name = "BildListe"
        Me.BildListe.ReadOnly = True
        Me.BildListe.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.BildListe.Width = 200
        '
        'ListeListe
        '
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle11.NullValue = Nothing
        Me.ListeListe.DefaultCellStyle = DataGridViewCellStyle11
        Me.ListeListe.HeaderText = "Liste"
        Me.ListeListe.Name = "ListeListe"
        Me.ListeListe.ReadOnly = True
        Me.ListeListe.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ListeListe.Width = 150
        '
        'PfadListe
        '
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PfadListe.DefaultCellStyle = DataGridViewCellStyle12
        Me.PfadListe.HeaderText = "Pfad"
        Me.PfadListe.Name = "PfadListe"
        Me.PfadListe.ReadOnly = True
        '
        'BildPfadListe
        '
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BildPfadListe.DefaultCellStyle = DataGridViewCellStyle13
        Me.BildPfadListe.HeaderText = "Bild Pfad"
        Me.BildPfadListe.Name = "BildPfadListe"
        Me.BildPfadListe.ReadOnly = True
        Me.BildPfadListe.Visible = False
        '
        'BCListe
        '
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.BCListe.DefaultCellStyle = DataGridViewCellStyle14
        Me.BCListe.HeaderText = "Barcode"
        Me.BCListe.Name = "BCListe"
        Me.BCListe.ReadOnly = True
        '
        'dgvMessauftragMehrfachlauf
        '
        Me.dgvMessauftragMehrfachlauf.AllowUserToOrderColumns = True
        Me.dgvMessauftragMehrfachlauf.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvMessauftragMehrfachlauf.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle15.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle15.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle15.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle15.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle15.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvMessauftragMehrfachlauf.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle15
        Me.dgvMessauftragMehrfachlauf.ColumnHeadersHeight = 40
        Me.dgvMessauftragMehrfachlauf.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvMessauftragMehrfachlauf.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Nummer, Me.Programm, Me.Pfad, Me.Kommentar, Me.Messen})
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle16.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle16.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle16.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle16.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle16.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle16.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvMessauftragMehrfachlauf.DefaultCellStyle = DataGridViewCellStyle16
        Me.dgvMessauftragMehrfachlauf.Location = New System.Drawing.Point(508, 92)
        Me.dgvMessauftragMehrfachlauf.Name = "dgvMessauftragMehrfachlauf"
        Me.dgvMessauftragMehrfachlauf.ReadOnly = True
        Me.dgvMessauftragMehrfachlauf.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvMessauftragMehrfachlauf.RowsDefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvMessauftragMehrfachlauf.Size = New System.Drawing.Size(471, 416)
        Me.dgvMessauftragMehrfachlauf.TabIndex = 3
        '
        'Nummer
        '
        DataGridViewCellStyle17.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Nummer.DefaultCellStyle = DataGridViewCellStyle17
        Me.Nummer.HeaderText = "L.Nr."
        Me.Nummer.Name = "Nummer"
        Me.Nummer.ReadOnly = True
        Me.Nummer.Width = 40
        '
        'Programm
        '
        DataGridViewCellStyle18.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Programm.DefaultCellStyle = DataGridViewCellStyle18
        Me.Programm.HeaderText = "Programm"
        Me.Programm.Name = "Programm"
        Me.Programm.ReadOnly = True
        Me.Programm.Width = 200
        '
        'Pfad
        '
        DataGridViewCellStyle19.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Pfad.DefaultCellStyle = DataGridViewCellStyle19
        Me.Pfad.HeaderText = "Pfad"
        Me.Pfad.Name = "Pfad"
        Me.Pfad.ReadOnly = True
        Me.Pfad.Width = 400
        '
        'Kommentar
        '
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle20.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Kommentar.DefaultCellStyle = DataGridViewCellStyle20
        Me.Kommentar.HeaderText = "Kommentar"
        Me.Kommentar.Name = "Kommentar"
        Me.Kommentar.ReadOnly = True
        '
        'Messen
        '
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle21.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle21.SelectionBackColor = System.Drawing.Color.White
        Me.Messen.DefaultCellStyle = DataGridViewCellStyle21
        Me.Messen.HeaderText = "Messen"
        Me.Messen.Name = "Messen"
        Me.Messen.ReadOnly = True
        Me.Messen.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Messen.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.Messen.UseColumnTextForButtonValue = True
        Me.Messen.Width = 40
        '
        'grp_Anzeigemodus
        '
        Me.grp_Anzeigemodus.Controls.Add(Me.rbt_AnsichtListe)
        Me.grp_Anzeigemodus.Controls.Add(Me.rbt_AnsichtListen)
        Me.grp_Anzeigemodus.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grp_Anzeigemodus.Location = New System.Drawing.Point(6, 1)
        Me.grp_Anzeigemodus.Name = "grp_Anzeigemodus"
        Me.grp_Anzeigemodus.Size = New System.Drawing.Size(282, 85)
        Me.grp_Anzeigemodus.TabIndex = 33
        Me.grp_Anzeigemodus.TabStop = False
        Me.grp_Anzeigemodus.Text = "Anzeige..."
        '
        'rbt_AnsichtListe
        '
        Me.rbt_AnsichtListe.Checked = True
        Me.rbt_AnsichtListe.Location = New System.Drawing.Point(12, 48)
        Me.rbt_AnsichtListe.Name = "rbt_AnsichtListe"
        Me.rbt_AnsichtListe.Size = New System.Drawing.Size(265, 23)
        Me.rbt_AnsichtListe.TabIndex = 30
        Me.rbt_AnsichtListe.TabStop = True
        Me.rbt_AnsichtListe.Text = "Liste"
        Me.rbt_AnsichtListe.UseVisualStyleBackColor = True
        '
        'rbt_AnsichtListen
        '
        Me.rbt_AnsichtListen.Location = New System.Drawing.Point(12, 19)
        Me.rbt_AnsichtListen.Name = "rbt_AnsichtListen"
        Me.rbt_AnsichtListen.Size = New System.Drawing.Size(265, 23)
        Me.rbt_AnsichtListen.TabIndex = 31
        Me.rbt_AnsichtListen.Text = "Listen"
        Me.rbt_AnsichtListen.UseVisualStyleBackColor = True
        '
        'cbx_KommentarVariableAktuallisieren
        '
        Me.cbx_KommentarVariableAktuallisieren.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbx_KommentarVariableAktuallisieren.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cbx_KommentarVariableAktuallisieren.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.cbx_KommentarVariableAktuallisieren.Location = New System.Drawing.Point(448, 41)
        Me.cbx_KommentarVariableAktuallisieren.Name = "cbx_KommentarVariableAktuallisieren"
        Me.cbx_KommentarVariableAktuallisieren.Size = New System.Drawing.Size(531, 20)
        Me.cbx_KommentarVariableAktuallisieren.TabIndex = 19
        Me.cbx_KommentarVariableAktuallisieren.Text = "Kommentar ins Programm senden"
        Me.cbx_KommentarVariableAktuallisieren.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cbx_KommentarVariableAktuallisieren.UseVisualStyleBackColor = True
        '
        'cbx_VariableCurRunImPPAktuallisieren
        '
        Me.cbx_VariableCurRunImPPAktuallisieren.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbx_VariableCurRunImPPAktuallisieren.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cbx_VariableCurRunImPPAktuallisieren.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.cbx_VariableCurRunImPPAktuallisieren.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cbx_VariableCurRunImPPAktuallisieren.Location = New System.Drawing.Point(448, 6)
        Me.cbx_VariableCurRunImPPAktuallisieren.Name = "cbx_VariableCurRunImPPAktuallisieren"
        Me.cbx_VariableCurRunImPPAktuallisieren.Size = New System.Drawing.Size(531, 20)
        Me.cbx_VariableCurRunImPPAktuallisieren.TabIndex = 18
        Me.cbx_VariableCurRunImPPAktuallisieren.Text = "Platzvariable ins Programm senden"
        Me.cbx_VariableCurRunImPPAktuallisieren.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cbx_VariableCurRunImPPAktuallisieren.UseVisualStyleBackColor = True
        '
        'tbxBarkodeListenListe
        '
        Me.tbxBarkodeListenListe.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tbxBarkodeListenListe.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbxBarkodeListenListe.Location = New System.Drawing.Point(66, 528)
        Me.tbxBarkodeListenListe.Name = "tbxBarkodeListenListe"
        Me.tbxBarkodeListenListe.Size = New System.Drawing.Size(33, 39)
        Me.tbxBarkodeListenListe.TabIndex = 32
        '
        'but_MessungStarten
        '
        Me.but_MessungStarten.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_MessungStarten.BackgroundImage = My.Resources.Resources.Play
        Me.but_MessungStarten.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.but_MessungStarten.Enabled = False
        Me.but_MessungStarten.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_MessungStarten.Location = New System.Drawing.Point(905, 514)
        Me.but_MessungStarten.Name = "but_MessungStarten"
        Me.but_MessungStarten.Size = New System.Drawing.Size(74, 74)
        Me.but_MessungStarten.TabIndex = 4
        Me.but_MessungStarten.UseVisualStyleBackColor = True
        '
        'but_PPHinzu
        '
        Me.but_PPHinzu.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_PPHinzu.BackgroundImage = My.Resources.Resources.FileOpen5
        Me.but_PPHinzu.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.but_PPHinzu.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_PPHinzu.Location = New System.Drawing.Point(825, 514)
        Me.but_PPHinzu.Name = "but_PPHinzu"
        Me.but_PPHinzu.Size = New System.Drawing.Size(74, 74)
        Me.but_PPHinzu.TabIndex = 2
        Me.but_PPHinzu.UseVisualStyleBackColor = True
        '
        'PictureBox2
        '
        Me.PictureBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox2.BackgroundImage = My.Resources.Resources.Hexagon_MI_RGB_hires
        Me.PictureBox2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox2.ErrorImage = Nothing
        Me.PictureBox2.InitialImage = Nothing
        Me.PictureBox2.Location = New System.Drawing.Point(564, 514)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(255, 74)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 17
        Me.PictureBox2.TabStop = False
        '
        'Pic_Gruppe
        '
        Me.Pic_Gruppe.InitialImage = CType(resources.GetObject("Pic_Gruppe.InitialImage"), System.Drawing.Image)
        Me.Pic_Gruppe.Location = New System.Drawing.Point(294, 6)
        Me.Pic_Gruppe.Name = "Pic_Gruppe"
        Me.Pic_Gruppe.Size = New System.Drawing.Size(148, 80)
        Me.Pic_Gruppe.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Pic_Gruppe.TabIndex = 29
        Me.Pic_Gruppe.TabStop = False
        '
        'PalettenLaufRegister
        '
        Me.PalettenLaufRegister.Controls.Add(Me.grpAnzeigemodusPalettenlauf)
        Me.PalettenLaufRegister.Controls.Add(Me.dgvMessauftragListenPalettenlauf)
        Me.PalettenLaufRegister.Controls.Add(Me.dgvFictureAssignment)
        Me.PalettenLaufRegister.Controls.Add(Me.cbx_ListeDerExtAusrichtungen)
        Me.PalettenLaufRegister.Controls.Add(Me.lbl_ListeDerExtAusrichtungen)
        Me.PalettenLaufRegister.Controls.Add(Me.grb_VariablenTabelle)
        Me.PalettenLaufRegister.Controls.Add(Me.lbl_PPBeschriftung)
        Me.PalettenLaufRegister.Controls.Add(Me.lbl_AusgewaehltesProgramm)
        Me.PalettenLaufRegister.Controls.Add(Me.grb_PalettenLaufParameter)
        Me.PalettenLaufRegister.Controls.Add(Me.PanStartOffsets)
        Me.PalettenLaufRegister.Controls.Add(Me.grb_BereicheTabelle)
        Me.PalettenLaufRegister.Controls.Add(Me.tbxBarkodeProgrammListePalettenlauf)
        Me.PalettenLaufRegister.Controls.Add(Me.but_Palettenprogramm_Auswahl)
        Me.PalettenLaufRegister.Controls.Add(Me.butConfigPallet)
        Me.PalettenLaufRegister.Controls.Add(Me.PictureBox3)
        Me.PalettenLaufRegister.Controls.Add(Me.but_Palettenprogramm_Start)
        Me.PalettenLaufRegister.Controls.Add(Me.pic_Teil)
        Me.PalettenLaufRegister.Controls.Add(Me.ChkAllPlaces)
        Me.PalettenLaufRegister.Controls.Add(Me.BtSelectAllPlaces)
        Me.PalettenLaufRegister.Controls.Add(Me.BtDeselectAllPlaces)
        Me.PalettenLaufRegister.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PalettenLaufRegister.Location = New System.Drawing.Point(4, 25)
        Me.PalettenLaufRegister.Name = "PalettenLaufRegister"
        Me.PalettenLaufRegister.Size = New System.Drawing.Size(985, 594)
        Me.PalettenLaufRegister.TabIndex = 2
        Me.PalettenLaufRegister.Text = "Palettenlauf"
        Me.PalettenLaufRegister.UseVisualStyleBackColor = True
        '
        'grpAnzeigemodusPalettenlauf
        '
        Me.grpAnzeigemodusPalettenlauf.Controls.Add(Me.rbtAnsichtProgrammeinstellungen)
        Me.grpAnzeigemodusPalettenlauf.Controls.Add(Me.rbtAuflistungPalettenlauf)
        Me.grpAnzeigemodusPalettenlauf.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpAnzeigemodusPalettenlauf.Location = New System.Drawing.Point(6, 1)
        Me.grpAnzeigemodusPalettenlauf.Name = "grpAnzeigemodusPalettenlauf"
        Me.grpAnzeigemodusPalettenlauf.Size = New System.Drawing.Size(228, 85)
        Me.grpAnzeigemodusPalettenlauf.TabIndex = 37
        Me.grpAnzeigemodusPalettenlauf.TabStop = False
        Me.grpAnzeigemodusPalettenlauf.Text = "Anzeige..."
        '
        'rbtAnsichtProgrammeinstellungen
        '
        Me.rbtAnsichtProgrammeinstellungen.Checked = True
        Me.rbtAnsichtProgrammeinstellungen.Location = New System.Drawing.Point(12, 48)
        Me.rbtAnsichtProgrammeinstellungen.Name = "rbtAnsichtProgrammeinstellungen"
        Me.rbtAnsichtProgrammeinstellungen.Size = New System.Drawing.Size(211, 23)
        Me.rbtAnsichtProgrammeinstellungen.TabIndex = 30
        Me.rbtAnsichtProgrammeinstellungen.TabStop = True
        Me.rbtAnsichtProgrammeinstellungen.Text = "Laufeinstellungen_"
        Me.rbtAnsichtProgrammeinstellungen.UseVisualStyleBackColor = True
        '
        'rbtAuflistungPalettenlauf
        '
        Me.rbtAuflistungPalettenlauf.Location = New System.Drawing.Point(12, 19)
        Me.rbtAuflistungPalettenlauf.Name = "rbtAuflistungPalettenlauf"
        Me.rbtAuflistungPalettenlauf.Size = New System.Drawing.Size(211, 23)
        Me.rbtAuflistungPalettenlauf.TabIndex = 31
        Me.rbtAuflistungPalettenlauf.Text = "Listen_"
        Me.rbtAuflistungPalettenlauf.UseVisualStyleBackColor = True
        '
        'dgvMessauftragListenPalettenlauf
        '
        Me.dgvMessauftragListenPalettenlauf.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvMessauftragListenPalettenlauf.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle22.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle22.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle22.ForeColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle22.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle22.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle22.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvMessauftragListenPalettenlauf.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle22
        Me.dgvMessauftragListenPalettenlauf.ColumnHeadersHeight = 40
        Me.dgvMessauftragListenPalettenlauf.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvMessauftragListenPalettenlauf.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn2, Me.DataGridViewImageColumn3, Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn4, Me.DataGridViewTextBoxColumn5, Me.DataGridViewTextBoxColumn6})
        Me.dgvMessauftragListenPalettenlauf.Location = New System.Drawing.Point(241, 515)
        Me.dgvMessauftragListenPalettenlauf.Name = "dgvMessauftragListenPalettenlauf"
        Me.dgvMessauftragListenPalettenlauf.ReadOnly = True
        Me.dgvMessauftragListenPalettenlauf.RowHeadersWidth = 40
        Me.dgvMessauftragListenPalettenlauf.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvMessauftragListenPalettenlauf.RowsDefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvMessauftragListenPalettenlauf.RowTemplate.Height = 100
        Me.dgvMessauftragListenPalettenlauf.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvMessauftragListenPalettenlauf.Size = New System.Drawing.Size(33, 39)
        Me.dgvMessauftragListenPalettenlauf.TabIndex = 36
        Me.dgvMessauftragListenPalettenlauf.Visible = False
        '
        'DataGridViewTextBoxColumn2
        '
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle23.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle23
        Me.DataGridViewTextBoxColumn2.HeaderText = "L.Nr. "
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn2.Width = 21
        '
        'DataGridViewImageColumn3
        '
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle24.Font = New System.Drawing.Font("Arial", 72.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle24.NullValue = "System.Drawing.Bitmap"
        DataGridViewCellStyle24.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn3.DefaultCellStyle = DataGridViewCellStyle24
        Me.DataGridViewImageColumn3.HeaderText = "Bild"
        Me.DataGridViewImageColumn3.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Stretch
        Me.DataGridViewImageColumn3.Name = "DataGridViewImageColumn3"
        Me.DataGridViewImageColumn3.ReadOnly = True
        Me.DataGridViewImageColumn3.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewImageColumn3.Width = 200
        '
        'DataGridViewTextBoxColumn3
        '
        DataGridViewCellStyle25.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle25.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle25.NullValue = Nothing
        Me.DataGridViewTextBoxColumn3.DefaultCellStyle = DataGridViewCellStyle25
        Me.DataGridViewTextBoxColumn3.HeaderText = "Liste"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn3.Width = 150
        '
        'DataGridViewTextBoxColumn4
        '
        DataGridViewCellStyle26.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle26.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridViewTextBoxColumn4.DefaultCellStyle = DataGridViewCellStyle26
        Me.DataGridViewTextBoxColumn4.HeaderText = "Pfad"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        '
        'DataGridViewTextBoxColumn5
        '
        DataGridViewCellStyle27.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle27.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridViewTextBoxColumn5.DefaultCellStyle = DataGridViewCellStyle27
        Me.DataGridViewTextBoxColumn5.HeaderText = "Bild Pfad"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        Me.DataGridViewTextBoxColumn5.Visible = False
        '
        'DataGridViewTextBoxColumn6
        '
        DataGridViewCellStyle28.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn6.DefaultCellStyle = DataGridViewCellStyle28
        Me.DataGridViewTextBoxColumn6.HeaderText = "Barcode"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        '
        'dgvFictureAssignment
        '
        Me.dgvFictureAssignment.AllowUserToAddRows = False
        Me.dgvFictureAssignment.AllowUserToDeleteRows = False
        Me.dgvFictureAssignment.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvFictureAssignment.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvFictureAssignment.Location = New System.Drawing.Point(241, 560)
        Me.dgvFictureAssignment.Name = "dgvFictureAssignment"
        Me.dgvFictureAssignment.ReadOnly = True
        Me.dgvFictureAssignment.Size = New System.Drawing.Size(34, 29)
        Me.dgvFictureAssignment.TabIndex = 35
        Me.dgvFictureAssignment.Visible = False
        '
        'cbx_ListeDerExtAusrichtungen
        '
        Me.cbx_ListeDerExtAusrichtungen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbx_ListeDerExtAusrichtungen.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbx_ListeDerExtAusrichtungen.Enabled = False
        Me.cbx_ListeDerExtAusrichtungen.FormattingEnabled = True
        Me.cbx_ListeDerExtAusrichtungen.Location = New System.Drawing.Point(739, 64)
        Me.cbx_ListeDerExtAusrichtungen.Name = "cbx_ListeDerExtAusrichtungen"
        Me.cbx_ListeDerExtAusrichtungen.Size = New System.Drawing.Size(204, 24)
        Me.cbx_ListeDerExtAusrichtungen.TabIndex = 32
        '
        'lbl_ListeDerExtAusrichtungen
        '
        Me.lbl_ListeDerExtAusrichtungen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_ListeDerExtAusrichtungen.Enabled = False
        Me.lbl_ListeDerExtAusrichtungen.Location = New System.Drawing.Point(244, 69)
        Me.lbl_ListeDerExtAusrichtungen.Name = "lbl_ListeDerExtAusrichtungen"
        Me.lbl_ListeDerExtAusrichtungen.Size = New System.Drawing.Size(488, 19)
        Me.lbl_ListeDerExtAusrichtungen.TabIndex = 31
        Me.lbl_ListeDerExtAusrichtungen.Text = "Berechnung der Versätze in:"
        Me.lbl_ListeDerExtAusrichtungen.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'grb_VariablenTabelle
        '
        Me.grb_VariablenTabelle.Controls.Add(Me.dgvMessauftragPalettenlaufVariablenShow)
        Me.grb_VariablenTabelle.Location = New System.Drawing.Point(481, 241)
        Me.grb_VariablenTabelle.Name = "grb_VariablenTabelle"
        Me.grb_VariablenTabelle.Size = New System.Drawing.Size(497, 268)
        Me.grb_VariablenTabelle.TabIndex = 27
        Me.grb_VariablenTabelle.TabStop = False
        Me.grb_VariablenTabelle.Visible = False
        '
        'dgvMessauftragPalettenlaufVariablenShow
        '
        Me.dgvMessauftragPalettenlaufVariablenShow.AllowUserToAddRows = False
        Me.dgvMessauftragPalettenlaufVariablenShow.AllowUserToDeleteRows = False
        Me.dgvMessauftragPalettenlaufVariablenShow.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle29.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle29.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle29.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle29.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle29.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle29.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle29.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvMessauftragPalettenlaufVariablenShow.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle29
        Me.dgvMessauftragPalettenlaufVariablenShow.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvMessauftragPalettenlaufVariablenShow.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.VariablenWert})
        Me.dgvMessauftragPalettenlaufVariablenShow.Enabled = False
        Me.dgvMessauftragPalettenlaufVariablenShow.Location = New System.Drawing.Point(12, 21)
        Me.dgvMessauftragPalettenlaufVariablenShow.Name = "dgvMessauftragPalettenlaufVariablenShow"
        Me.dgvMessauftragPalettenlaufVariablenShow.ReadOnly = True
        DataGridViewCellStyle30.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle30.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle30.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle30.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle30.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle30.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle30.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvMessauftragPalettenlaufVariablenShow.RowHeadersDefaultCellStyle = DataGridViewCellStyle30
        Me.dgvMessauftragPalettenlaufVariablenShow.RowHeadersVisible = False
        Me.dgvMessauftragPalettenlaufVariablenShow.RowTemplate.DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.dgvMessauftragPalettenlaufVariablenShow.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvMessauftragPalettenlaufVariablenShow.Size = New System.Drawing.Size(479, 236)
        Me.dgvMessauftragPalettenlaufVariablenShow.TabIndex = 25
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "Bereichsname"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        '
        'VariablenWert
        '
        Me.VariablenWert.HeaderText = "Wert"
        Me.VariablenWert.Name = "VariablenWert"
        Me.VariablenWert.ReadOnly = True
        '
        'lbl_PPBeschriftung
        '
        Me.lbl_PPBeschriftung.Location = New System.Drawing.Point(241, 8)
        Me.lbl_PPBeschriftung.Name = "lbl_PPBeschriftung"
        Me.lbl_PPBeschriftung.Size = New System.Drawing.Size(271, 19)
        Me.lbl_PPBeschriftung.TabIndex = 8
        Me.lbl_PPBeschriftung.Text = "Gewähltes Programm:"
        '
        'lbl_AusgewaehltesProgramm
        '
        Me.lbl_AusgewaehltesProgramm.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_AusgewaehltesProgramm.BackColor = System.Drawing.Color.Gainsboro
        Me.lbl_AusgewaehltesProgramm.Location = New System.Drawing.Point(241, 27)
        Me.lbl_AusgewaehltesProgramm.Name = "lbl_AusgewaehltesProgramm"
        Me.lbl_AusgewaehltesProgramm.Size = New System.Drawing.Size(737, 29)
        Me.lbl_AusgewaehltesProgramm.TabIndex = 7
        Me.lbl_AusgewaehltesProgramm.Text = " "
        '
        'grb_PalettenLaufParameter
        '
        Me.grb_PalettenLaufParameter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grb_PalettenLaufParameter.Controls.Add(Me.tbx_AnzahlDerTeile)
        Me.grb_PalettenLaufParameter.Controls.Add(Me.Lbl_AnzahlDerTeile)
        Me.grb_PalettenLaufParameter.Controls.Add(Me.Lbl_ReihenRichtungBeschriftung)
        Me.grb_PalettenLaufParameter.Controls.Add(Me.Lbl_SpannplatzRichtungBeschriftung)
        Me.grb_PalettenLaufParameter.Controls.Add(Me.tbx_AktuellerLauf)
        Me.grb_PalettenLaufParameter.Controls.Add(Me.Lbl_AktuellerLauf)
        Me.grb_PalettenLaufParameter.Controls.Add(Me.Lbl_Offset)
        Me.grb_PalettenLaufParameter.Controls.Add(Me.Lbl_Anzahl)
        Me.grb_PalettenLaufParameter.Controls.Add(Me.Lbl_ReihenRichtung)
        Me.grb_PalettenLaufParameter.Controls.Add(Me.Lbl_SpannplatzRichtung)
        Me.grb_PalettenLaufParameter.Controls.Add(Me.tbx_ReihenRichtungOffset)
        Me.grb_PalettenLaufParameter.Controls.Add(Me.tbx_SpannplatzRichtungOffset)
        Me.grb_PalettenLaufParameter.Controls.Add(Me.tbx_ReihenRichtungAnzahlDerVersaetze)
        Me.grb_PalettenLaufParameter.Controls.Add(Me.tbx_SpannplatzRichtungAnzahlDerVersaetze)
        Me.grb_PalettenLaufParameter.Enabled = False
        Me.grb_PalettenLaufParameter.Location = New System.Drawing.Point(241, 96)
        Me.grb_PalettenLaufParameter.Name = "grb_PalettenLaufParameter"
        Me.grb_PalettenLaufParameter.Size = New System.Drawing.Size(737, 139)
        Me.grb_PalettenLaufParameter.TabIndex = 25
        Me.grb_PalettenLaufParameter.TabStop = False
        Me.grb_PalettenLaufParameter.Text = "Laufparameter"
        '
        'tbx_AnzahlDerTeile
        '
        Me.tbx_AnzahlDerTeile.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.tbx_AnzahlDerTeile.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbx_AnzahlDerTeile.Location = New System.Drawing.Point(685, 77)
        Me.tbx_AnzahlDerTeile.Name = "tbx_AnzahlDerTeile"
        Me.tbx_AnzahlDerTeile.Size = New System.Drawing.Size(46, 29)
        Me.tbx_AnzahlDerTeile.TabIndex = 37
        Me.tbx_AnzahlDerTeile.Text = "1"
        '
        'Lbl_AnzahlDerTeile
        '
        Me.Lbl_AnzahlDerTeile.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Lbl_AnzahlDerTeile.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_AnzahlDerTeile.Location = New System.Drawing.Point(498, 79)
        Me.Lbl_AnzahlDerTeile.Name = "Lbl_AnzahlDerTeile"
        Me.Lbl_AnzahlDerTeile.Size = New System.Drawing.Size(181, 26)
        Me.Lbl_AnzahlDerTeile.TabIndex = 36
        Me.Lbl_AnzahlDerTeile.Text = "Anzahl der Teile"
        '
        'Lbl_ReihenRichtungBeschriftung
        '
        Me.Lbl_ReihenRichtungBeschriftung.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Lbl_ReihenRichtungBeschriftung.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_ReihenRichtungBeschriftung.Location = New System.Drawing.Point(4, 79)
        Me.Lbl_ReihenRichtungBeschriftung.Name = "Lbl_ReihenRichtungBeschriftung"
        Me.Lbl_ReihenRichtungBeschriftung.Size = New System.Drawing.Size(326, 24)
        Me.Lbl_ReihenRichtungBeschriftung.TabIndex = 35
        Me.Lbl_ReihenRichtungBeschriftung.Text = "Reihenrichtung"
        '
        'Lbl_SpannplatzRichtungBeschriftung
        '
        Me.Lbl_SpannplatzRichtungBeschriftung.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Lbl_SpannplatzRichtungBeschriftung.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_SpannplatzRichtungBeschriftung.Location = New System.Drawing.Point(4, 36)
        Me.Lbl_SpannplatzRichtungBeschriftung.Name = "Lbl_SpannplatzRichtungBeschriftung"
        Me.Lbl_SpannplatzRichtungBeschriftung.Size = New System.Drawing.Size(326, 24)
        Me.Lbl_SpannplatzRichtungBeschriftung.TabIndex = 34
        Me.Lbl_SpannplatzRichtungBeschriftung.Text = "Spannplatzrichtung"
        '
        'tbx_AktuellerLauf
        '
        Me.tbx_AktuellerLauf.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.tbx_AktuellerLauf.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbx_AktuellerLauf.Location = New System.Drawing.Point(685, 34)
        Me.tbx_AktuellerLauf.Name = "tbx_AktuellerLauf"
        Me.tbx_AktuellerLauf.Size = New System.Drawing.Size(46, 29)
        Me.tbx_AktuellerLauf.TabIndex = 33
        Me.tbx_AktuellerLauf.Text = "1"
        '
        'Lbl_AktuellerLauf
        '
        Me.Lbl_AktuellerLauf.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Lbl_AktuellerLauf.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_AktuellerLauf.Location = New System.Drawing.Point(498, 36)
        Me.Lbl_AktuellerLauf.Name = "Lbl_AktuellerLauf"
        Me.Lbl_AktuellerLauf.Size = New System.Drawing.Size(181, 24)
        Me.Lbl_AktuellerLauf.TabIndex = 32
        Me.Lbl_AktuellerLauf.Text = "Aktueller Lauf"
        '
        'Lbl_Offset
        '
        Me.Lbl_Offset.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Lbl_Offset.AutoSize = True
        Me.Lbl_Offset.Location = New System.Drawing.Point(447, 15)
        Me.Lbl_Offset.Name = "Lbl_Offset"
        Me.Lbl_Offset.Size = New System.Drawing.Size(44, 16)
        Me.Lbl_Offset.TabIndex = 31
        Me.Lbl_Offset.Text = "Offset"
        '
        'Lbl_Anzahl
        '
        Me.Lbl_Anzahl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Lbl_Anzahl.AutoSize = True
        Me.Lbl_Anzahl.Location = New System.Drawing.Point(389, 15)
        Me.Lbl_Anzahl.Name = "Lbl_Anzahl"
        Me.Lbl_Anzahl.Size = New System.Drawing.Size(52, 16)
        Me.Lbl_Anzahl.TabIndex = 30
        Me.Lbl_Anzahl.Text = "Anzahl"
        '
        'Lbl_ReihenRichtung
        '
        Me.Lbl_ReihenRichtung.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Lbl_ReihenRichtung.AutoSize = True
        Me.Lbl_ReihenRichtung.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Lbl_ReihenRichtung.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_ReihenRichtung.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Lbl_ReihenRichtung.Location = New System.Drawing.Point(362, 76)
        Me.Lbl_ReihenRichtung.Name = "Lbl_ReihenRichtung"
        Me.Lbl_ReihenRichtung.Size = New System.Drawing.Size(33, 32)
        Me.Lbl_ReihenRichtung.TabIndex = 29
        Me.Lbl_ReihenRichtung.Text = "Y"
        '
        'Lbl_SpannplatzRichtung
        '
        Me.Lbl_SpannplatzRichtung.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Lbl_SpannplatzRichtung.AutoSize = True
        Me.Lbl_SpannplatzRichtung.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Lbl_SpannplatzRichtung.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_SpannplatzRichtung.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Lbl_SpannplatzRichtung.Location = New System.Drawing.Point(362, 31)
        Me.Lbl_SpannplatzRichtung.Name = "Lbl_SpannplatzRichtung"
        Me.Lbl_SpannplatzRichtung.Size = New System.Drawing.Size(33, 32)
        Me.Lbl_SpannplatzRichtung.TabIndex = 28
        Me.Lbl_SpannplatzRichtung.Text = "X"
        '
        'tbx_ReihenRichtungOffset
        '
        Me.tbx_ReihenRichtungOffset.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.tbx_ReihenRichtungOffset.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbx_ReihenRichtungOffset.Location = New System.Drawing.Point(440, 77)
        Me.tbx_ReihenRichtungOffset.Name = "tbx_ReihenRichtungOffset"
        Me.tbx_ReihenRichtungOffset.Size = New System.Drawing.Size(53, 29)
        Me.tbx_ReihenRichtungOffset.TabIndex = 27
        Me.tbx_ReihenRichtungOffset.Text = "0"
        '
        'tbx_SpannplatzRichtungOffset
        '
        Me.tbx_SpannplatzRichtungOffset.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.tbx_SpannplatzRichtungOffset.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbx_SpannplatzRichtungOffset.Location = New System.Drawing.Point(440, 34)
        Me.tbx_SpannplatzRichtungOffset.Name = "tbx_SpannplatzRichtungOffset"
        Me.tbx_SpannplatzRichtungOffset.Size = New System.Drawing.Size(53, 29)
        Me.tbx_SpannplatzRichtungOffset.TabIndex = 26
        Me.tbx_SpannplatzRichtungOffset.Text = "0"
        '
        'tbx_ReihenRichtungAnzahlDerVersaetze
        '
        Me.tbx_ReihenRichtungAnzahlDerVersaetze.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.tbx_ReihenRichtungAnzahlDerVersaetze.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbx_ReihenRichtungAnzahlDerVersaetze.Location = New System.Drawing.Point(401, 77)
        Me.tbx_ReihenRichtungAnzahlDerVersaetze.Name = "tbx_ReihenRichtungAnzahlDerVersaetze"
        Me.tbx_ReihenRichtungAnzahlDerVersaetze.Size = New System.Drawing.Size(33, 29)
        Me.tbx_ReihenRichtungAnzahlDerVersaetze.TabIndex = 25
        Me.tbx_ReihenRichtungAnzahlDerVersaetze.Text = "1"
        '
        'tbx_SpannplatzRichtungAnzahlDerVersaetze
        '
        Me.tbx_SpannplatzRichtungAnzahlDerVersaetze.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.tbx_SpannplatzRichtungAnzahlDerVersaetze.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbx_SpannplatzRichtungAnzahlDerVersaetze.Location = New System.Drawing.Point(401, 34)
        Me.tbx_SpannplatzRichtungAnzahlDerVersaetze.Name = "tbx_SpannplatzRichtungAnzahlDerVersaetze"
        Me.tbx_SpannplatzRichtungAnzahlDerVersaetze.Size = New System.Drawing.Size(33, 29)
        Me.tbx_SpannplatzRichtungAnzahlDerVersaetze.TabIndex = 24
        Me.tbx_SpannplatzRichtungAnzahlDerVersaetze.Text = "1"
        '
        'PanStartOffsets
        '
        Me.PanStartOffsets.Controls.Add(Me.grb_StartOffsets)
        Me.PanStartOffsets.Location = New System.Drawing.Point(6, 96)
        Me.PanStartOffsets.Name = "PanStartOffsets"
        Me.PanStartOffsets.Size = New System.Drawing.Size(229, 139)
        Me.PanStartOffsets.TabIndex = 29
        '
        'grb_StartOffsets
        '
        Me.grb_StartOffsets.Controls.Add(Me.Lbl_StartOffsetZ)
        Me.grb_StartOffsets.Controls.Add(Me.tbx_StartOffsetZ)
        Me.grb_StartOffsets.Controls.Add(Me.Lbl_StartOffsetY)
        Me.grb_StartOffsets.Controls.Add(Me.tbx_StartOffsetY)
        Me.grb_StartOffsets.Controls.Add(Me.Lbl_StartOffsetX)
        Me.grb_StartOffsets.Controls.Add(Me.tbx_StartOffsetX)
        Me.grb_StartOffsets.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grb_StartOffsets.Enabled = False
        Me.grb_StartOffsets.Location = New System.Drawing.Point(0, 0)
        Me.grb_StartOffsets.Name = "grb_StartOffsets"
        Me.grb_StartOffsets.Size = New System.Drawing.Size(229, 139)
        Me.grb_StartOffsets.TabIndex = 29
        Me.grb_StartOffsets.TabStop = False
        Me.grb_StartOffsets.Tag = ""
        Me.grb_StartOffsets.Text = "Startoffsets"
        '
        'Lbl_StartOffsetZ
        '
        Me.Lbl_StartOffsetZ.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Lbl_StartOffsetZ.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Lbl_StartOffsetZ.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_StartOffsetZ.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Lbl_StartOffsetZ.Location = New System.Drawing.Point(20, 95)
        Me.Lbl_StartOffsetZ.Name = "Lbl_StartOffsetZ"
        Me.Lbl_StartOffsetZ.Size = New System.Drawing.Size(33, 29)
        Me.Lbl_StartOffsetZ.TabIndex = 34
        Me.Lbl_StartOffsetZ.Text = "Z"
        '
        'tbx_StartOffsetZ
        '
        Me.tbx_StartOffsetZ.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.tbx_StartOffsetZ.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbx_StartOffsetZ.Location = New System.Drawing.Point(90, 95)
        Me.tbx_StartOffsetZ.Name = "tbx_StartOffsetZ"
        Me.tbx_StartOffsetZ.Size = New System.Drawing.Size(70, 29)
        Me.tbx_StartOffsetZ.TabIndex = 33
        Me.tbx_StartOffsetZ.Text = "0"
        '
        'Lbl_StartOffsetY
        '
        Me.Lbl_StartOffsetY.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Lbl_StartOffsetY.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Lbl_StartOffsetY.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_StartOffsetY.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Lbl_StartOffsetY.Location = New System.Drawing.Point(20, 58)
        Me.Lbl_StartOffsetY.Name = "Lbl_StartOffsetY"
        Me.Lbl_StartOffsetY.Size = New System.Drawing.Size(33, 29)
        Me.Lbl_StartOffsetY.TabIndex = 32
        Me.Lbl_StartOffsetY.Text = "Y"
        '
        'tbx_StartOffsetY
        '
        Me.tbx_StartOffsetY.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.tbx_StartOffsetY.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbx_StartOffsetY.Location = New System.Drawing.Point(90, 58)
        Me.tbx_StartOffsetY.Name = "tbx_StartOffsetY"
        Me.tbx_StartOffsetY.Size = New System.Drawing.Size(70, 29)
        Me.tbx_StartOffsetY.TabIndex = 31
        Me.tbx_StartOffsetY.Text = "0"
        '
        'Lbl_StartOffsetX
        '
        Me.Lbl_StartOffsetX.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Lbl_StartOffsetX.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Lbl_StartOffsetX.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_StartOffsetX.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Lbl_StartOffsetX.Location = New System.Drawing.Point(20, 21)
        Me.Lbl_StartOffsetX.Name = "Lbl_StartOffsetX"
        Me.Lbl_StartOffsetX.Size = New System.Drawing.Size(33, 29)
        Me.Lbl_StartOffsetX.TabIndex = 30
        Me.Lbl_StartOffsetX.Text = "X"
        '
        'tbx_StartOffsetX
        '
        Me.tbx_StartOffsetX.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.tbx_StartOffsetX.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbx_StartOffsetX.Location = New System.Drawing.Point(90, 21)
        Me.tbx_StartOffsetX.Name = "tbx_StartOffsetX"
        Me.tbx_StartOffsetX.Size = New System.Drawing.Size(70, 29)
        Me.tbx_StartOffsetX.TabIndex = 29
        Me.tbx_StartOffsetX.Text = "0"
        '
        'grb_BereicheTabelle
        '
        Me.grb_BereicheTabelle.Controls.Add(Me.dgvMessauftragPalettenlaufBereiche)
        Me.grb_BereicheTabelle.Location = New System.Drawing.Point(6, 241)
        Me.grb_BereicheTabelle.Name = "grb_BereicheTabelle"
        Me.grb_BereicheTabelle.Size = New System.Drawing.Size(469, 268)
        Me.grb_BereicheTabelle.TabIndex = 26
        Me.grb_BereicheTabelle.TabStop = False
        Me.grb_BereicheTabelle.Visible = False
        '
        'dgvMessauftragPalettenlaufBereiche
        '
        Me.dgvMessauftragPalettenlaufBereiche.AllowUserToAddRows = False
        Me.dgvMessauftragPalettenlaufBereiche.AllowUserToDeleteRows = False
        Me.dgvMessauftragPalettenlaufBereiche.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle31.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle31.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle31.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle31.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle31.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle31.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle31.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvMessauftragPalettenlaufBereiche.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle31
        Me.dgvMessauftragPalettenlaufBereiche.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvMessauftragPalettenlaufBereiche.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.BereichsName, Me.PPBreiche})
        Me.dgvMessauftragPalettenlaufBereiche.Enabled = False
        Me.dgvMessauftragPalettenlaufBereiche.Location = New System.Drawing.Point(12, 21)
        Me.dgvMessauftragPalettenlaufBereiche.Name = "dgvMessauftragPalettenlaufBereiche"
        DataGridViewCellStyle32.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle32.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle32.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle32.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle32.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle32.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle32.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvMessauftragPalettenlaufBereiche.RowHeadersDefaultCellStyle = DataGridViewCellStyle32
        Me.dgvMessauftragPalettenlaufBereiche.RowHeadersVisible = False
        Me.dgvMessauftragPalettenlaufBereiche.RowTemplate.DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.dgvMessauftragPalettenlaufBereiche.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvMessauftragPalettenlaufBereiche.Size = New System.Drawing.Size(449, 236)
        Me.dgvMessauftragPalettenlaufBereiche.TabIndex = 25
        '
        'BereichsName
        '
        Me.BereichsName.HeaderText = "Bereichsname"
        Me.BereichsName.Name = "BereichsName"
        Me.BereichsName.ReadOnly = True
        '
        'PPBreiche
        '
        Me.PPBreiche.HeaderText = "Aktivieren"
        Me.PPBreiche.Name = "PPBreiche"
        '
        'tbxBarkodeProgrammListePalettenlauf
        '
        Me.tbxBarkodeProgrammListePalettenlauf.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbxBarkodeProgrammListePalettenlauf.Location = New System.Drawing.Point(199, 514)
        Me.tbxBarkodeProgrammListePalettenlauf.Name = "tbxBarkodeProgrammListePalettenlauf"
        Me.tbxBarkodeProgrammListePalettenlauf.Size = New System.Drawing.Size(36, 39)
        Me.tbxBarkodeProgrammListePalettenlauf.TabIndex = 38
        '
        'but_Palettenprogramm_Auswahl
        '
        Me.but_Palettenprogramm_Auswahl.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_Palettenprogramm_Auswahl.BackgroundImage = My.Resources.Resources.FileOpen5
        Me.but_Palettenprogramm_Auswahl.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.but_Palettenprogramm_Auswahl.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_Palettenprogramm_Auswahl.Location = New System.Drawing.Point(823, 515)
        Me.but_Palettenprogramm_Auswahl.Name = "but_Palettenprogramm_Auswahl"
        Me.but_Palettenprogramm_Auswahl.Size = New System.Drawing.Size(74, 74)
        Me.but_Palettenprogramm_Auswahl.TabIndex = 5
        Me.but_Palettenprogramm_Auswahl.UseVisualStyleBackColor = True
        '
        'butConfigPallet
        '
        Me.butConfigPallet.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butConfigPallet.BackgroundImage = My.Resources.Resources.button_action_make_fav_Desabled
        Me.butConfigPallet.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.butConfigPallet.Enabled = False
        Me.butConfigPallet.Location = New System.Drawing.Point(949, 61)
        Me.butConfigPallet.Name = "butConfigPallet"
        Me.butConfigPallet.Size = New System.Drawing.Size(29, 29)
        Me.butConfigPallet.TabIndex = 34
        Me.butConfigPallet.UseVisualStyleBackColor = True
        '
        'PictureBox3
        '
        Me.PictureBox3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox3.BackgroundImage = My.Resources.Resources.Hexagon_MI_RGB_hires
        Me.PictureBox3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox3.ErrorImage = Nothing
        Me.PictureBox3.InitialImage = Nothing
        Me.PictureBox3.Location = New System.Drawing.Point(562, 515)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(255, 74)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox3.TabIndex = 33
        Me.PictureBox3.TabStop = False
        '
        'but_Palettenprogramm_Start
        '
        Me.but_Palettenprogramm_Start.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_Palettenprogramm_Start.BackgroundImage = My.Resources.Resources.Play
        Me.but_Palettenprogramm_Start.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.but_Palettenprogramm_Start.Enabled = False
        Me.but_Palettenprogramm_Start.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_Palettenprogramm_Start.Location = New System.Drawing.Point(903, 515)
        Me.but_Palettenprogramm_Start.Name = "but_Palettenprogramm_Start"
        Me.but_Palettenprogramm_Start.Size = New System.Drawing.Size(74, 74)
        Me.but_Palettenprogramm_Start.TabIndex = 6
        Me.but_Palettenprogramm_Start.UseVisualStyleBackColor = True
        '
        'pic_Teil
        '
        Me.pic_Teil.InitialImage = CType(resources.GetObject("pic_Teil.InitialImage"), System.Drawing.Image)
        Me.pic_Teil.Location = New System.Drawing.Point(7, 514)
        Me.pic_Teil.Name = "pic_Teil"
        Me.pic_Teil.Size = New System.Drawing.Size(150, 75)
        Me.pic_Teil.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pic_Teil.TabIndex = 28
        Me.pic_Teil.TabStop = False
        '
        'ChkAllPlaces
        '
        Me.ChkAllPlaces.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ChkAllPlaces.Checked = True
        Me.ChkAllPlaces.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkAllPlaces.Location = New System.Drawing.Point(532, 4)
        Me.ChkAllPlaces.Name = "ChkAllPlaces"
        Me.ChkAllPlaces.Size = New System.Drawing.Size(20, 20)
        Me.ChkAllPlaces.TabIndex = 35
        Me.ChkAllPlaces.UseVisualStyleBackColor = True
        '
        'BtSelectAllPlaces
        '
        Me.BtSelectAllPlaces.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtSelectAllPlaces.Enabled = False
        Me.BtSelectAllPlaces.Location = New System.Drawing.Point(558, 2)
        Me.BtSelectAllPlaces.Name = "BtSelectAllPlaces"
        Me.BtSelectAllPlaces.Size = New System.Drawing.Size(207, 24)
        Me.BtSelectAllPlaces.TabIndex = 36
        Me.BtSelectAllPlaces.Text = "Alle Plätze wählen"
        Me.BtSelectAllPlaces.UseVisualStyleBackColor = True
        '
        'BtDeselectAllPlaces
        '
        Me.BtDeselectAllPlaces.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtDeselectAllPlaces.Enabled = False
        Me.BtDeselectAllPlaces.Location = New System.Drawing.Point(771, 2)
        Me.BtDeselectAllPlaces.Name = "BtDeselectAllPlaces"
        Me.BtDeselectAllPlaces.Size = New System.Drawing.Size(207, 24)
        Me.BtDeselectAllPlaces.TabIndex = 37
        Me.BtDeselectAllPlaces.Text = "Alle Plätze abwählen"
        Me.BtDeselectAllPlaces.UseVisualStyleBackColor = True
        '
        'RemotePanelRegister
        '
        Me.RemotePanelRegister.Controls.Add(Me.TlpExecutionDialog)
        Me.RemotePanelRegister.Controls.Add(Me.PanPcdMsg)
        Me.RemotePanelRegister.Controls.Add(Me.LblCurrentPlace)
        Me.RemotePanelRegister.Controls.Add(Me.LblTimeRemaining)
        Me.RemotePanelRegister.Controls.Add(Me.tbxMeinKommentar)
        Me.RemotePanelRegister.Controls.Add(Me.lblPCDMISMessageBox)
        Me.RemotePanelRegister.Controls.Add(Me.PictureBoxLogo)
        Me.RemotePanelRegister.Location = New System.Drawing.Point(4, 25)
        Me.RemotePanelRegister.Name = "RemotePanelRegister"
        Me.RemotePanelRegister.Size = New System.Drawing.Size(985, 594)
        Me.RemotePanelRegister.TabIndex = 3
        Me.RemotePanelRegister.Text = "RemotePanel"
        Me.RemotePanelRegister.UseVisualStyleBackColor = True
        '
        'LblTimeRemaining
        '
        Me.LblTimeRemaining.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblTimeRemaining.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTimeRemaining.Location = New System.Drawing.Point(591, 3)
        Me.LblTimeRemaining.Name = "LblTimeRemaining"
        Me.LblTimeRemaining.Size = New System.Drawing.Size(391, 30)
        Me.LblTimeRemaining.TabIndex = 21
        Me.LblTimeRemaining.Text = "Restzeit"
        Me.LblTimeRemaining.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblTimeRemaining.Visible = False
        '
        'LblCurrentPlace
        '
        Me.LblCurrentPlace.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblCurrentPlace.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCurrentPlace.Location = New System.Drawing.Point(591, 36)
        Me.LblCurrentPlace.Name = "LblCurrentPlace"
        Me.LblCurrentPlace.Size = New System.Drawing.Size(391, 30)
        Me.LblCurrentPlace.TabIndex = 22
        Me.LblCurrentPlace.Text = "Aktueller Platz"
        Me.LblCurrentPlace.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PanPcdMsg
        '
        Me.PanPcdMsg.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanPcdMsg.BackColor = System.Drawing.Color.Gainsboro
        Me.PanPcdMsg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanPcdMsg.Controls.Add(Me.LblPcdMsg)
        Me.PanPcdMsg.Location = New System.Drawing.Point(3, 170)
        Me.PanPcdMsg.Name = "PanPcdMsg"
        Me.PanPcdMsg.Size = New System.Drawing.Size(979, 194)
        Me.PanPcdMsg.TabIndex = 23
        Me.PanPcdMsg.Visible = False
        '
        'LblPcdMsg
        '
        Me.LblPcdMsg.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblPcdMsg.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblPcdMsg.Location = New System.Drawing.Point(0, 0)
        Me.LblPcdMsg.Name = "LblPcdMsg"
        Me.LblPcdMsg.Size = New System.Drawing.Size(977, 192)
        Me.LblPcdMsg.TabIndex = 0
        Me.LblPcdMsg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TlpExecutionDialog
        '
        Me.TlpExecutionDialog.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TlpExecutionDialog.ColumnCount = 5
        Me.TlpExecutionDialog.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TlpExecutionDialog.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TlpExecutionDialog.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TlpExecutionDialog.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TlpExecutionDialog.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TlpExecutionDialog.Controls.Add(Me.butEraseHit, 0, 0)
        Me.TlpExecutionDialog.Controls.Add(Me.butContinue, 1, 0)
        Me.TlpExecutionDialog.Controls.Add(Me.butStop, 2, 0)
        Me.TlpExecutionDialog.Controls.Add(Me.butCancel, 3, 0)
        Me.TlpExecutionDialog.Controls.Add(Me.butPause, 4, 0)
        Me.TlpExecutionDialog.Controls.Add(Me.LblEraseHit, 0, 1)
        Me.TlpExecutionDialog.Controls.Add(Me.LblContinue, 1, 1)
        Me.TlpExecutionDialog.Controls.Add(Me.LblStop, 2, 1)
        Me.TlpExecutionDialog.Controls.Add(Me.LblCancel, 3, 1)
        Me.TlpExecutionDialog.Controls.Add(Me.LblPause, 4, 1)
        Me.TlpExecutionDialog.Location = New System.Drawing.Point(3, 405)
        Me.TlpExecutionDialog.Name = "TlpExecutionDialog"
        Me.TlpExecutionDialog.RowCount = 2
        Me.TlpExecutionDialog.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 126.0!))
        Me.TlpExecutionDialog.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TlpExecutionDialog.Size = New System.Drawing.Size(979, 146)
        Me.TlpExecutionDialog.TabIndex = 24
        '
        'butPause
        '
        Me.butPause.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.butPause.BackgroundImage = My.Resources.Resources.Anhalten
        Me.butPause.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.butPause.Location = New System.Drawing.Point(823, 3)
        Me.butPause.Name = "butPause"
        Me.butPause.Size = New System.Drawing.Size(120, 120)
        Me.butPause.TabIndex = 20
        Me.butPause.UseVisualStyleBackColor = True
        Me.butPause.Visible = False
        '
        'LblEraseHit
        '
        Me.LblEraseHit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblEraseHit.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblEraseHit.Margin = New System.Windows.Forms.Padding(0)
        Me.LblEraseHit.Location = New System.Drawing.Point(0, 126)
        Me.LblEraseHit.Name = "LblEraseHit"
        Me.LblEraseHit.Size = New System.Drawing.Size(195, 20)
        Me.LblEraseHit.TabIndex = 25
        Me.LblEraseHit.Text = "Antastung löschen"
        Me.LblEraseHit.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LblContinue
        '
        Me.LblContinue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblContinue.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblContinue.Margin = New System.Windows.Forms.Padding(0)
        Me.LblContinue.Location = New System.Drawing.Point(195, 126)
        Me.LblContinue.Name = "LblContinue"
        Me.LblContinue.Size = New System.Drawing.Size(195, 20)
        Me.LblContinue.TabIndex = 26
        Me.LblContinue.Text = "Weiter"
        Me.LblContinue.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LblStop
        '
        Me.LblStop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblStop.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblStop.Margin = New System.Windows.Forms.Padding(0)
        Me.LblStop.Location = New System.Drawing.Point(390, 126)
        Me.LblStop.Name = "LblStop"
        Me.LblStop.Size = New System.Drawing.Size(195, 20)
        Me.LblStop.TabIndex = 27
        Me.LblStop.Text = "Stopp"
        Me.LblStop.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LblCancel
        '
        Me.LblCancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblCancel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCancel.Margin = New System.Windows.Forms.Padding(0)
        Me.LblCancel.Location = New System.Drawing.Point(585, 126)
        Me.LblCancel.Name = "LblCancel"
        Me.LblCancel.Size = New System.Drawing.Size(195, 20)
        Me.LblCancel.TabIndex = 28
        Me.LblCancel.Text = "Abbrechen"
        Me.LblCancel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LblPause
        '
        Me.LblPause.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblPause.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblPause.Margin = New System.Windows.Forms.Padding(0)
        Me.LblPause.Location = New System.Drawing.Point(780, 126)
        Me.LblPause.Name = "LblPause"
        Me.LblPause.Size = New System.Drawing.Size(199, 20)
        Me.LblPause.TabIndex = 29
        Me.LblPause.Text = "Pause"
        Me.LblPause.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.LblPause.Visible = False
        '
        'tbxMeinKommentar
        '
        Me.tbxMeinKommentar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tbxMeinKommentar.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.tbxMeinKommentar.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tbxMeinKommentar.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbxMeinKommentar.Location = New System.Drawing.Point(260, 370)
        Me.tbxMeinKommentar.Name = "tbxMeinKommentar"
        Me.tbxMeinKommentar.Size = New System.Drawing.Size(432, 32)
        Me.tbxMeinKommentar.TabIndex = 19
        Me.tbxMeinKommentar.Visible = False
        '
        'lblPCDMISMessageBox
        '
        Me.lblPCDMISMessageBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPCDMISMessageBox.BackColor = System.Drawing.Color.Gainsboro
        Me.lblPCDMISMessageBox.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPCDMISMessageBox.Location = New System.Drawing.Point(3, 551)
        Me.lblPCDMISMessageBox.Name = "lblPCDMISMessageBox"
        Me.lblPCDMISMessageBox.Size = New System.Drawing.Size(979, 34)
        Me.lblPCDMISMessageBox.TabIndex = 10
        Me.lblPCDMISMessageBox.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'butCancel
        '
        Me.butCancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.butCancel.BackgroundImage = My.Resources.Resources.Cancel
        Me.butCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.butCancel.Location = New System.Drawing.Point(628, 3)
        Me.butCancel.Name = "butCancel"
        Me.butCancel.Size = New System.Drawing.Size(120, 120)
        Me.butCancel.TabIndex = 7
        Me.butCancel.UseVisualStyleBackColor = True
        '
        'butContinue
        '
        Me.butContinue.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.butContinue.BackgroundImage = My.Resources.Resources.Play1
        Me.butContinue.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.butContinue.Location = New System.Drawing.Point(237, 3)
        Me.butContinue.Name = "butContinue"
        Me.butContinue.Size = New System.Drawing.Size(120, 120)
        Me.butContinue.TabIndex = 6
        Me.butContinue.UseVisualStyleBackColor = True
        '
        'butStop
        '
        Me.butStop.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.butStop.BackgroundImage = CType(resources.GetObject("butStop.BackgroundImage"), System.Drawing.Image)
        Me.butStop.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.butStop.Location = New System.Drawing.Point(432, 3)
        Me.butStop.Name = "butStop"
        Me.butStop.Size = New System.Drawing.Size(120, 120)
        Me.butStop.TabIndex = 8
        Me.butStop.UseVisualStyleBackColor = True
        '
        'butEraseHit
        '
        Me.butEraseHit.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.butEraseHit.BackgroundImage = My.Resources.Resources.StepBack
        Me.butEraseHit.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.butEraseHit.Location = New System.Drawing.Point(40, 3)
        Me.butEraseHit.Name = "butEraseHit"
        Me.butEraseHit.Size = New System.Drawing.Size(120, 120)
        Me.butEraseHit.TabIndex = 9
        Me.butEraseHit.UseVisualStyleBackColor = True
        '
        'PictureBoxLogo
        '
        Me.PictureBoxLogo.ErrorImage = Nothing
        Me.PictureBoxLogo.Image = My.Resources.Resources.Hexagon_MI_RGB_hires
        Me.PictureBoxLogo.InitialImage = Nothing
        Me.PictureBoxLogo.Location = New System.Drawing.Point(7, 3)
        Me.PictureBoxLogo.Name = "PictureBoxLogo"
        Me.PictureBoxLogo.Size = New System.Drawing.Size(578, 161)
        Me.PictureBoxLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBoxLogo.TabIndex = 18
        Me.PictureBoxLogo.TabStop = False
        '
        'PP_Fortschritt
        '
        Me.PP_Fortschritt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PP_Fortschritt.Location = New System.Drawing.Point(12, 656)
        Me.PP_Fortschritt.Name = "PP_Fortschritt"
        Me.PP_Fortschritt.Size = New System.Drawing.Size(993, 29)
        Me.PP_Fortschritt.TabIndex = 8
        '
        'TimerStarttimer
        '
        Me.TimerStarttimer.Interval = 1000
        '
        'TimerProgrammEndeEinfachlauf
        '
        Me.TimerProgrammEndeEinfachlauf.Interval = 3000
        '
        'TimerProgrammEndeMehrfachlauf
        '
        Me.TimerProgrammEndeMehrfachlauf.Interval = 3000
        '
        'TimerProgrammEndePalettenlauf
        '
        Me.TimerProgrammEndePalettenlauf.Interval = 3000
        '
        'TimerRahmenFarbeProzesseUmschalten
        '
        Me.TimerRahmenFarbeProzesseUmschalten.Interval = 2000
        '
        'Process2
        '
        Me.Process2.StartInfo.Domain = ""
        Me.Process2.StartInfo.LoadUserProfile = False
        Me.Process2.StartInfo.Password = Nothing
        Me.Process2.StartInfo.StandardErrorEncoding = Nothing
        Me.Process2.StartInfo.StandardOutputEncoding = Nothing
        Me.Process2.StartInfo.UserName = ""
        Me.Process2.SynchronizingObject = Me
        '
        'taskmenu
        '
        Me.taskmenu.Name = "taskmenu"
        Me.taskmenu.Size = New System.Drawing.Size(61, 4)
        '
        'ToolTipPallet
        '
        Me.ToolTipPallet.IsBalloon = True
        '
        'DataGridViewImageColumn1
        '
        DataGridViewCellStyle33.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle33.Font = New System.Drawing.Font("Microsoft Sans Serif", 72.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle33.NullValue = "System.Drawing.Bitmap"
        DataGridViewCellStyle33.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn1.DefaultCellStyle = DataGridViewCellStyle33
        Me.DataGridViewImageColumn1.Frozen = True
        Me.DataGridViewImageColumn1.HeaderText = "Bild"
        Me.DataGridViewImageColumn1.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Stretch
        Me.DataGridViewImageColumn1.Name = "DataGridViewImageColumn1"
        Me.DataGridViewImageColumn1.ReadOnly = True
        Me.DataGridViewImageColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewImageColumn1.Width = 200
        '
        'DataGridViewImageColumn2
        '
        DataGridViewCellStyle34.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle34.Font = New System.Drawing.Font("Arial", 72.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle34.NullValue = "System.Drawing.Bitmap"
        DataGridViewCellStyle34.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn2.DefaultCellStyle = DataGridViewCellStyle34
        Me.DataGridViewImageColumn2.HeaderText = "Bild"
        Me.DataGridViewImageColumn2.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Stretch
        Me.DataGridViewImageColumn2.Name = "DataGridViewImageColumn2"
        Me.DataGridViewImageColumn2.ReadOnly = True
        Me.DataGridViewImageColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewImageColumn2.Width = 200
        '
        'TimerEingabeFeldTimer
        '
        Me.TimerEingabeFeldTimer.Interval = 1000
        '
        'TimerTasteranzeigeMonitor
        '
        Me.TimerTasteranzeigeMonitor.Interval = 200
        '
        'TimerBarcodeActiviert
        '
        Me.TimerBarcodeActiviert.Interval = 1000
        '
        'MenuLeiste
        '
        Me.MenuLeiste.BackgroundImage = My.Resources.Resources.LeisteFarben1
        Me.MenuLeiste.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MenuLeiste.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MenuLeiste.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DateiMenu, Me.ListeMenu, Me.MessauftragMenu, Me.ExtrasMenu, Me.InfoMenu, Me.MenueBarcodeFileReadingActivate, Me.tbxBarkodeStart})
        Me.MenuLeiste.Location = New System.Drawing.Point(0, 5)
        Me.MenuLeiste.Name = "MenuLeiste"
        Me.MenuLeiste.Size = New System.Drawing.Size(1015, 24)
        Me.MenuLeiste.TabIndex = 5
        Me.MenuLeiste.Text = "MenuStrip1"
        '
        'DateiMenu
        '
        Me.DateiMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ProgrammStartenMenu, Me.MenuStartMessungErneut, Me.ProgrammSchließenMenu, Me.KonfigurierenMenu, Me.SpracheMenu, Me.BeendenMenu})
        Me.DateiMenu.Name = "DateiMenu"
        Me.DateiMenu.Size = New System.Drawing.Size(53, 20)
        Me.DateiMenu.Text = "Datei"
        '
        'ProgrammStartenMenu
        '
        Me.ProgrammStartenMenu.Image = CType(resources.GetObject("ProgrammStartenMenu.Image"), System.Drawing.Image)
        Me.ProgrammStartenMenu.Name = "ProgrammStartenMenu"
        Me.ProgrammStartenMenu.Size = New System.Drawing.Size(308, 22)
        Me.ProgrammStartenMenu.Text = "Programm starten"
        '
        'MenuStartMessungErneut
        '
        Me.MenuStartMessungErneut.Image = My.Resources.Resources.Play1
        Me.MenuStartMessungErneut.Name = "MenuStartMessungErneut"
        Me.MenuStartMessungErneut.Size = New System.Drawing.Size(308, 22)
        Me.MenuStartMessungErneut.Text = "Messung erneut starten"
        '
        'ProgrammSchließenMenu
        '
        Me.ProgrammSchließenMenu.Enabled = False
        Me.ProgrammSchließenMenu.Image = My.Resources.Resources.FileClose1
        Me.ProgrammSchließenMenu.Name = "ProgrammSchließenMenu"
        Me.ProgrammSchließenMenu.Size = New System.Drawing.Size(308, 22)
        Me.ProgrammSchließenMenu.Text = "Programm schließen"
        '
        'KonfigurierenMenu
        '
        Me.KonfigurierenMenu.Image = My.Resources.Resources.FileEdit1
        Me.KonfigurierenMenu.Name = "KonfigurierenMenu"
        Me.KonfigurierenMenu.Size = New System.Drawing.Size(308, 22)
        Me.KonfigurierenMenu.Text = "Programmkonfigrationsdatei erstelle"
        '
        'SpracheMenu
        '
        Me.SpracheMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuDeutsch, Me.MenuEnglisch, Me.MenuFranzoesisch, Me.MenuNiederlaendisch, Me.MenuPolnisch, Me.MenuSpanisch})
        Me.SpracheMenu.Name = "SpracheMenu"
        Me.SpracheMenu.Size = New System.Drawing.Size(308, 22)
        Me.SpracheMenu.Text = "Sprache"
        '
        'MenuDeutsch
        '
        Me.MenuDeutsch.Image = CType(resources.GetObject("MenuDeutsch.Image"), System.Drawing.Image)
        Me.MenuDeutsch.Name = "MenuDeutsch"
        Me.MenuDeutsch.Size = New System.Drawing.Size(179, 22)
        Me.MenuDeutsch.Text = "Deutsch"
        '
        'MenuEnglisch
        '
        Me.MenuEnglisch.Image = CType(resources.GetObject("MenuEnglisch.Image"), System.Drawing.Image)
        Me.MenuEnglisch.Name = "MenuEnglisch"
        Me.MenuEnglisch.Size = New System.Drawing.Size(179, 22)
        Me.MenuEnglisch.Text = "Englisch"
        '
        'MenuFranzoesisch
        '
        Me.MenuFranzoesisch.Image = CType(resources.GetObject("MenuFranzoesisch.Image"), System.Drawing.Image)
        Me.MenuFranzoesisch.Name = "MenuFranzoesisch"
        Me.MenuFranzoesisch.Size = New System.Drawing.Size(179, 22)
        Me.MenuFranzoesisch.Text = "Französisch"
        '
        'MenuNiederlaendisch
        '
        Me.MenuNiederlaendisch.Image = CType(resources.GetObject("MenuNiederlaendisch.Image"), System.Drawing.Image)
        Me.MenuNiederlaendisch.Name = "MenuNiederlaendisch"
        Me.MenuNiederlaendisch.Size = New System.Drawing.Size(179, 22)
        Me.MenuNiederlaendisch.Text = "Niederlaendisch"
        '
        'MenuPolnisch
        '
        Me.MenuPolnisch.Image = CType(resources.GetObject("MenuPolnisch.Image"), System.Drawing.Image)
        Me.MenuPolnisch.Name = "MenuPolnisch"
        Me.MenuPolnisch.Size = New System.Drawing.Size(179, 22)
        Me.MenuPolnisch.Text = "Polnisch"
        '
        'MenuSpanisch
        '
        Me.MenuSpanisch.Name = "MenuSpanisch"
        Me.MenuSpanisch.Size = New System.Drawing.Size(179, 22)
        Me.MenuSpanisch.Text = "Spanisch"
        '
        'BeendenMenu
        '
        Me.BeendenMenu.Name = "BeendenMenu"
        Me.BeendenMenu.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Alt) _
                    Or System.Windows.Forms.Keys.Q), System.Windows.Forms.Keys)
        Me.BeendenMenu.Size = New System.Drawing.Size(308, 22)
        Me.BeendenMenu.Text = "Beenden"
        '
        'ListeMenu
        '
        Me.ListeMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NeuMenue, Me.ListeLadenMenu, Me.ListeSpeichernMenu, Me.ImportMenu, Me.EditorMenu, Me.ProgrammSperrenEndsperrenMenu, Me.StartargumentlisteEinrichtenMenu})
        Me.ListeMenu.Name = "ListeMenu"
        Me.ListeMenu.Size = New System.Drawing.Size(50, 20)
        Me.ListeMenu.Text = "Liste"
        '
        'NeuMenue
        '
        Me.NeuMenue.Image = My.Resources.Resources.FileNew1
        Me.NeuMenue.Name = "NeuMenue"
        Me.NeuMenue.Size = New System.Drawing.Size(261, 22)
        Me.NeuMenue.Text = "Neu"
        '
        'ListeLadenMenu
        '
        Me.ListeLadenMenu.Image = My.Resources.Resources.FileOpen5
        Me.ListeLadenMenu.Name = "ListeLadenMenu"
        Me.ListeLadenMenu.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.L), System.Windows.Forms.Keys)
        Me.ListeLadenMenu.Size = New System.Drawing.Size(261, 22)
        Me.ListeLadenMenu.Text = "Laden"
        '
        'ListeSpeichernMenu
        '
        Me.ListeSpeichernMenu.Image = My.Resources.Resources.FileSaveAs
        Me.ListeSpeichernMenu.Name = "ListeSpeichernMenu"
        Me.ListeSpeichernMenu.Size = New System.Drawing.Size(261, 22)
        Me.ListeSpeichernMenu.Text = "Speichern"
        '
        'ImportMenu
        '
        Me.ImportMenu.Image = My.Resources.Resources.Import1
        Me.ImportMenu.Name = "ImportMenu"
        Me.ImportMenu.Size = New System.Drawing.Size(261, 22)
        Me.ImportMenu.Text = "Import (GUI)"
        '
        'EditorMenu
        '
        Me.EditorMenu.Image = My.Resources.Resources.FileEdit1
        Me.EditorMenu.Name = "EditorMenu"
        Me.EditorMenu.Size = New System.Drawing.Size(261, 22)
        Me.EditorMenu.Text = "Editor"
        Me.EditorMenu.Visible = False
        '
        'ProgrammSperrenEndsperrenMenu
        '
        Me.ProgrammSperrenEndsperrenMenu.Name = "ProgrammSperrenEndsperrenMenu"
        Me.ProgrammSperrenEndsperrenMenu.ShortcutKeys = System.Windows.Forms.Keys.F3
        Me.ProgrammSperrenEndsperrenMenu.Size = New System.Drawing.Size(261, 22)
        Me.ProgrammSperrenEndsperrenMenu.Text = "Programm sperren/endsp"
        Me.ProgrammSperrenEndsperrenMenu.Visible = False
        '
        'StartargumentlisteEinrichtenMenu
        '
        Me.StartargumentlisteEinrichtenMenu.Image = My.Resources.Resources.Einstellungen1
        Me.StartargumentlisteEinrichtenMenu.Name = "StartargumentlisteEinrichtenMenu"
        Me.StartargumentlisteEinrichtenMenu.Size = New System.Drawing.Size(261, 22)
        Me.StartargumentlisteEinrichtenMenu.Text = "Startargumentliste einrichten"
        '
        'MessauftragMenu
        '
        Me.MessauftragMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OeffnenMenu, Me.SpeichernMenu, Me.NeuMenu, Me.ImportierenMenu, Me.ProgrammeAusOrdnerMenu, Me.SprungInBarcodeBereichMenu, Me.SprungInBarcodeBereichMenu2, Me.ListenSpeichernMenu})
        Me.MessauftragMenu.Name = "MessauftragMenu"
        Me.MessauftragMenu.Size = New System.Drawing.Size(96, 20)
        Me.MessauftragMenu.Text = "Messauftrag"
        '
        'OeffnenMenu
        '
        Me.OeffnenMenu.Image = My.Resources.Resources.FileOpen5
        Me.OeffnenMenu.Name = "OeffnenMenu"
        Me.OeffnenMenu.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.M), System.Windows.Forms.Keys)
        Me.OeffnenMenu.Size = New System.Drawing.Size(265, 22)
        Me.OeffnenMenu.Text = "Laden"
        '
        'SpeichernMenu
        '
        Me.SpeichernMenu.Image = My.Resources.Resources.FileSaveAs
        Me.SpeichernMenu.Name = "SpeichernMenu"
        Me.SpeichernMenu.Size = New System.Drawing.Size(265, 22)
        Me.SpeichernMenu.Text = "Speichern"
        '
        'NeuMenu
        '
        Me.NeuMenu.Image = My.Resources.Resources.Cancel
        Me.NeuMenu.Name = "NeuMenu"
        Me.NeuMenu.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.NeuMenu.Size = New System.Drawing.Size(265, 22)
        Me.NeuMenu.Text = "Entfernen"
        '
        'ImportierenMenu
        '
        Me.ImportierenMenu.Image = My.Resources.Resources.Import1
        Me.ImportierenMenu.Name = "ImportierenMenu"
        Me.ImportierenMenu.Size = New System.Drawing.Size(265, 22)
        Me.ImportierenMenu.Text = "Importieren (GUI)"
        '
        'ProgrammeAusOrdnerMenu
        '
        Me.ProgrammeAusOrdnerMenu.Image = My.Resources.Resources.FileOpen5
        Me.ProgrammeAusOrdnerMenu.Name = "ProgrammeAusOrdnerMenu"
        Me.ProgrammeAusOrdnerMenu.Size = New System.Drawing.Size(265, 22)
        Me.ProgrammeAusOrdnerMenu.Text = "Programme aus Ordner laden"
        '
        'SprungInBarcodeBereichMenu
        '
        Me.SprungInBarcodeBereichMenu.Name = "SprungInBarcodeBereichMenu"
        Me.SprungInBarcodeBereichMenu.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.SprungInBarcodeBereichMenu.Size = New System.Drawing.Size(265, 22)
        Me.SprungInBarcodeBereichMenu.Text = "SprungInBarcodeBereich"
        Me.SprungInBarcodeBereichMenu.Visible = False
        '
        'SprungInBarcodeBereichMenu2
        '
        Me.SprungInBarcodeBereichMenu2.Name = "SprungInBarcodeBereichMenu2"
        Me.SprungInBarcodeBereichMenu2.ShortcutKeys = System.Windows.Forms.Keys.F9
        Me.SprungInBarcodeBereichMenu2.Size = New System.Drawing.Size(265, 22)
        Me.SprungInBarcodeBereichMenu2.Text = "SprungInBarcodeBereich"
        Me.SprungInBarcodeBereichMenu2.Visible = False
        '
        'ListenSpeichernMenu
        '
        Me.ListenSpeichernMenu.Name = "ListenSpeichernMenu"
        Me.ListenSpeichernMenu.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.ListenSpeichernMenu.Size = New System.Drawing.Size(265, 22)
        Me.ListenSpeichernMenu.Text = "ListeSpeichern"
        Me.ListenSpeichernMenu.Visible = False
        '
        'ExtrasMenu
        '
        Me.ExtrasMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EinstellungenMenu, Me.SicherheitMenu, Me.PalettenprogrammStartenMenu})
        Me.ExtrasMenu.Name = "ExtrasMenu"
        Me.ExtrasMenu.Size = New System.Drawing.Size(59, 20)
        Me.ExtrasMenu.Text = "Extras"
        '
        'EinstellungenMenu
        '
        Me.EinstellungenMenu.Image = My.Resources.Resources.Einstellungen1
        Me.EinstellungenMenu.Name = "EinstellungenMenu"
        Me.EinstellungenMenu.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.EinstellungenMenu.Size = New System.Drawing.Size(293, 22)
        Me.EinstellungenMenu.Text = "Einstellungen"
        '
        'SicherheitMenu
        '
        Me.SicherheitMenu.Image = My.Resources.Resources.Entsperren
        Me.SicherheitMenu.Name = "SicherheitMenu"
        Me.SicherheitMenu.Size = New System.Drawing.Size(293, 22)
        Me.SicherheitMenu.Text = "Sicherheit"
        '
        'PalettenprogrammStartenMenu
        '
        Me.PalettenprogrammStartenMenu.Name = "PalettenprogrammStartenMenu"
        Me.PalettenprogrammStartenMenu.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Q), System.Windows.Forms.Keys)
        Me.PalettenprogrammStartenMenu.Size = New System.Drawing.Size(293, 22)
        Me.PalettenprogrammStartenMenu.Text = "PalettenprogrammStarten"
        Me.PalettenprogrammStartenMenu.Visible = False
        '
        'InfoMenu
        '
        Me.InfoMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuManual, Me.MnuFlash, Me.LizenzinfoMenu, Me.InfoUeberMenu})
        Me.InfoMenu.Name = "InfoMenu"
        Me.InfoMenu.Size = New System.Drawing.Size(44, 20)
        Me.InfoMenu.Text = "Info"
        '
        'LizenzinfoMenu
        '
        Me.LizenzinfoMenu.Image = My.Resources.Resources.Info2
        Me.LizenzinfoMenu.Name = "LizenzinfoMenu"
        Me.LizenzinfoMenu.Size = New System.Drawing.Size(206, 22)
        Me.LizenzinfoMenu.Text = "Lizenzinformation"
        '
        'InfoUeberMenu
        '
        Me.InfoUeberMenu.Image = My.Resources.Resources.Info1
        Me.InfoUeberMenu.Name = "InfoUeberMenu"
        Me.InfoUeberMenu.Size = New System.Drawing.Size(206, 22)
        Me.InfoUeberMenu.Text = "Info über PCDMIS OI"
        '
        'MnuManual
        '
        Me.MnuManual.Image = My.Resources.Resources.Info1
        Me.MnuManual.Name = "MnuManual"
        Me.MnuManual.Size = New System.Drawing.Size(206, 22)
        Me.MnuManual.Text = "Handbuch"
        '
        'MnuFlash
        '
        Me.MnuFlash.Name = "MnuFlash"
        Me.MnuFlash.Size = New System.Drawing.Size(206, 22)
        Me.MnuFlash.Text = "Flash"
        Me.MnuFlash.Visible = False
        '
        'MenueBarcodeFileReadingActivate
        '
        Me.MenueBarcodeFileReadingActivate.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.MenueBarcodeFileReadingActivate.BackColor = System.Drawing.Color.Red
        Me.MenueBarcodeFileReadingActivate.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.MenueBarcodeFileReadingActivate.DoubleClickEnabled = True
        Me.MenueBarcodeFileReadingActivate.Image = My.Resources.Resources.Barcode
        Me.MenueBarcodeFileReadingActivate.Name = "MenueBarcodeFileReadingActivate"
        Me.MenueBarcodeFileReadingActivate.Size = New System.Drawing.Size(28, 20)
        Me.MenueBarcodeFileReadingActivate.Text = "Barcode"
        '
        'tbxBarkodeStart
        '
        Me.tbxBarkodeStart.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tbxBarkodeStart.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbxBarkodeStart.Name = "tbxBarkodeStart"
        Me.tbxBarkodeStart.Size = New System.Drawing.Size(250, 20)
        '
        'TimerEventsStarter
        '
        Me.TimerEventsStarter.Interval = 500
        '
        'TimerSetFilter
        '
        Me.TimerSetFilter.Interval = 500
        '
        'TimerMonitoringBarcodeFileExists
        '
        Me.TimerMonitoringBarcodeFileExists.Interval = 1000
        '
        'TimerLaufFreigabePalettenlauf
        '
        Me.TimerLaufFreigabePalettenlauf.Interval = 200
        '
        'TimerRunPartProgram
        '
        Me.TimerRunPartProgram.Interval = 500
        '
        'AsyncWorker
        '
        Me.AsyncWorker.WorkerReportsProgress = True
        Me.AsyncWorker.WorkerSupportsCancellation = True
        '
        'TimerAfterPCDMISStart
        '
        Me.TimerAfterPCDMISStart.Interval = 1000
        '
        'TimerCloseProcess
        '
        Me.TimerCloseProcess.Interval = 1000
        '
        'TimerPcdMessage
        '
        Me.TimerPcdMessage.Interval = 500.0R
        '
        'TimerPcdAutoContinueMsg
        '
        Me.TimerPcdAutoContinueMsg.Interval = 3000.0R
        '
        'TimerShowLblTimeRemaining
        '
        Me.TimerShowLblTimeRemaining.Interval = 1000.0R
        '
        'TimerGrabPcdExecuteWindow
        '
        Me.TimerGrabPcdExecuteWindow.Interval = 500.0R
        '
        'TimerActivateMachineEvents
        '
        Me.TimerActivateMachineEvents.Interval = 1000.0R
        '
        'frmHaupt
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(1015, 726)
        Me.Controls.Add(Me.PP_Fortschritt)
        Me.Controls.Add(Me.RegisterKarten)
        Me.Controls.Add(Me.tooStatus)
        Me.Controls.Add(Me.MenuLeiste)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(1031, 764)
        Me.Name = "frmHaupt"
        Me.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "hauptform"
        Me.TopMost = True
        Me.tooStatus.ResumeLayout(False)
        Me.tooStatus.PerformLayout()
        Me.RegisterKarten.ResumeLayout(False)
        Me.EinzelllaufRegister.ResumeLayout(False)
        Me.EinzelllaufRegister.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grb_BarcodeRegister.ResumeLayout(False)
        Me.grb_BarcodeRegister.PerformLayout()
        CType(Me.Anz_BarCoderStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvMessauftragEinzell, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MehrfacheLaufRegister.ResumeLayout(False)
        Me.MehrfacheLaufRegister.PerformLayout()
        CType(Me.dgvMessauftragListen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvMessauftragMehrfachlauf, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grp_Anzeigemodus.ResumeLayout(False)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic_Gruppe, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PalettenLaufRegister.ResumeLayout(False)
        Me.PalettenLaufRegister.PerformLayout()
        Me.grpAnzeigemodusPalettenlauf.ResumeLayout(False)
        CType(Me.dgvMessauftragListenPalettenlauf, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvFictureAssignment, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grb_VariablenTabelle.ResumeLayout(False)
        CType(Me.dgvMessauftragPalettenlaufVariablenShow, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grb_PalettenLaufParameter.ResumeLayout(False)
        Me.grb_PalettenLaufParameter.PerformLayout()
        Me.PanStartOffsets.ResumeLayout(False)
        Me.grb_StartOffsets.ResumeLayout(False)
        Me.grb_StartOffsets.PerformLayout()
        Me.grb_BereicheTabelle.ResumeLayout(False)
        CType(Me.dgvMessauftragPalettenlaufBereiche, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic_Teil, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RemotePanelRegister.ResumeLayout(False)
        Me.RemotePanelRegister.PerformLayout()
        Me.PanPcdMsg.ResumeLayout(False)
        Me.TlpExecutionDialog.ResumeLayout(False)
        CType(Me.PictureBoxLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuLeiste.ResumeLayout(False)
        Me.MenuLeiste.PerformLayout()
        CType(Me.TimerPcdMessage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TimerPcdAutoContinueMsg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TimerShowLblTimeRemaining, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TimerGrabPcdExecuteWindow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TimerActivateMachineEvents, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
