Partial Class frmEinstellungen
    Inherits System.Windows.Forms.Form

    'REQUIRED BY THE WINDOws FORM DESIGNER
    'IT CAN BE MODIFIED USING THE WINDOws FORM DESIGNER.  
    'DO NOT MODIFY IT USING THE CODE EDITOR.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEinstellungen))
		Me.but_Uebernehmen = New System.Windows.Forms.Button()
		Me.but_Abbrechen = New System.Windows.Forms.Button()
		Me.grb_PCDMIS = New System.Windows.Forms.GroupBox()
		Me.but_PfadSaetzen = New System.Windows.Forms.Button()
		Me.chk_ProgrammHauptAuswaehlen = New System.Windows.Forms.CheckBox()
		Me.lbl_Bs_3 = New System.Windows.Forms.Label()
		Me.lbl_Bs_2 = New System.Windows.Forms.Label()
		Me.lbl_Bs_1 = New System.Windows.Forms.Label()
		Me.lbl_Pfad = New System.Windows.Forms.Label()
		Me.cbx_Name_4 = New System.Windows.Forms.ComboBox()
		Me.cbx_Name_3 = New System.Windows.Forms.ComboBox()
		Me.cbx_Name_2 = New System.Windows.Forms.ComboBox()
		Me.cbx_Name_1 = New System.Windows.Forms.ComboBox()
		Me.chk_ProgrammkopieAnlegen = New System.Windows.Forms.CheckBox()
		Me.chk_Unsichtbar = New System.Windows.Forms.CheckBox()
		Me.ColorDialog = New System.Windows.Forms.ColorDialog()
		Me.grb_LaufMehrfach = New System.Windows.Forms.GroupBox()
		Me.anz_AbgeschlossenMasseOOT = New System.Windows.Forms.PictureBox()
		Me.lbl_PPMessungAbgeschlossenMasseOOT = New System.Windows.Forms.Label()
		Me.lbl_MessungLaeuft = New System.Windows.Forms.Label()
		Me.lbl_PPMessungAbgeschlossen = New System.Windows.Forms.Label()
		Me.lbl_Deaktiviert = New System.Windows.Forms.Label()
		Me.lbl_Aktiviert = New System.Windows.Forms.Label()
		Me.anz_MessungLaeuft = New System.Windows.Forms.PictureBox()
		Me.anz_Abgeschlossen = New System.Windows.Forms.PictureBox()
		Me.anz_Demarkiert = New System.Windows.Forms.PictureBox()
		Me.anz_Markiert = New System.Windows.Forms.PictureBox()
		Me.grb_Anwendung = New System.Windows.Forms.GroupBox()
		Me.lblTimes2 = New System.Windows.Forms.Label()
		Me.tbxWaitTimeOnStartPCDMIS = New System.Windows.Forms.TextBox()
		Me.lblWaitTimeOnStartPCDMIS = New System.Windows.Forms.Label()
		Me.lblTimes = New System.Windows.Forms.Label()
		Me.tbxShutDownCounter = New System.Windows.Forms.TextBox()
		Me.lblShutDownCounter = New System.Windows.Forms.Label()
		Me.chkZuletztVerwendeteVariablenwertFuerJedesProgrammVorschlagen = New System.Windows.Forms.CheckBox()
		Me.chkProgrammMitDoppelklickStarten = New System.Windows.Forms.CheckBox()
		Me.cbx_KurzberichtAnzeigen = New System.Windows.Forms.CheckBox()
		Me.butTempOrdnerFuerMessablauf = New System.Windows.Forms.Button()
		Me.lblTempOrdnerFuerMessablauf = New System.Windows.Forms.Label()
		Me.chkMessungMitLokalerProgrammKopie = New System.Windows.Forms.CheckBox()
		Me.lbl_Einstellungenpfad = New System.Windows.Forms.Label()
		Me.but_APPEinstellungenPfadSetzen = New System.Windows.Forms.Button()
		Me.chk_APPEinstellungenPfadWaehlbar = New System.Windows.Forms.CheckBox()
		Me.chk_PPLogdateiSchreiben = New System.Windows.Forms.CheckBox()
		Me.chk_APPMinimieren = New System.Windows.Forms.CheckBox()
		Me.chk_APPImmerVorne = New System.Windows.Forms.CheckBox()
		Me.ChkProgrammAuswahlSperren = New System.Windows.Forms.CheckBox()
		Me.chk_AufBarCodeFokusSetzen = New System.Windows.Forms.CheckBox()
		Me.chk_BestaetigungBeiPPStartMitBCOhneBestaetigungMehrfachlauf = New System.Windows.Forms.CheckBox()
		Me.lbl_S2 = New System.Windows.Forms.Label()
		Me.lbl_s = New System.Windows.Forms.Label()
		Me.chk_BildBeiBCAnzeigen = New System.Windows.Forms.CheckBox()
		Me.txtVerzoegerungszeitBeiBCStart = New System.Windows.Forms.TextBox()
		Me.tbx_AnzeigeDauerBeiBarcodestart = New System.Windows.Forms.TextBox()
		Me.lblVerzoegerungszeitBeiBCStart = New System.Windows.Forms.Label()
		Me.lbl_VerzuegerungszeitStartBarcode = New System.Windows.Forms.Label()
		Me.chk_BarCodeImmerWaehlbar = New System.Windows.Forms.CheckBox()
		Me.grb_Listenpfad = New System.Windows.Forms.GroupBox()
		Me.but_ListenpfadLoeschen = New System.Windows.Forms.Button()
		Me.lbl_Listenpfad = New System.Windows.Forms.Label()
		Me.but_Listenpfad = New System.Windows.Forms.Button()
		Me.grb_ProzesseListe = New System.Windows.Forms.GroupBox()
		Me.butProzessliste = New System.Windows.Forms.Button()
		Me.chkPalettenlauf = New System.Windows.Forms.CheckBox()
		Me.chkMehrfachlauf = New System.Windows.Forms.CheckBox()
		Me.chkEinzelllauf = New System.Windows.Forms.CheckBox()
		Me.grpBarcode = New System.Windows.Forms.GroupBox()
		Me.butTrennmusterDefinieren = New System.Windows.Forms.Button()
		Me.rbtBarcodeSplitten = New System.Windows.Forms.RadioButton()
		Me.rbtBarcodeNichtSplitten = New System.Windows.Forms.RadioButton()
		Me.tabsEinstellungen = New System.Windows.Forms.TabControl()
		Me.tabAllgemein = New System.Windows.Forms.TabPage()
		Me.tabEinzellauf = New System.Windows.Forms.TabPage()
		Me.grpEinzellauf = New System.Windows.Forms.GroupBox()
		Me.butProgrammSetzenEinfachlauf = New System.Windows.Forms.Button()
		Me.lblStartProgrammNameEinfachlauf = New System.Windows.Forms.Label()
		Me.chkNachEinscannenImmerEinProgrammStartenEinfachlauf = New System.Windows.Forms.CheckBox()
		Me.chkSaveCloseProgramOptionEverytime = New System.Windows.Forms.CheckBox()
		Me.chkStartBarcodeReadingByHand = New System.Windows.Forms.CheckBox()
		Me.lblBarcodeStartFile = New System.Windows.Forms.Label()
		Me.butSetFile = New System.Windows.Forms.Button()
		Me.chkReadBarcodeFromFile = New System.Windows.Forms.CheckBox()
		Me.chkNachProgrammStartRemotePanelAktivierenEinfachlauf = New System.Windows.Forms.CheckBox()
		Me.chkBestaetigungBeiPPStartMitBCOhneBestaetigungEinfachlauf = New System.Windows.Forms.CheckBox()
		Me.grb_LaufEinzell = New System.Windows.Forms.GroupBox()
		Me.anz_AbgeschlossenMasseOOTEinzell = New System.Windows.Forms.PictureBox()
		Me.lbl_PPMessungAbgeschlossenMasseOOTEinzell = New System.Windows.Forms.Label()
		Me.lbl_PPMessungAbgeschlossenEinzell = New System.Windows.Forms.Label()
		Me.anz_AbgeschlossenEinzell = New System.Windows.Forms.PictureBox()
		Me.tabMehrfachlauf = New System.Windows.Forms.TabPage()
		Me.grpMehrfachlauf = New System.Windows.Forms.GroupBox()
		Me.grpVariablen = New System.Windows.Forms.GroupBox()
		Me.rbtNurEinmal = New System.Windows.Forms.RadioButton()
		Me.rbtImmer = New System.Windows.Forms.RadioButton()
		Me.chkNachProgrammStartRemotePanelAktivierenMehrfachlauf = New System.Windows.Forms.CheckBox()
		Me.grpStartoptionMehrfachlauf = New System.Windows.Forms.GroupBox()
		Me.rbtEinstellungenMehrfachlauf = New System.Windows.Forms.RadioButton()
		Me.rbtListeMehrfachlauf = New System.Windows.Forms.RadioButton()
		Me.tabPalettenlauf = New System.Windows.Forms.TabPage()
		Me.grpPalettenlauf = New System.Windows.Forms.GroupBox()
		Me.butProgrammSetzenPalettenlauf = New System.Windows.Forms.Button()
		Me.lblStartProgrammNamePalettenlauf = New System.Windows.Forms.Label()
		Me.chkNachEinscannenImmerEinProgrammStartenPalettenlauf = New System.Windows.Forms.CheckBox()
		Me.chkNachProgrammStartRemotePanelAktivierenPalettenlauf = New System.Windows.Forms.CheckBox()
		Me.chkNachLadenVomProgrammZuVorrichtungWechseln = New System.Windows.Forms.CheckBox()
		Me.grpStartoptionPalettenlauf = New System.Windows.Forms.GroupBox()
		Me.rbtEinstellungenPalettenlauf = New System.Windows.Forms.RadioButton()
		Me.rbtListePalettenlauf = New System.Windows.Forms.RadioButton()
		Me.chk_ParameterEingabemoeglichkeitBeiPalettenlaufSperren = New System.Windows.Forms.CheckBox()
		Me.chk_BestaetigungBeiPPStartMitBCOhneBestaetigungPalettenlauf = New System.Windows.Forms.CheckBox()
		Me.grb_PCDMIS.SuspendLayout()
		Me.grb_LaufMehrfach.SuspendLayout()
		CType(Me.anz_AbgeschlossenMasseOOT, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.anz_MessungLaeuft, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.anz_Abgeschlossen, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.anz_Demarkiert, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.anz_Markiert, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.grb_Anwendung.SuspendLayout()
		Me.grb_Listenpfad.SuspendLayout()
		Me.grb_ProzesseListe.SuspendLayout()
		Me.grpBarcode.SuspendLayout()
		Me.tabsEinstellungen.SuspendLayout()
		Me.tabAllgemein.SuspendLayout()
		Me.tabEinzellauf.SuspendLayout()
		Me.grpEinzellauf.SuspendLayout()
		Me.grb_LaufEinzell.SuspendLayout()
		CType(Me.anz_AbgeschlossenMasseOOTEinzell, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.anz_AbgeschlossenEinzell, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.tabMehrfachlauf.SuspendLayout()
		Me.grpMehrfachlauf.SuspendLayout()
		Me.grpVariablen.SuspendLayout()
		Me.grpStartoptionMehrfachlauf.SuspendLayout()
		Me.tabPalettenlauf.SuspendLayout()
		Me.grpPalettenlauf.SuspendLayout()
		Me.grpStartoptionPalettenlauf.SuspendLayout()
		Me.SuspendLayout()
		'
		'but_Uebernehmen
		'
		Me.but_Uebernehmen.Location = New System.Drawing.Point(959, 460)
		Me.but_Uebernehmen.Name = "but_Uebernehmen"
		Me.but_Uebernehmen.Size = New System.Drawing.Size(156, 39)
		Me.but_Uebernehmen.TabIndex = 0
		Me.but_Uebernehmen.Text = "Übernehmen"
		Me.but_Uebernehmen.UseVisualStyleBackColor = True
		'
		'but_Abbrechen
		'
		Me.but_Abbrechen.Location = New System.Drawing.Point(959, 505)
		Me.but_Abbrechen.Name = "but_Abbrechen"
		Me.but_Abbrechen.Size = New System.Drawing.Size(156, 39)
		Me.but_Abbrechen.TabIndex = 1
		Me.but_Abbrechen.Text = "Abbrechen"
		Me.but_Abbrechen.UseVisualStyleBackColor = True
		'
		'grb_PCDMIS
		'
		Me.grb_PCDMIS.Controls.Add(Me.but_PfadSaetzen)
		Me.grb_PCDMIS.Controls.Add(Me.chk_ProgrammHauptAuswaehlen)
		Me.grb_PCDMIS.Controls.Add(Me.lbl_Bs_3)
		Me.grb_PCDMIS.Controls.Add(Me.lbl_Bs_2)
		Me.grb_PCDMIS.Controls.Add(Me.lbl_Bs_1)
		Me.grb_PCDMIS.Controls.Add(Me.lbl_Pfad)
		Me.grb_PCDMIS.Controls.Add(Me.cbx_Name_4)
		Me.grb_PCDMIS.Controls.Add(Me.cbx_Name_3)
		Me.grb_PCDMIS.Controls.Add(Me.cbx_Name_2)
		Me.grb_PCDMIS.Controls.Add(Me.cbx_Name_1)
		Me.grb_PCDMIS.Controls.Add(Me.chk_ProgrammkopieAnlegen)
		Me.grb_PCDMIS.Controls.Add(Me.chk_Unsichtbar)
		Me.grb_PCDMIS.Location = New System.Drawing.Point(466, 316)
		Me.grb_PCDMIS.Name = "grb_PCDMIS"
		Me.grb_PCDMIS.Size = New System.Drawing.Size(454, 187)
		Me.grb_PCDMIS.TabIndex = 2
		Me.grb_PCDMIS.TabStop = False
		Me.grb_PCDMIS.Text = "PCDMIS Beim Programmausführen:"
		'
		'but_PfadSaetzen
		'
		Me.but_PfadSaetzen.Location = New System.Drawing.Point(273, 74)
		Me.but_PfadSaetzen.Name = "but_PfadSaetzen"
		Me.but_PfadSaetzen.Size = New System.Drawing.Size(167, 26)
		Me.but_PfadSaetzen.TabIndex = 13
		Me.but_PfadSaetzen.Text = "Speicherpfad setzen"
		Me.but_PfadSaetzen.UseVisualStyleBackColor = True
		'
		'chk_ProgrammHauptAuswaehlen
		'
		Me.chk_ProgrammHauptAuswaehlen.Location = New System.Drawing.Point(273, 51)
		Me.chk_ProgrammHauptAuswaehlen.Name = "chk_ProgrammHauptAuswaehlen"
		Me.chk_ProgrammHauptAuswaehlen.Size = New System.Drawing.Size(175, 18)
		Me.chk_ProgrammHauptAuswaehlen.TabIndex = 12
		Me.chk_ProgrammHauptAuswaehlen.Text = "Hauptpfad variabel"
		Me.chk_ProgrammHauptAuswaehlen.UseVisualStyleBackColor = True
		'
		'lbl_Bs_3
		'
		Me.lbl_Bs_3.Anchor = System.Windows.Forms.AnchorStyles.Bottom
		Me.lbl_Bs_3.Location = New System.Drawing.Point(333, 150)
		Me.lbl_Bs_3.Name = "lbl_Bs_3"
		Me.lbl_Bs_3.Size = New System.Drawing.Size(10, 23)
		Me.lbl_Bs_3.TabIndex = 11
		Me.lbl_Bs_3.Text = "\"
		Me.lbl_Bs_3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'lbl_Bs_2
		'
		Me.lbl_Bs_2.Anchor = System.Windows.Forms.AnchorStyles.Bottom
		Me.lbl_Bs_2.Location = New System.Drawing.Point(221, 150)
		Me.lbl_Bs_2.Name = "lbl_Bs_2"
		Me.lbl_Bs_2.Size = New System.Drawing.Size(9, 23)
		Me.lbl_Bs_2.TabIndex = 10
		Me.lbl_Bs_2.Text = "\"
		Me.lbl_Bs_2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'lbl_Bs_1
		'
		Me.lbl_Bs_1.Anchor = System.Windows.Forms.AnchorStyles.Bottom
		Me.lbl_Bs_1.Location = New System.Drawing.Point(108, 151)
		Me.lbl_Bs_1.Name = "lbl_Bs_1"
		Me.lbl_Bs_1.Size = New System.Drawing.Size(10, 23)
		Me.lbl_Bs_1.TabIndex = 9
		Me.lbl_Bs_1.Text = "\"
		Me.lbl_Bs_1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'lbl_Pfad
		'
		Me.lbl_Pfad.Location = New System.Drawing.Point(8, 72)
		Me.lbl_Pfad.Name = "lbl_Pfad"
		Me.lbl_Pfad.Size = New System.Drawing.Size(259, 31)
		Me.lbl_Pfad.TabIndex = 8
		Me.lbl_Pfad.Text = "Pfa"
		Me.lbl_Pfad.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'cbx_Name_4
		'
		Me.cbx_Name_4.Anchor = System.Windows.Forms.AnchorStyles.Bottom
		Me.cbx_Name_4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cbx_Name_4.FormattingEnabled = True
		Me.cbx_Name_4.Location = New System.Drawing.Point(349, 150)
		Me.cbx_Name_4.Name = "cbx_Name_4"
		Me.cbx_Name_4.Size = New System.Drawing.Size(91, 22)
		Me.cbx_Name_4.TabIndex = 7
		'
		'cbx_Name_3
		'
		Me.cbx_Name_3.Anchor = System.Windows.Forms.AnchorStyles.Bottom
		Me.cbx_Name_3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cbx_Name_3.FormattingEnabled = True
		Me.cbx_Name_3.Location = New System.Drawing.Point(236, 150)
		Me.cbx_Name_3.Name = "cbx_Name_3"
		Me.cbx_Name_3.Size = New System.Drawing.Size(91, 22)
		Me.cbx_Name_3.TabIndex = 6
		'
		'cbx_Name_2
		'
		Me.cbx_Name_2.Anchor = System.Windows.Forms.AnchorStyles.Bottom
		Me.cbx_Name_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cbx_Name_2.FormattingEnabled = True
		Me.cbx_Name_2.Location = New System.Drawing.Point(124, 151)
		Me.cbx_Name_2.Name = "cbx_Name_2"
		Me.cbx_Name_2.Size = New System.Drawing.Size(91, 22)
		Me.cbx_Name_2.TabIndex = 5
		'
		'cbx_Name_1
		'
		Me.cbx_Name_1.Anchor = System.Windows.Forms.AnchorStyles.Bottom
		Me.cbx_Name_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cbx_Name_1.FormattingEnabled = True
		Me.cbx_Name_1.Location = New System.Drawing.Point(11, 152)
		Me.cbx_Name_1.Name = "cbx_Name_1"
		Me.cbx_Name_1.Size = New System.Drawing.Size(91, 22)
		Me.cbx_Name_1.TabIndex = 4
		'
		'chk_ProgrammkopieAnlegen
		'
		Me.chk_ProgrammkopieAnlegen.Location = New System.Drawing.Point(6, 43)
		Me.chk_ProgrammkopieAnlegen.Name = "chk_ProgrammkopieAnlegen"
		Me.chk_ProgrammkopieAnlegen.Size = New System.Drawing.Size(258, 34)
		Me.chk_ProgrammkopieAnlegen.TabIndex = 1
		Me.chk_ProgrammkopieAnlegen.Text = "Programmkopie nach jedem Lauf anlegen"
		Me.chk_ProgrammkopieAnlegen.UseVisualStyleBackColor = True
		'
		'chk_Unsichtbar
		'
		Me.chk_Unsichtbar.AutoSize = True
		Me.chk_Unsichtbar.Location = New System.Drawing.Point(6, 19)
		Me.chk_Unsichtbar.Name = "chk_Unsichtbar"
		Me.chk_Unsichtbar.Size = New System.Drawing.Size(78, 18)
		Me.chk_Unsichtbar.TabIndex = 0
		Me.chk_Unsichtbar.Text = "Unsichtbar"
		Me.chk_Unsichtbar.UseVisualStyleBackColor = True
		'
		'ColorDialog
		'
		Me.ColorDialog.FullOpen = True
		Me.ColorDialog.SolidColorOnly = True
		Me.ColorDialog.Tag = ""
		'
		'grb_LaufMehrfach
		'
		Me.grb_LaufMehrfach.Controls.Add(Me.anz_AbgeschlossenMasseOOT)
		Me.grb_LaufMehrfach.Controls.Add(Me.lbl_PPMessungAbgeschlossenMasseOOT)
		Me.grb_LaufMehrfach.Controls.Add(Me.lbl_MessungLaeuft)
		Me.grb_LaufMehrfach.Controls.Add(Me.lbl_PPMessungAbgeschlossen)
		Me.grb_LaufMehrfach.Controls.Add(Me.lbl_Deaktiviert)
		Me.grb_LaufMehrfach.Controls.Add(Me.lbl_Aktiviert)
		Me.grb_LaufMehrfach.Controls.Add(Me.anz_MessungLaeuft)
		Me.grb_LaufMehrfach.Controls.Add(Me.anz_Abgeschlossen)
		Me.grb_LaufMehrfach.Controls.Add(Me.anz_Demarkiert)
		Me.grb_LaufMehrfach.Controls.Add(Me.anz_Markiert)
		Me.grb_LaufMehrfach.Location = New System.Drawing.Point(6, 249)
		Me.grb_LaufMehrfach.Name = "grb_LaufMehrfach"
		Me.grb_LaufMehrfach.Size = New System.Drawing.Size(912, 192)
		Me.grb_LaufMehrfach.TabIndex = 3
		Me.grb_LaufMehrfach.TabStop = False
		Me.grb_LaufMehrfach.Text = "Farbe - Mehrfacher Lauf:"
		'
		'anz_AbgeschlossenMasseOOT
		'
		Me.anz_AbgeschlossenMasseOOT.Anchor = System.Windows.Forms.AnchorStyles.Top
		Me.anz_AbgeschlossenMasseOOT.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.anz_AbgeschlossenMasseOOT.Location = New System.Drawing.Point(501, 68)
		Me.anz_AbgeschlossenMasseOOT.Name = "anz_AbgeschlossenMasseOOT"
		Me.anz_AbgeschlossenMasseOOT.Size = New System.Drawing.Size(63, 33)
		Me.anz_AbgeschlossenMasseOOT.TabIndex = 14
		Me.anz_AbgeschlossenMasseOOT.TabStop = False
		'
		'lbl_PPMessungAbgeschlossenMasseOOT
		'
		Me.lbl_PPMessungAbgeschlossenMasseOOT.Anchor = System.Windows.Forms.AnchorStyles.Top
		Me.lbl_PPMessungAbgeschlossenMasseOOT.Location = New System.Drawing.Point(365, 68)
		Me.lbl_PPMessungAbgeschlossenMasseOOT.Name = "lbl_PPMessungAbgeschlossenMasseOOT"
		Me.lbl_PPMessungAbgeschlossenMasseOOT.Size = New System.Drawing.Size(131, 33)
		Me.lbl_PPMessungAbgeschlossenMasseOOT.TabIndex = 13
		Me.lbl_PPMessungAbgeschlossenMasseOOT.Text = "Messung NIO"
		Me.lbl_PPMessungAbgeschlossenMasseOOT.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'lbl_MessungLaeuft
		'
		Me.lbl_MessungLaeuft.Anchor = System.Windows.Forms.AnchorStyles.Top
		Me.lbl_MessungLaeuft.Location = New System.Drawing.Point(707, 19)
		Me.lbl_MessungLaeuft.Name = "lbl_MessungLaeuft"
		Me.lbl_MessungLaeuft.Size = New System.Drawing.Size(131, 33)
		Me.lbl_MessungLaeuft.TabIndex = 12
		Me.lbl_MessungLaeuft.Text = "Messung laeuft"
		Me.lbl_MessungLaeuft.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'lbl_PPMessungAbgeschlossen
		'
		Me.lbl_PPMessungAbgeschlossen.Anchor = System.Windows.Forms.AnchorStyles.Top
		Me.lbl_PPMessungAbgeschlossen.Location = New System.Drawing.Point(365, 19)
		Me.lbl_PPMessungAbgeschlossen.Name = "lbl_PPMessungAbgeschlossen"
		Me.lbl_PPMessungAbgeschlossen.Size = New System.Drawing.Size(131, 33)
		Me.lbl_PPMessungAbgeschlossen.TabIndex = 11
		Me.lbl_PPMessungAbgeschlossen.Text = "Messung IO"
		Me.lbl_PPMessungAbgeschlossen.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'lbl_Deaktiviert
		'
		Me.lbl_Deaktiviert.Anchor = System.Windows.Forms.AnchorStyles.Top
		Me.lbl_Deaktiviert.Location = New System.Drawing.Point(16, 70)
		Me.lbl_Deaktiviert.Name = "lbl_Deaktiviert"
		Me.lbl_Deaktiviert.Size = New System.Drawing.Size(131, 33)
		Me.lbl_Deaktiviert.TabIndex = 10
		Me.lbl_Deaktiviert.Text = "Demarkiert"
		Me.lbl_Deaktiviert.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'lbl_Aktiviert
		'
		Me.lbl_Aktiviert.Anchor = System.Windows.Forms.AnchorStyles.Top
		Me.lbl_Aktiviert.Location = New System.Drawing.Point(16, 19)
		Me.lbl_Aktiviert.Name = "lbl_Aktiviert"
		Me.lbl_Aktiviert.Size = New System.Drawing.Size(131, 33)
		Me.lbl_Aktiviert.TabIndex = 9
		Me.lbl_Aktiviert.Text = "Markiert"
		Me.lbl_Aktiviert.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'anz_MessungLaeuft
		'
		Me.anz_MessungLaeuft.Anchor = System.Windows.Forms.AnchorStyles.Top
		Me.anz_MessungLaeuft.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.anz_MessungLaeuft.Location = New System.Drawing.Point(843, 19)
		Me.anz_MessungLaeuft.Name = "anz_MessungLaeuft"
		Me.anz_MessungLaeuft.Size = New System.Drawing.Size(63, 33)
		Me.anz_MessungLaeuft.TabIndex = 8
		Me.anz_MessungLaeuft.TabStop = False
		'
		'anz_Abgeschlossen
		'
		Me.anz_Abgeschlossen.Anchor = System.Windows.Forms.AnchorStyles.Top
		Me.anz_Abgeschlossen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.anz_Abgeschlossen.Location = New System.Drawing.Point(501, 19)
		Me.anz_Abgeschlossen.Name = "anz_Abgeschlossen"
		Me.anz_Abgeschlossen.Size = New System.Drawing.Size(63, 33)
		Me.anz_Abgeschlossen.TabIndex = 7
		Me.anz_Abgeschlossen.TabStop = False
		'
		'anz_Demarkiert
		'
		Me.anz_Demarkiert.Anchor = System.Windows.Forms.AnchorStyles.Top
		Me.anz_Demarkiert.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.anz_Demarkiert.Location = New System.Drawing.Point(152, 70)
		Me.anz_Demarkiert.Name = "anz_Demarkiert"
		Me.anz_Demarkiert.Size = New System.Drawing.Size(63, 33)
		Me.anz_Demarkiert.TabIndex = 4
		Me.anz_Demarkiert.TabStop = False
		'
		'anz_Markiert
		'
		Me.anz_Markiert.Anchor = System.Windows.Forms.AnchorStyles.Top
		Me.anz_Markiert.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.anz_Markiert.Location = New System.Drawing.Point(152, 19)
		Me.anz_Markiert.Name = "anz_Markiert"
		Me.anz_Markiert.Size = New System.Drawing.Size(63, 33)
		Me.anz_Markiert.TabIndex = 3
		Me.anz_Markiert.TabStop = False
		'
		'grb_Anwendung
		'
		Me.grb_Anwendung.Controls.Add(Me.lblTimes2)
		Me.grb_Anwendung.Controls.Add(Me.tbxWaitTimeOnStartPCDMIS)
		Me.grb_Anwendung.Controls.Add(Me.lblWaitTimeOnStartPCDMIS)
		Me.grb_Anwendung.Controls.Add(Me.lblTimes)
		Me.grb_Anwendung.Controls.Add(Me.tbxShutDownCounter)
		Me.grb_Anwendung.Controls.Add(Me.lblShutDownCounter)
		Me.grb_Anwendung.Controls.Add(Me.chkZuletztVerwendeteVariablenwertFuerJedesProgrammVorschlagen)
		Me.grb_Anwendung.Controls.Add(Me.chkProgrammMitDoppelklickStarten)
		Me.grb_Anwendung.Controls.Add(Me.cbx_KurzberichtAnzeigen)
		Me.grb_Anwendung.Controls.Add(Me.butTempOrdnerFuerMessablauf)
		Me.grb_Anwendung.Controls.Add(Me.lblTempOrdnerFuerMessablauf)
		Me.grb_Anwendung.Controls.Add(Me.chkMessungMitLokalerProgrammKopie)
		Me.grb_Anwendung.Controls.Add(Me.lbl_Einstellungenpfad)
		Me.grb_Anwendung.Controls.Add(Me.but_APPEinstellungenPfadSetzen)
		Me.grb_Anwendung.Controls.Add(Me.chk_APPEinstellungenPfadWaehlbar)
		Me.grb_Anwendung.Controls.Add(Me.chk_PPLogdateiSchreiben)
		Me.grb_Anwendung.Controls.Add(Me.chk_APPMinimieren)
		Me.grb_Anwendung.Controls.Add(Me.chk_APPImmerVorne)
		Me.grb_Anwendung.Controls.Add(Me.ChkProgrammAuswahlSperren)
		Me.grb_Anwendung.Location = New System.Drawing.Point(6, 6)
		Me.grb_Anwendung.Name = "grb_Anwendung"
		Me.grb_Anwendung.Size = New System.Drawing.Size(454, 337)
		Me.grb_Anwendung.TabIndex = 4
		Me.grb_Anwendung.TabStop = False
		Me.grb_Anwendung.Text = "Anwendung:"
		'
		'lblTimes2
		'
		Me.lblTimes2.Location = New System.Drawing.Point(385, 302)
		Me.lblTimes2.Name = "lblTimes2"
		Me.lblTimes2.Size = New System.Drawing.Size(63, 17)
		Me.lblTimes2.TabIndex = 31
		Me.lblTimes2.Text = "X_"
		'
		'tbxWaitTimeOnStartPCDMIS
		'
		Me.tbxWaitTimeOnStartPCDMIS.Location = New System.Drawing.Point(335, 299)
		Me.tbxWaitTimeOnStartPCDMIS.Name = "tbxWaitTimeOnStartPCDMIS"
		Me.tbxWaitTimeOnStartPCDMIS.Size = New System.Drawing.Size(35, 20)
		Me.tbxWaitTimeOnStartPCDMIS.TabIndex = 30
		'
		'lblWaitTimeOnStartPCDMIS
		'
		Me.lblWaitTimeOnStartPCDMIS.Location = New System.Drawing.Point(8, 302)
		Me.lblWaitTimeOnStartPCDMIS.Name = "lblWaitTimeOnStartPCDMIS"
		Me.lblWaitTimeOnStartPCDMIS.Size = New System.Drawing.Size(321, 17)
		Me.lblWaitTimeOnStartPCDMIS.TabIndex = 29
		Me.lblWaitTimeOnStartPCDMIS.Text = "WaitTimeOnStartPCDMIS_"
		'
		'lblTimes
		'
		Me.lblTimes.Location = New System.Drawing.Point(385, 276)
		Me.lblTimes.Name = "lblTimes"
		Me.lblTimes.Size = New System.Drawing.Size(63, 17)
		Me.lblTimes.TabIndex = 28
		Me.lblTimes.Text = "X_"
		'
		'tbxShutDownCounter
		'
		Me.tbxShutDownCounter.Location = New System.Drawing.Point(335, 273)
		Me.tbxShutDownCounter.Name = "tbxShutDownCounter"
		Me.tbxShutDownCounter.Size = New System.Drawing.Size(35, 20)
		Me.tbxShutDownCounter.TabIndex = 27
		'
		'lblShutDownCounter
		'
		Me.lblShutDownCounter.Location = New System.Drawing.Point(8, 276)
		Me.lblShutDownCounter.Name = "lblShutDownCounter"
		Me.lblShutDownCounter.Size = New System.Drawing.Size(321, 17)
		Me.lblShutDownCounter.TabIndex = 26
		Me.lblShutDownCounter.Text = "Shut Down Counter_"
		'
		'chkZuletztVerwendeteVariablenwertFuerJedesProgrammVorschlagen
		'
		Me.chkZuletztVerwendeteVariablenwertFuerJedesProgrammVorschlagen.Anchor = System.Windows.Forms.AnchorStyles.Top
		Me.chkZuletztVerwendeteVariablenwertFuerJedesProgrammVorschlagen.Location = New System.Drawing.Point(6, 237)
		Me.chkZuletztVerwendeteVariablenwertFuerJedesProgrammVorschlagen.Name = "chkZuletztVerwendeteVariablenwertFuerJedesProgrammVorschlagen"
		Me.chkZuletztVerwendeteVariablenwertFuerJedesProgrammVorschlagen.Size = New System.Drawing.Size(434, 34)
		Me.chkZuletztVerwendeteVariablenwertFuerJedesProgrammVorschlagen.TabIndex = 25
		Me.chkZuletztVerwendeteVariablenwertFuerJedesProgrammVorschlagen.Text = "Zuletzt Verwendete Variablenwert Fuer Jedes Programm Vorschlagen"
		Me.chkZuletztVerwendeteVariablenwertFuerJedesProgrammVorschlagen.UseVisualStyleBackColor = True
		'
		'chkProgrammMitDoppelklickStarten
		'
		Me.chkProgrammMitDoppelklickStarten.Anchor = System.Windows.Forms.AnchorStyles.Top
		Me.chkProgrammMitDoppelklickStarten.AutoSize = True
		Me.chkProgrammMitDoppelklickStarten.Location = New System.Drawing.Point(6, 89)
		Me.chkProgrammMitDoppelklickStarten.Name = "chkProgrammMitDoppelklickStarten"
		Me.chkProgrammMitDoppelklickStarten.Size = New System.Drawing.Size(175, 18)
		Me.chkProgrammMitDoppelklickStarten.TabIndex = 8
		Me.chkProgrammMitDoppelklickStarten.Text = "ProgrammMitDoppelklickStarten"
		Me.chkProgrammMitDoppelklickStarten.UseVisualStyleBackColor = True
		'
		'cbx_KurzberichtAnzeigen
		'
		Me.cbx_KurzberichtAnzeigen.Anchor = System.Windows.Forms.AnchorStyles.Top
		Me.cbx_KurzberichtAnzeigen.AutoSize = True
		Me.cbx_KurzberichtAnzeigen.Checked = True
		Me.cbx_KurzberichtAnzeigen.CheckState = System.Windows.Forms.CheckState.Checked
		Me.cbx_KurzberichtAnzeigen.Location = New System.Drawing.Point(6, 65)
		Me.cbx_KurzberichtAnzeigen.Name = "cbx_KurzberichtAnzeigen"
		Me.cbx_KurzberichtAnzeigen.Size = New System.Drawing.Size(130, 18)
		Me.cbx_KurzberichtAnzeigen.TabIndex = 24
		Me.cbx_KurzberichtAnzeigen.Text = "Kurzbericht Anzeigen"
		Me.cbx_KurzberichtAnzeigen.UseVisualStyleBackColor = True
		'
		'butTempOrdnerFuerMessablauf
		'
		Me.butTempOrdnerFuerMessablauf.Anchor = System.Windows.Forms.AnchorStyles.Top
		Me.butTempOrdnerFuerMessablauf.Location = New System.Drawing.Point(296, 107)
		Me.butTempOrdnerFuerMessablauf.Name = "butTempOrdnerFuerMessablauf"
		Me.butTempOrdnerFuerMessablauf.Size = New System.Drawing.Size(143, 29)
		Me.butTempOrdnerFuerMessablauf.TabIndex = 23
		Me.butTempOrdnerFuerMessablauf.Text = "Speicherpfad setzen"
		Me.butTempOrdnerFuerMessablauf.UseVisualStyleBackColor = True
		Me.butTempOrdnerFuerMessablauf.Visible = False
		'
		'lblTempOrdnerFuerMessablauf
		'
		Me.lblTempOrdnerFuerMessablauf.Anchor = System.Windows.Forms.AnchorStyles.Top
		Me.lblTempOrdnerFuerMessablauf.AutoSize = True
		Me.lblTempOrdnerFuerMessablauf.Location = New System.Drawing.Point(27, 134)
		Me.lblTempOrdnerFuerMessablauf.Name = "lblTempOrdnerFuerMessablauf"
		Me.lblTempOrdnerFuerMessablauf.Size = New System.Drawing.Size(19, 14)
		Me.lblTempOrdnerFuerMessablauf.TabIndex = 22
		Me.lblTempOrdnerFuerMessablauf.Text = """*"""
		Me.lblTempOrdnerFuerMessablauf.Visible = False
		'
		'chkMessungMitLokalerProgrammKopie
		'
		Me.chkMessungMitLokalerProgrammKopie.Anchor = System.Windows.Forms.AnchorStyles.Top
		Me.chkMessungMitLokalerProgrammKopie.AutoSize = True
		Me.chkMessungMitLokalerProgrammKopie.Location = New System.Drawing.Point(6, 113)
		Me.chkMessungMitLokalerProgrammKopie.Name = "chkMessungMitLokalerProgrammKopie"
		Me.chkMessungMitLokalerProgrammKopie.Size = New System.Drawing.Size(196, 18)
		Me.chkMessungMitLokalerProgrammKopie.TabIndex = 21
		Me.chkMessungMitLokalerProgrammKopie.Text = "Messung mit lokaler Programmkopie"
		Me.chkMessungMitLokalerProgrammKopie.UseVisualStyleBackColor = True
		'
		'lbl_Einstellungenpfad
		'
		Me.lbl_Einstellungenpfad.Anchor = System.Windows.Forms.AnchorStyles.Top
		Me.lbl_Einstellungenpfad.AutoSize = True
		Me.lbl_Einstellungenpfad.Location = New System.Drawing.Point(27, 172)
		Me.lbl_Einstellungenpfad.Name = "lbl_Einstellungenpfad"
		Me.lbl_Einstellungenpfad.Size = New System.Drawing.Size(19, 14)
		Me.lbl_Einstellungenpfad.TabIndex = 20
		Me.lbl_Einstellungenpfad.Text = """*"""
		'
		'but_APPEinstellungenPfadSetzen
		'
		Me.but_APPEinstellungenPfadSetzen.Anchor = System.Windows.Forms.AnchorStyles.Top
		Me.but_APPEinstellungenPfadSetzen.Location = New System.Drawing.Point(297, 145)
		Me.but_APPEinstellungenPfadSetzen.Name = "but_APPEinstellungenPfadSetzen"
		Me.but_APPEinstellungenPfadSetzen.Size = New System.Drawing.Size(143, 29)
		Me.but_APPEinstellungenPfadSetzen.TabIndex = 19
		Me.but_APPEinstellungenPfadSetzen.Text = "Einstellungen Pfad setzen"
		Me.but_APPEinstellungenPfadSetzen.UseVisualStyleBackColor = True
		'
		'chk_APPEinstellungenPfadWaehlbar
		'
		Me.chk_APPEinstellungenPfadWaehlbar.Anchor = System.Windows.Forms.AnchorStyles.Top
		Me.chk_APPEinstellungenPfadWaehlbar.AutoSize = True
		Me.chk_APPEinstellungenPfadWaehlbar.Location = New System.Drawing.Point(6, 151)
		Me.chk_APPEinstellungenPfadWaehlbar.Name = "chk_APPEinstellungenPfadWaehlbar"
		Me.chk_APPEinstellungenPfadWaehlbar.Size = New System.Drawing.Size(177, 18)
		Me.chk_APPEinstellungenPfadWaehlbar.TabIndex = 18
		Me.chk_APPEinstellungenPfadWaehlbar.Text = "APPEinstellungenPfadWaehlbar"
		Me.chk_APPEinstellungenPfadWaehlbar.UseVisualStyleBackColor = True
		'
		'chk_PPLogdateiSchreiben
		'
		Me.chk_PPLogdateiSchreiben.Anchor = System.Windows.Forms.AnchorStyles.Top
		Me.chk_PPLogdateiSchreiben.AutoSize = True
		Me.chk_PPLogdateiSchreiben.Checked = True
		Me.chk_PPLogdateiSchreiben.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chk_PPLogdateiSchreiben.Location = New System.Drawing.Point(6, 189)
		Me.chk_PPLogdateiSchreiben.Name = "chk_PPLogdateiSchreiben"
		Me.chk_PPLogdateiSchreiben.Size = New System.Drawing.Size(99, 18)
		Me.chk_PPLogdateiSchreiben.TabIndex = 10
		Me.chk_PPLogdateiSchreiben.Text = "Logdatei für pp"
		Me.chk_PPLogdateiSchreiben.UseVisualStyleBackColor = True
		'
		'chk_APPMinimieren
		'
		Me.chk_APPMinimieren.Anchor = System.Windows.Forms.AnchorStyles.Top
		Me.chk_APPMinimieren.AutoSize = True
		Me.chk_APPMinimieren.Location = New System.Drawing.Point(6, 41)
		Me.chk_APPMinimieren.Name = "chk_APPMinimieren"
		Me.chk_APPMinimieren.Size = New System.Drawing.Size(164, 18)
		Me.chk_APPMinimieren.TabIndex = 2
		Me.chk_APPMinimieren.Text = "APP beim PP Lauf minimieren"
		Me.chk_APPMinimieren.UseVisualStyleBackColor = True
		'
		'chk_APPImmerVorne
		'
		Me.chk_APPImmerVorne.Anchor = System.Windows.Forms.AnchorStyles.Top
		Me.chk_APPImmerVorne.AutoSize = True
		Me.chk_APPImmerVorne.Location = New System.Drawing.Point(6, 17)
		Me.chk_APPImmerVorne.Name = "chk_APPImmerVorne"
		Me.chk_APPImmerVorne.Size = New System.Drawing.Size(131, 18)
		Me.chk_APPImmerVorne.TabIndex = 0
		Me.chk_APPImmerVorne.Text = "Immer im Vordergrund"
		Me.chk_APPImmerVorne.UseVisualStyleBackColor = True
		'
		'ChkProgrammAuswahlSperren
		'
		Me.ChkProgrammAuswahlSperren.Anchor = System.Windows.Forms.AnchorStyles.Top
		Me.ChkProgrammAuswahlSperren.AutoSize = True
		Me.ChkProgrammAuswahlSperren.Location = New System.Drawing.Point(6, 213)
		Me.ChkProgrammAuswahlSperren.Name = "ChkProgrammAuswahlSperren"
		Me.ChkProgrammAuswahlSperren.Size = New System.Drawing.Size(186, 18)
		Me.ChkProgrammAuswahlSperren.TabIndex = 16
		Me.ChkProgrammAuswahlSperren.Text = "Manuelle Programmauswahl sper"
		Me.ChkProgrammAuswahlSperren.UseVisualStyleBackColor = True
		'
		'chk_AufBarCodeFokusSetzen
		'
		Me.chk_AufBarCodeFokusSetzen.Anchor = System.Windows.Forms.AnchorStyles.Top
		Me.chk_AufBarCodeFokusSetzen.AutoSize = True
		Me.chk_AufBarCodeFokusSetzen.Checked = True
		Me.chk_AufBarCodeFokusSetzen.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chk_AufBarCodeFokusSetzen.Location = New System.Drawing.Point(6, 19)
		Me.chk_AufBarCodeFokusSetzen.Name = "chk_AufBarCodeFokusSetzen"
		Me.chk_AufBarCodeFokusSetzen.Size = New System.Drawing.Size(272, 18)
		Me.chk_AufBarCodeFokusSetzen.TabIndex = 5
		Me.chk_AufBarCodeFokusSetzen.Text = "Fokus immer nach jedem Lauf auf Bar Code setzen"
		Me.chk_AufBarCodeFokusSetzen.UseVisualStyleBackColor = True
		'
		'chk_BestaetigungBeiPPStartMitBCOhneBestaetigungMehrfachlauf
		'
		Me.chk_BestaetigungBeiPPStartMitBCOhneBestaetigungMehrfachlauf.AutoSize = True
		Me.chk_BestaetigungBeiPPStartMitBCOhneBestaetigungMehrfachlauf.Location = New System.Drawing.Point(6, 119)
		Me.chk_BestaetigungBeiPPStartMitBCOhneBestaetigungMehrfachlauf.Name = "chk_BestaetigungBeiPPStartMitBCOhneBestaetigungMehrfachlauf"
		Me.chk_BestaetigungBeiPPStartMitBCOhneBestaetigungMehrfachlauf.Size = New System.Drawing.Size(274, 18)
		Me.chk_BestaetigungBeiPPStartMitBCOhneBestaetigungMehrfachlauf.TabIndex = 17
		Me.chk_BestaetigungBeiPPStartMitBCOhneBestaetigungMehrfachlauf.Text = "Programmstart mit Bar Code leser ohne Bestätigung"
		Me.chk_BestaetigungBeiPPStartMitBCOhneBestaetigungMehrfachlauf.UseVisualStyleBackColor = True
		'
		'lbl_S2
		'
		Me.lbl_S2.Anchor = System.Windows.Forms.AnchorStyles.Top
		Me.lbl_S2.AutoSize = True
		Me.lbl_S2.Location = New System.Drawing.Point(427, 53)
		Me.lbl_S2.Name = "lbl_S2"
		Me.lbl_S2.Size = New System.Drawing.Size(21, 14)
		Me.lbl_S2.TabIndex = 9
		Me.lbl_S2.Text = "(s)"
		'
		'lbl_s
		'
		Me.lbl_s.Anchor = System.Windows.Forms.AnchorStyles.Top
		Me.lbl_s.AutoSize = True
		Me.lbl_s.Location = New System.Drawing.Point(427, 116)
		Me.lbl_s.Name = "lbl_s"
		Me.lbl_s.Size = New System.Drawing.Size(21, 14)
		Me.lbl_s.TabIndex = 9
		Me.lbl_s.Text = "(s)"
		'
		'chk_BildBeiBCAnzeigen
		'
		Me.chk_BildBeiBCAnzeigen.Anchor = System.Windows.Forms.AnchorStyles.Top
		Me.chk_BildBeiBCAnzeigen.Location = New System.Drawing.Point(6, 100)
		Me.chk_BildBeiBCAnzeigen.Name = "chk_BildBeiBCAnzeigen"
		Me.chk_BildBeiBCAnzeigen.Size = New System.Drawing.Size(194, 49)
		Me.chk_BildBeiBCAnzeigen.TabIndex = 8
		Me.chk_BildBeiBCAnzeigen.Text = "Bild beim Start mit Barcodeleser Anzeigen"
		Me.chk_BildBeiBCAnzeigen.UseVisualStyleBackColor = True
		'
		'txtVerzoegerungszeitBeiBCStart
		'
		Me.txtVerzoegerungszeitBeiBCStart.Anchor = System.Windows.Forms.AnchorStyles.Top
		Me.txtVerzoegerungszeitBeiBCStart.Location = New System.Drawing.Point(391, 49)
		Me.txtVerzoegerungszeitBeiBCStart.Name = "txtVerzoegerungszeitBeiBCStart"
		Me.txtVerzoegerungszeitBeiBCStart.Size = New System.Drawing.Size(30, 20)
		Me.txtVerzoegerungszeitBeiBCStart.TabIndex = 7
		'
		'tbx_AnzeigeDauerBeiBarcodestart
		'
		Me.tbx_AnzeigeDauerBeiBarcodestart.Anchor = System.Windows.Forms.AnchorStyles.Top
		Me.tbx_AnzeigeDauerBeiBarcodestart.Location = New System.Drawing.Point(391, 113)
		Me.tbx_AnzeigeDauerBeiBarcodestart.Name = "tbx_AnzeigeDauerBeiBarcodestart"
		Me.tbx_AnzeigeDauerBeiBarcodestart.Size = New System.Drawing.Size(30, 20)
		Me.tbx_AnzeigeDauerBeiBarcodestart.TabIndex = 7
		'
		'lblVerzoegerungszeitBeiBCStart
		'
		Me.lblVerzoegerungszeitBeiBCStart.Anchor = System.Windows.Forms.AnchorStyles.Top
		Me.lblVerzoegerungszeitBeiBCStart.Location = New System.Drawing.Point(5, 46)
		Me.lblVerzoegerungszeitBeiBCStart.Name = "lblVerzoegerungszeitBeiBCStart"
		Me.lblVerzoegerungszeitBeiBCStart.Size = New System.Drawing.Size(380, 27)
		Me.lblVerzoegerungszeitBeiBCStart.TabIndex = 6
		Me.lblVerzoegerungszeitBeiBCStart.Text = "Verzoegerungszeit beim Programmstart mit Barcode Scanner"
		Me.lblVerzoegerungszeitBeiBCStart.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'lbl_VerzuegerungszeitStartBarcode
		'
		Me.lbl_VerzuegerungszeitStartBarcode.Anchor = System.Windows.Forms.AnchorStyles.Top
		Me.lbl_VerzuegerungszeitStartBarcode.Location = New System.Drawing.Point(212, 99)
		Me.lbl_VerzuegerungszeitStartBarcode.Name = "lbl_VerzuegerungszeitStartBarcode"
		Me.lbl_VerzuegerungszeitStartBarcode.Size = New System.Drawing.Size(163, 49)
		Me.lbl_VerzuegerungszeitStartBarcode.TabIndex = 6
		Me.lbl_VerzuegerungszeitStartBarcode.Text = "Länge der Bildanzeige nach Start mit BarcodeLeser"
		Me.lbl_VerzuegerungszeitStartBarcode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'chk_BarCodeImmerWaehlbar
		'
		Me.chk_BarCodeImmerWaehlbar.Anchor = System.Windows.Forms.AnchorStyles.Top
		Me.chk_BarCodeImmerWaehlbar.AutoSize = True
		Me.chk_BarCodeImmerWaehlbar.Location = New System.Drawing.Point(6, 76)
		Me.chk_BarCodeImmerWaehlbar.Name = "chk_BarCodeImmerWaehlbar"
		Me.chk_BarCodeImmerWaehlbar.Size = New System.Drawing.Size(145, 18)
		Me.chk_BarCodeImmerWaehlbar.TabIndex = 1
		Me.chk_BarCodeImmerWaehlbar.Text = "Bar Code immer Wählbar"
		Me.chk_BarCodeImmerWaehlbar.UseVisualStyleBackColor = True
		'
		'grb_Listenpfad
		'
		Me.grb_Listenpfad.Controls.Add(Me.but_ListenpfadLoeschen)
		Me.grb_Listenpfad.Controls.Add(Me.lbl_Listenpfad)
		Me.grb_Listenpfad.Controls.Add(Me.but_Listenpfad)
		Me.grb_Listenpfad.Location = New System.Drawing.Point(6, 349)
		Me.grb_Listenpfad.Name = "grb_Listenpfad"
		Me.grb_Listenpfad.Size = New System.Drawing.Size(455, 94)
		Me.grb_Listenpfad.TabIndex = 5
		Me.grb_Listenpfad.TabStop = False
		'
		'but_ListenpfadLoeschen
		'
		Me.but_ListenpfadLoeschen.Location = New System.Drawing.Point(11, 56)
		Me.but_ListenpfadLoeschen.Name = "but_ListenpfadLoeschen"
		Me.but_ListenpfadLoeschen.Size = New System.Drawing.Size(143, 29)
		Me.but_ListenpfadLoeschen.TabIndex = 9
		Me.but_ListenpfadLoeschen.Text = "Listenpfad Loeschen"
		Me.but_ListenpfadLoeschen.UseVisualStyleBackColor = True
		'
		'lbl_Listenpfad
		'
		Me.lbl_Listenpfad.Location = New System.Drawing.Point(160, 30)
		Me.lbl_Listenpfad.Name = "lbl_Listenpfad"
		Me.lbl_Listenpfad.Size = New System.Drawing.Size(288, 55)
		Me.lbl_Listenpfad.TabIndex = 8
		Me.lbl_Listenpfad.Text = "listenpfad"
		'
		'but_Listenpfad
		'
		Me.but_Listenpfad.Location = New System.Drawing.Point(11, 20)
		Me.but_Listenpfad.Name = "but_Listenpfad"
		Me.but_Listenpfad.Size = New System.Drawing.Size(143, 29)
		Me.but_Listenpfad.TabIndex = 7
		Me.but_Listenpfad.Text = "Listenpfad setzen"
		Me.but_Listenpfad.UseVisualStyleBackColor = True
		'
		'grb_ProzesseListe
		'
		Me.grb_ProzesseListe.Controls.Add(Me.butProzessliste)
		Me.grb_ProzesseListe.Location = New System.Drawing.Point(6, 440)
		Me.grb_ProzesseListe.Name = "grb_ProzesseListe"
		Me.grb_ProzesseListe.Size = New System.Drawing.Size(454, 63)
		Me.grb_ProzesseListe.TabIndex = 6
		Me.grb_ProzesseListe.TabStop = False
		Me.grb_ProzesseListe.Text = "Prozessliste"
		'
		'butProzessliste
		'
		Me.butProzessliste.Location = New System.Drawing.Point(11, 22)
		Me.butProzessliste.Name = "butProzessliste"
		Me.butProzessliste.Size = New System.Drawing.Size(428, 29)
		Me.butProzessliste.TabIndex = 0
		Me.butProzessliste.Text = "Prozessliste"
		Me.butProzessliste.UseVisualStyleBackColor = True
		'
		'chkPalettenlauf
		'
		Me.chkPalettenlauf.Location = New System.Drawing.Point(6, 19)
		Me.chkPalettenlauf.Name = "chkPalettenlauf"
		Me.chkPalettenlauf.Size = New System.Drawing.Size(444, 18)
		Me.chkPalettenlauf.TabIndex = 2
		Me.chkPalettenlauf.Text = "Palettenlauf"
		Me.chkPalettenlauf.UseVisualStyleBackColor = True
		'
		'chkMehrfachlauf
		'
		Me.chkMehrfachlauf.AutoSize = True
		Me.chkMehrfachlauf.Location = New System.Drawing.Point(19, 19)
		Me.chkMehrfachlauf.Name = "chkMehrfachlauf"
		Me.chkMehrfachlauf.Size = New System.Drawing.Size(90, 18)
		Me.chkMehrfachlauf.TabIndex = 1
		Me.chkMehrfachlauf.Text = "Mehrfachlauf"
		Me.chkMehrfachlauf.UseVisualStyleBackColor = True
		'
		'chkEinzelllauf
		'
		Me.chkEinzelllauf.AutoSize = True
		Me.chkEinzelllauf.Location = New System.Drawing.Point(6, 19)
		Me.chkEinzelllauf.Name = "chkEinzelllauf"
		Me.chkEinzelllauf.Size = New System.Drawing.Size(74, 18)
		Me.chkEinzelllauf.TabIndex = 0
		Me.chkEinzelllauf.Text = "Einzelllauf"
		Me.chkEinzelllauf.UseVisualStyleBackColor = True
		'
		'grpBarcode
		'
		Me.grpBarcode.Controls.Add(Me.butTrennmusterDefinieren)
		Me.grpBarcode.Controls.Add(Me.rbtBarcodeSplitten)
		Me.grpBarcode.Controls.Add(Me.rbtBarcodeNichtSplitten)
		Me.grpBarcode.Controls.Add(Me.lblVerzoegerungszeitBeiBCStart)
		Me.grpBarcode.Controls.Add(Me.chk_BarCodeImmerWaehlbar)
		Me.grpBarcode.Controls.Add(Me.lbl_VerzuegerungszeitStartBarcode)
		Me.grpBarcode.Controls.Add(Me.tbx_AnzeigeDauerBeiBarcodestart)
		Me.grpBarcode.Controls.Add(Me.txtVerzoegerungszeitBeiBCStart)
		Me.grpBarcode.Controls.Add(Me.chk_BildBeiBCAnzeigen)
		Me.grpBarcode.Controls.Add(Me.chk_AufBarCodeFokusSetzen)
		Me.grpBarcode.Controls.Add(Me.lbl_s)
		Me.grpBarcode.Controls.Add(Me.lbl_S2)
		Me.grpBarcode.Location = New System.Drawing.Point(466, 6)
		Me.grpBarcode.Name = "grpBarcode"
		Me.grpBarcode.Size = New System.Drawing.Size(455, 304)
		Me.grpBarcode.TabIndex = 25
		Me.grpBarcode.TabStop = False
		Me.grpBarcode.Text = "Barcode"
		'
		'butTrennmusterDefinieren
		'
		Me.butTrennmusterDefinieren.Location = New System.Drawing.Point(296, 173)
		Me.butTrennmusterDefinieren.Name = "butTrennmusterDefinieren"
		Me.butTrennmusterDefinieren.Size = New System.Drawing.Size(143, 29)
		Me.butTrennmusterDefinieren.TabIndex = 20
		Me.butTrennmusterDefinieren.Text = "butTrennmusterDefinieren"
		Me.butTrennmusterDefinieren.UseVisualStyleBackColor = True
		'
		'rbtBarcodeSplitten
		'
		Me.rbtBarcodeSplitten.Location = New System.Drawing.Point(6, 178)
		Me.rbtBarcodeSplitten.Name = "rbtBarcodeSplitten"
		Me.rbtBarcodeSplitten.Size = New System.Drawing.Size(288, 18)
		Me.rbtBarcodeSplitten.TabIndex = 19
		Me.rbtBarcodeSplitten.Text = "BarcodeSplitten"
		Me.rbtBarcodeSplitten.UseVisualStyleBackColor = True
		'
		'rbtBarcodeNichtSplitten
		'
		Me.rbtBarcodeNichtSplitten.Checked = True
		Me.rbtBarcodeNichtSplitten.Location = New System.Drawing.Point(6, 155)
		Me.rbtBarcodeNichtSplitten.Name = "rbtBarcodeNichtSplitten"
		Me.rbtBarcodeNichtSplitten.Size = New System.Drawing.Size(288, 17)
		Me.rbtBarcodeNichtSplitten.TabIndex = 18
		Me.rbtBarcodeNichtSplitten.TabStop = True
		Me.rbtBarcodeNichtSplitten.Text = "BarcodeNichtSplitten"
		Me.rbtBarcodeNichtSplitten.UseVisualStyleBackColor = True
		'
		'tabsEinstellungen
		'
		Me.tabsEinstellungen.Controls.Add(Me.tabAllgemein)
		Me.tabsEinstellungen.Controls.Add(Me.tabEinzellauf)
		Me.tabsEinstellungen.Controls.Add(Me.tabMehrfachlauf)
		Me.tabsEinstellungen.Controls.Add(Me.tabPalettenlauf)
		Me.tabsEinstellungen.Location = New System.Drawing.Point(12, 3)
		Me.tabsEinstellungen.Name = "tabsEinstellungen"
		Me.tabsEinstellungen.SelectedIndex = 0
		Me.tabsEinstellungen.Size = New System.Drawing.Size(941, 541)
		Me.tabsEinstellungen.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
		Me.tabsEinstellungen.TabIndex = 26
		'
		'tabAllgemein
		'
		Me.tabAllgemein.BackColor = System.Drawing.Color.Silver
		Me.tabAllgemein.Controls.Add(Me.grb_Anwendung)
		Me.tabAllgemein.Controls.Add(Me.grpBarcode)
		Me.tabAllgemein.Controls.Add(Me.grb_ProzesseListe)
		Me.tabAllgemein.Controls.Add(Me.grb_Listenpfad)
		Me.tabAllgemein.Controls.Add(Me.grb_PCDMIS)
		Me.tabAllgemein.Location = New System.Drawing.Point(4, 23)
		Me.tabAllgemein.Name = "tabAllgemein"
		Me.tabAllgemein.Padding = New System.Windows.Forms.Padding(3)
		Me.tabAllgemein.Size = New System.Drawing.Size(933, 514)
		Me.tabAllgemein.TabIndex = 0
		Me.tabAllgemein.Text = "Allgemein"
		'
		'tabEinzellauf
		'
		Me.tabEinzellauf.BackColor = System.Drawing.Color.Silver
		Me.tabEinzellauf.Controls.Add(Me.grpEinzellauf)
		Me.tabEinzellauf.Location = New System.Drawing.Point(4, 23)
		Me.tabEinzellauf.Name = "tabEinzellauf"
		Me.tabEinzellauf.Padding = New System.Windows.Forms.Padding(3)
		Me.tabEinzellauf.Size = New System.Drawing.Size(933, 514)
		Me.tabEinzellauf.TabIndex = 1
		Me.tabEinzellauf.Text = "Einzellauf"
		'
		'grpEinzellauf
		'
		Me.grpEinzellauf.Controls.Add(Me.butProgrammSetzenEinfachlauf)
		Me.grpEinzellauf.Controls.Add(Me.lblStartProgrammNameEinfachlauf)
		Me.grpEinzellauf.Controls.Add(Me.chkNachEinscannenImmerEinProgrammStartenEinfachlauf)
		Me.grpEinzellauf.Controls.Add(Me.chkSaveCloseProgramOptionEverytime)
		Me.grpEinzellauf.Controls.Add(Me.chkStartBarcodeReadingByHand)
		Me.grpEinzellauf.Controls.Add(Me.lblBarcodeStartFile)
		Me.grpEinzellauf.Controls.Add(Me.butSetFile)
		Me.grpEinzellauf.Controls.Add(Me.chkReadBarcodeFromFile)
		Me.grpEinzellauf.Controls.Add(Me.chkNachProgrammStartRemotePanelAktivierenEinfachlauf)
		Me.grpEinzellauf.Controls.Add(Me.chkEinzelllauf)
		Me.grpEinzellauf.Controls.Add(Me.chkBestaetigungBeiPPStartMitBCOhneBestaetigungEinfachlauf)
		Me.grpEinzellauf.Controls.Add(Me.grb_LaufEinzell)
		Me.grpEinzellauf.Location = New System.Drawing.Point(6, 6)
		Me.grpEinzellauf.Name = "grpEinzellauf"
		Me.grpEinzellauf.Size = New System.Drawing.Size(921, 446)
		Me.grpEinzellauf.TabIndex = 19
		Me.grpEinzellauf.TabStop = False
		'
		'butProgrammSetzenEinfachlauf
		'
		Me.butProgrammSetzenEinfachlauf.Location = New System.Drawing.Point(338, 110)
		Me.butProgrammSetzenEinfachlauf.Name = "butProgrammSetzenEinfachlauf"
		Me.butProgrammSetzenEinfachlauf.Size = New System.Drawing.Size(124, 26)
		Me.butProgrammSetzenEinfachlauf.TabIndex = 26
		Me.butProgrammSetzenEinfachlauf.Text = "ProgrammSetzen_"
		Me.butProgrammSetzenEinfachlauf.UseVisualStyleBackColor = True
		'
		'lblStartProgrammNameEinfachlauf
		'
		Me.lblStartProgrammNameEinfachlauf.Location = New System.Drawing.Point(468, 114)
		Me.lblStartProgrammNameEinfachlauf.Name = "lblStartProgrammNameEinfachlauf"
		Me.lblStartProgrammNameEinfachlauf.Size = New System.Drawing.Size(447, 18)
		Me.lblStartProgrammNameEinfachlauf.TabIndex = 25
		Me.lblStartProgrammNameEinfachlauf.Text = "..."
		Me.lblStartProgrammNameEinfachlauf.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'chkNachEinscannenImmerEinProgrammStartenEinfachlauf
		'
		Me.chkNachEinscannenImmerEinProgrammStartenEinfachlauf.Location = New System.Drawing.Point(6, 115)
		Me.chkNachEinscannenImmerEinProgrammStartenEinfachlauf.Name = "chkNachEinscannenImmerEinProgrammStartenEinfachlauf"
		Me.chkNachEinscannenImmerEinProgrammStartenEinfachlauf.Size = New System.Drawing.Size(326, 18)
		Me.chkNachEinscannenImmerEinProgrammStartenEinfachlauf.TabIndex = 24
		Me.chkNachEinscannenImmerEinProgrammStartenEinfachlauf.Text = "NachEinscannenImmerEinProgrammStarten_"
		Me.chkNachEinscannenImmerEinProgrammStartenEinfachlauf.UseVisualStyleBackColor = True
		'
		'chkSaveCloseProgramOptionEverytime
		'
		Me.chkSaveCloseProgramOptionEverytime.AutoSize = True
		Me.chkSaveCloseProgramOptionEverytime.Checked = True
		Me.chkSaveCloseProgramOptionEverytime.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkSaveCloseProgramOptionEverytime.Location = New System.Drawing.Point(6, 91)
		Me.chkSaveCloseProgramOptionEverytime.Name = "chkSaveCloseProgramOptionEverytime"
		Me.chkSaveCloseProgramOptionEverytime.Size = New System.Drawing.Size(214, 18)
		Me.chkSaveCloseProgramOptionEverytime.TabIndex = 23
		Me.chkSaveCloseProgramOptionEverytime.Text = "Close Program Option Save Everytime_"
		Me.chkSaveCloseProgramOptionEverytime.UseVisualStyleBackColor = False
		'
		'chkStartBarcodeReadingByHand
		'
		Me.chkStartBarcodeReadingByHand.AutoSize = True
		Me.chkStartBarcodeReadingByHand.Enabled = False
		Me.chkStartBarcodeReadingByHand.Location = New System.Drawing.Point(31, 316)
		Me.chkStartBarcodeReadingByHand.Name = "chkStartBarcodeReadingByHand"
		Me.chkStartBarcodeReadingByHand.Size = New System.Drawing.Size(187, 18)
		Me.chkStartBarcodeReadingByHand.TabIndex = 22
		Me.chkStartBarcodeReadingByHand.Text = "Start Bar Code Reading by hand_"
		Me.chkStartBarcodeReadingByHand.UseVisualStyleBackColor = True
		'
		'lblBarcodeStartFile
		'
		Me.lblBarcodeStartFile.AutoSize = True
		Me.lblBarcodeStartFile.Enabled = False
		Me.lblBarcodeStartFile.Location = New System.Drawing.Point(150, 296)
		Me.lblBarcodeStartFile.Name = "lblBarcodeStartFile"
		Me.lblBarcodeStartFile.Size = New System.Drawing.Size(16, 14)
		Me.lblBarcodeStartFile.TabIndex = 21
		Me.lblBarcodeStartFile.Text = "..."
		'
		'butSetFile
		'
		Me.butSetFile.Enabled = False
		Me.butSetFile.Location = New System.Drawing.Point(31, 287)
		Me.butSetFile.Name = "butSetFile"
		Me.butSetFile.Size = New System.Drawing.Size(113, 23)
		Me.butSetFile.TabIndex = 20
		Me.butSetFile.Text = "Set File_"
		Me.butSetFile.UseVisualStyleBackColor = True
		'
		'chkReadBarcodeFromFile
		'
		Me.chkReadBarcodeFromFile.AutoSize = True
		Me.chkReadBarcodeFromFile.Location = New System.Drawing.Point(6, 263)
		Me.chkReadBarcodeFromFile.Name = "chkReadBarcodeFromFile"
		Me.chkReadBarcodeFromFile.Size = New System.Drawing.Size(138, 18)
		Me.chkReadBarcodeFromFile.TabIndex = 19
		Me.chkReadBarcodeFromFile.Text = "ReadBarcodeFromFile_"
		Me.chkReadBarcodeFromFile.UseVisualStyleBackColor = True
		'
		'chkNachProgrammStartRemotePanelAktivierenEinfachlauf
		'
		Me.chkNachProgrammStartRemotePanelAktivierenEinfachlauf.AutoSize = True
		Me.chkNachProgrammStartRemotePanelAktivierenEinfachlauf.Location = New System.Drawing.Point(6, 67)
		Me.chkNachProgrammStartRemotePanelAktivierenEinfachlauf.Name = "chkNachProgrammStartRemotePanelAktivierenEinfachlauf"
		Me.chkNachProgrammStartRemotePanelAktivierenEinfachlauf.Size = New System.Drawing.Size(286, 18)
		Me.chkNachProgrammStartRemotePanelAktivierenEinfachlauf.TabIndex = 15
		Me.chkNachProgrammStartRemotePanelAktivierenEinfachlauf.Text = "NachProgrammStartRemotePanelAktivierenEinfachlauf"
		Me.chkNachProgrammStartRemotePanelAktivierenEinfachlauf.UseVisualStyleBackColor = True
		'
		'chkBestaetigungBeiPPStartMitBCOhneBestaetigungEinfachlauf
		'
		Me.chkBestaetigungBeiPPStartMitBCOhneBestaetigungEinfachlauf.Anchor = System.Windows.Forms.AnchorStyles.Top
		Me.chkBestaetigungBeiPPStartMitBCOhneBestaetigungEinfachlauf.AutoSize = True
		Me.chkBestaetigungBeiPPStartMitBCOhneBestaetigungEinfachlauf.Location = New System.Drawing.Point(6, 43)
		Me.chkBestaetigungBeiPPStartMitBCOhneBestaetigungEinfachlauf.Name = "chkBestaetigungBeiPPStartMitBCOhneBestaetigungEinfachlauf"
		Me.chkBestaetigungBeiPPStartMitBCOhneBestaetigungEinfachlauf.Size = New System.Drawing.Size(274, 18)
		Me.chkBestaetigungBeiPPStartMitBCOhneBestaetigungEinfachlauf.TabIndex = 18
		Me.chkBestaetigungBeiPPStartMitBCOhneBestaetigungEinfachlauf.Text = "Programmstart mit Bar Code leser ohne Bestätigung"
		Me.chkBestaetigungBeiPPStartMitBCOhneBestaetigungEinfachlauf.UseVisualStyleBackColor = True
		'
		'grb_LaufEinzell
		'
		Me.grb_LaufEinzell.Controls.Add(Me.anz_AbgeschlossenMasseOOTEinzell)
		Me.grb_LaufEinzell.Controls.Add(Me.lbl_PPMessungAbgeschlossenMasseOOTEinzell)
		Me.grb_LaufEinzell.Controls.Add(Me.lbl_PPMessungAbgeschlossenEinzell)
		Me.grb_LaufEinzell.Controls.Add(Me.anz_AbgeschlossenEinzell)
		Me.grb_LaufEinzell.Location = New System.Drawing.Point(6, 139)
		Me.grb_LaufEinzell.Name = "grb_LaufEinzell"
		Me.grb_LaufEinzell.Size = New System.Drawing.Size(909, 118)
		Me.grb_LaufEinzell.TabIndex = 4
		Me.grb_LaufEinzell.TabStop = False
		Me.grb_LaufEinzell.Text = "Farbe - Mehrfacher Lauf:"
		'
		'anz_AbgeschlossenMasseOOTEinzell
		'
		Me.anz_AbgeschlossenMasseOOTEinzell.Anchor = System.Windows.Forms.AnchorStyles.Top
		Me.anz_AbgeschlossenMasseOOTEinzell.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.anz_AbgeschlossenMasseOOTEinzell.Location = New System.Drawing.Point(419, 68)
		Me.anz_AbgeschlossenMasseOOTEinzell.Name = "anz_AbgeschlossenMasseOOTEinzell"
		Me.anz_AbgeschlossenMasseOOTEinzell.Size = New System.Drawing.Size(63, 33)
		Me.anz_AbgeschlossenMasseOOTEinzell.TabIndex = 14
		Me.anz_AbgeschlossenMasseOOTEinzell.TabStop = False
		'
		'lbl_PPMessungAbgeschlossenMasseOOTEinzell
		'
		Me.lbl_PPMessungAbgeschlossenMasseOOTEinzell.Anchor = System.Windows.Forms.AnchorStyles.Top
		Me.lbl_PPMessungAbgeschlossenMasseOOTEinzell.Location = New System.Drawing.Point(283, 68)
		Me.lbl_PPMessungAbgeschlossenMasseOOTEinzell.Name = "lbl_PPMessungAbgeschlossenMasseOOTEinzell"
		Me.lbl_PPMessungAbgeschlossenMasseOOTEinzell.Size = New System.Drawing.Size(131, 33)
		Me.lbl_PPMessungAbgeschlossenMasseOOTEinzell.TabIndex = 13
		Me.lbl_PPMessungAbgeschlossenMasseOOTEinzell.Text = "Messung NIO"
		Me.lbl_PPMessungAbgeschlossenMasseOOTEinzell.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'lbl_PPMessungAbgeschlossenEinzell
		'
		Me.lbl_PPMessungAbgeschlossenEinzell.Anchor = System.Windows.Forms.AnchorStyles.Top
		Me.lbl_PPMessungAbgeschlossenEinzell.Location = New System.Drawing.Point(283, 19)
		Me.lbl_PPMessungAbgeschlossenEinzell.Name = "lbl_PPMessungAbgeschlossenEinzell"
		Me.lbl_PPMessungAbgeschlossenEinzell.Size = New System.Drawing.Size(131, 33)
		Me.lbl_PPMessungAbgeschlossenEinzell.TabIndex = 11
		Me.lbl_PPMessungAbgeschlossenEinzell.Text = "Messung IO"
		Me.lbl_PPMessungAbgeschlossenEinzell.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'anz_AbgeschlossenEinzell
		'
		Me.anz_AbgeschlossenEinzell.Anchor = System.Windows.Forms.AnchorStyles.Top
		Me.anz_AbgeschlossenEinzell.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.anz_AbgeschlossenEinzell.Location = New System.Drawing.Point(419, 19)
		Me.anz_AbgeschlossenEinzell.Name = "anz_AbgeschlossenEinzell"
		Me.anz_AbgeschlossenEinzell.Size = New System.Drawing.Size(63, 33)
		Me.anz_AbgeschlossenEinzell.TabIndex = 7
		Me.anz_AbgeschlossenEinzell.TabStop = False
		'
		'tabMehrfachlauf
		'
		Me.tabMehrfachlauf.BackColor = System.Drawing.Color.Silver
		Me.tabMehrfachlauf.Controls.Add(Me.grpMehrfachlauf)
		Me.tabMehrfachlauf.Location = New System.Drawing.Point(4, 23)
		Me.tabMehrfachlauf.Name = "tabMehrfachlauf"
		Me.tabMehrfachlauf.Size = New System.Drawing.Size(933, 514)
		Me.tabMehrfachlauf.TabIndex = 2
		Me.tabMehrfachlauf.Text = "Mehrfachlauf"
		'
		'grpMehrfachlauf
		'
		Me.grpMehrfachlauf.Controls.Add(Me.grpVariablen)
		Me.grpMehrfachlauf.Controls.Add(Me.chkNachProgrammStartRemotePanelAktivierenMehrfachlauf)
		Me.grpMehrfachlauf.Controls.Add(Me.grpStartoptionMehrfachlauf)
		Me.grpMehrfachlauf.Controls.Add(Me.chk_BestaetigungBeiPPStartMitBCOhneBestaetigungMehrfachlauf)
		Me.grpMehrfachlauf.Controls.Add(Me.grb_LaufMehrfach)
		Me.grpMehrfachlauf.Location = New System.Drawing.Point(6, 6)
		Me.grpMehrfachlauf.Name = "grpMehrfachlauf"
		Me.grpMehrfachlauf.Size = New System.Drawing.Size(924, 456)
		Me.grpMehrfachlauf.TabIndex = 19
		Me.grpMehrfachlauf.TabStop = False
		'
		'grpVariablen
		'
		Me.grpVariablen.Controls.Add(Me.rbtNurEinmal)
		Me.grpVariablen.Controls.Add(Me.rbtImmer)
		Me.grpVariablen.Controls.Add(Me.chkMehrfachlauf)
		Me.grpVariablen.Location = New System.Drawing.Point(6, 19)
		Me.grpVariablen.Name = "grpVariablen"
		Me.grpVariablen.Size = New System.Drawing.Size(912, 94)
		Me.grpVariablen.TabIndex = 27
		Me.grpVariablen.TabStop = False
		Me.grpVariablen.Text = "variablen"
		'
		'rbtNurEinmal
		'
		Me.rbtNurEinmal.AutoSize = True
		Me.rbtNurEinmal.Location = New System.Drawing.Point(46, 67)
		Me.rbtNurEinmal.Name = "rbtNurEinmal"
		Me.rbtNurEinmal.Size = New System.Drawing.Size(74, 18)
		Me.rbtNurEinmal.TabIndex = 3
		Me.rbtNurEinmal.Text = "nur einmal"
		Me.rbtNurEinmal.UseVisualStyleBackColor = True
		'
		'rbtImmer
		'
		Me.rbtImmer.AutoSize = True
		Me.rbtImmer.Checked = True
		Me.rbtImmer.Location = New System.Drawing.Point(46, 43)
		Me.rbtImmer.Name = "rbtImmer"
		Me.rbtImmer.Size = New System.Drawing.Size(53, 18)
		Me.rbtImmer.TabIndex = 2
		Me.rbtImmer.TabStop = True
		Me.rbtImmer.Text = "immer"
		Me.rbtImmer.UseVisualStyleBackColor = True
		'
		'chkNachProgrammStartRemotePanelAktivierenMehrfachlauf
		'
		Me.chkNachProgrammStartRemotePanelAktivierenMehrfachlauf.AutoSize = True
		Me.chkNachProgrammStartRemotePanelAktivierenMehrfachlauf.Location = New System.Drawing.Point(6, 143)
		Me.chkNachProgrammStartRemotePanelAktivierenMehrfachlauf.Name = "chkNachProgrammStartRemotePanelAktivierenMehrfachlauf"
		Me.chkNachProgrammStartRemotePanelAktivierenMehrfachlauf.Size = New System.Drawing.Size(296, 18)
		Me.chkNachProgrammStartRemotePanelAktivierenMehrfachlauf.TabIndex = 19
		Me.chkNachProgrammStartRemotePanelAktivierenMehrfachlauf.Text = "NachProgrammStartRemotePanelAktivierenMehrfachlauf"
		Me.chkNachProgrammStartRemotePanelAktivierenMehrfachlauf.UseVisualStyleBackColor = True
		'
		'grpStartoptionMehrfachlauf
		'
		Me.grpStartoptionMehrfachlauf.Controls.Add(Me.rbtEinstellungenMehrfachlauf)
		Me.grpStartoptionMehrfachlauf.Controls.Add(Me.rbtListeMehrfachlauf)
		Me.grpStartoptionMehrfachlauf.Location = New System.Drawing.Point(6, 167)
		Me.grpStartoptionMehrfachlauf.Name = "grpStartoptionMehrfachlauf"
		Me.grpStartoptionMehrfachlauf.Size = New System.Drawing.Size(912, 76)
		Me.grpStartoptionMehrfachlauf.TabIndex = 18
		Me.grpStartoptionMehrfachlauf.TabStop = False
		Me.grpStartoptionMehrfachlauf.Text = "StartoptionMehrfachlauf"
		'
		'rbtEinstellungenMehrfachlauf
		'
		Me.rbtEinstellungenMehrfachlauf.Location = New System.Drawing.Point(19, 43)
		Me.rbtEinstellungenMehrfachlauf.Name = "rbtEinstellungenMehrfachlauf"
		Me.rbtEinstellungenMehrfachlauf.Size = New System.Drawing.Size(196, 17)
		Me.rbtEinstellungenMehrfachlauf.TabIndex = 1
		Me.rbtEinstellungenMehrfachlauf.Text = "EinstellungenMehrfachlauf"
		Me.rbtEinstellungenMehrfachlauf.UseVisualStyleBackColor = True
		'
		'rbtListeMehrfachlauf
		'
		Me.rbtListeMehrfachlauf.Checked = True
		Me.rbtListeMehrfachlauf.Location = New System.Drawing.Point(19, 19)
		Me.rbtListeMehrfachlauf.Name = "rbtListeMehrfachlauf"
		Me.rbtListeMehrfachlauf.Size = New System.Drawing.Size(196, 17)
		Me.rbtListeMehrfachlauf.TabIndex = 0
		Me.rbtListeMehrfachlauf.TabStop = True
		Me.rbtListeMehrfachlauf.Text = "ListeMehrfachlauf"
		Me.rbtListeMehrfachlauf.UseVisualStyleBackColor = True
		'
		'tabPalettenlauf
		'
		Me.tabPalettenlauf.BackColor = System.Drawing.Color.Silver
		Me.tabPalettenlauf.Controls.Add(Me.grpPalettenlauf)
		Me.tabPalettenlauf.Location = New System.Drawing.Point(4, 23)
		Me.tabPalettenlauf.Name = "tabPalettenlauf"
		Me.tabPalettenlauf.Size = New System.Drawing.Size(933, 514)
		Me.tabPalettenlauf.TabIndex = 3
		Me.tabPalettenlauf.Text = "Palettenlauf"
		'
		'grpPalettenlauf
		'
		Me.grpPalettenlauf.Controls.Add(Me.butProgrammSetzenPalettenlauf)
		Me.grpPalettenlauf.Controls.Add(Me.lblStartProgrammNamePalettenlauf)
		Me.grpPalettenlauf.Controls.Add(Me.chkNachEinscannenImmerEinProgrammStartenPalettenlauf)
		Me.grpPalettenlauf.Controls.Add(Me.chkNachProgrammStartRemotePanelAktivierenPalettenlauf)
		Me.grpPalettenlauf.Controls.Add(Me.chkNachLadenVomProgrammZuVorrichtungWechseln)
		Me.grpPalettenlauf.Controls.Add(Me.chkPalettenlauf)
		Me.grpPalettenlauf.Controls.Add(Me.grpStartoptionPalettenlauf)
		Me.grpPalettenlauf.Controls.Add(Me.chk_ParameterEingabemoeglichkeitBeiPalettenlaufSperren)
		Me.grpPalettenlauf.Controls.Add(Me.chk_BestaetigungBeiPPStartMitBCOhneBestaetigungPalettenlauf)
		Me.grpPalettenlauf.Location = New System.Drawing.Point(6, 6)
		Me.grpPalettenlauf.Name = "grpPalettenlauf"
		Me.grpPalettenlauf.Size = New System.Drawing.Size(924, 636)
		Me.grpPalettenlauf.TabIndex = 29
		Me.grpPalettenlauf.TabStop = False
		'
		'butProgrammSetzenPalettenlauf
		'
		Me.butProgrammSetzenPalettenlauf.Location = New System.Drawing.Point(338, 134)
		Me.butProgrammSetzenPalettenlauf.Name = "butProgrammSetzenPalettenlauf"
		Me.butProgrammSetzenPalettenlauf.Size = New System.Drawing.Size(124, 26)
		Me.butProgrammSetzenPalettenlauf.TabIndex = 30
		Me.butProgrammSetzenPalettenlauf.Text = "ProgrammSetzen_"
		Me.butProgrammSetzenPalettenlauf.UseVisualStyleBackColor = True
		'
		'lblStartProgrammNamePalettenlauf
		'
		Me.lblStartProgrammNamePalettenlauf.Location = New System.Drawing.Point(471, 138)
		Me.lblStartProgrammNamePalettenlauf.Name = "lblStartProgrammNamePalettenlauf"
		Me.lblStartProgrammNamePalettenlauf.Size = New System.Drawing.Size(447, 18)
		Me.lblStartProgrammNamePalettenlauf.TabIndex = 32
		Me.lblStartProgrammNamePalettenlauf.Text = "..."
		Me.lblStartProgrammNamePalettenlauf.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'chkNachEinscannenImmerEinProgrammStartenPalettenlauf
		'
		Me.chkNachEinscannenImmerEinProgrammStartenPalettenlauf.Location = New System.Drawing.Point(6, 139)
		Me.chkNachEinscannenImmerEinProgrammStartenPalettenlauf.Name = "chkNachEinscannenImmerEinProgrammStartenPalettenlauf"
		Me.chkNachEinscannenImmerEinProgrammStartenPalettenlauf.Size = New System.Drawing.Size(326, 18)
		Me.chkNachEinscannenImmerEinProgrammStartenPalettenlauf.TabIndex = 31
		Me.chkNachEinscannenImmerEinProgrammStartenPalettenlauf.Text = "NachEinscannenImmerEinProgrammStarten_"
		Me.chkNachEinscannenImmerEinProgrammStartenPalettenlauf.UseVisualStyleBackColor = True
		'
		'chkNachProgrammStartRemotePanelAktivierenPalettenlauf
		'
		Me.chkNachProgrammStartRemotePanelAktivierenPalettenlauf.AutoSize = True
		Me.chkNachProgrammStartRemotePanelAktivierenPalettenlauf.Location = New System.Drawing.Point(6, 67)
		Me.chkNachProgrammStartRemotePanelAktivierenPalettenlauf.Name = "chkNachProgrammStartRemotePanelAktivierenPalettenlauf"
		Me.chkNachProgrammStartRemotePanelAktivierenPalettenlauf.Size = New System.Drawing.Size(288, 18)
		Me.chkNachProgrammStartRemotePanelAktivierenPalettenlauf.TabIndex = 30
		Me.chkNachProgrammStartRemotePanelAktivierenPalettenlauf.Text = "NachProgrammStartRemotePanelAktivierenPalettenlauf"
		Me.chkNachProgrammStartRemotePanelAktivierenPalettenlauf.UseVisualStyleBackColor = True
		'
		'chkNachLadenVomProgrammZuVorrichtungWechseln
		'
		Me.chkNachLadenVomProgrammZuVorrichtungWechseln.Location = New System.Drawing.Point(6, 91)
		Me.chkNachLadenVomProgrammZuVorrichtungWechseln.Name = "chkNachLadenVomProgrammZuVorrichtungWechseln"
		Me.chkNachLadenVomProgrammZuVorrichtungWechseln.Size = New System.Drawing.Size(444, 18)
		Me.chkNachLadenVomProgrammZuVorrichtungWechseln.TabIndex = 29
		Me.chkNachLadenVomProgrammZuVorrichtungWechseln.Text = "Nach Programm Laden zu Vorrichtung wechseln"
		Me.chkNachLadenVomProgrammZuVorrichtungWechseln.UseVisualStyleBackColor = True
		'
		'grpStartoptionPalettenlauf
		'
		Me.grpStartoptionPalettenlauf.Controls.Add(Me.rbtEinstellungenPalettenlauf)
		Me.grpStartoptionPalettenlauf.Controls.Add(Me.rbtListePalettenlauf)
		Me.grpStartoptionPalettenlauf.Location = New System.Drawing.Point(6, 163)
		Me.grpStartoptionPalettenlauf.Name = "grpStartoptionPalettenlauf"
		Me.grpStartoptionPalettenlauf.Size = New System.Drawing.Size(912, 76)
		Me.grpStartoptionPalettenlauf.TabIndex = 28
		Me.grpStartoptionPalettenlauf.TabStop = False
		Me.grpStartoptionPalettenlauf.Text = "StartoptionPalettenlauf"
		'
		'rbtEinstellungenPalettenlauf
		'
		Me.rbtEinstellungenPalettenlauf.Location = New System.Drawing.Point(19, 43)
		Me.rbtEinstellungenPalettenlauf.Name = "rbtEinstellungenPalettenlauf"
		Me.rbtEinstellungenPalettenlauf.Size = New System.Drawing.Size(196, 17)
		Me.rbtEinstellungenPalettenlauf.TabIndex = 1
		Me.rbtEinstellungenPalettenlauf.Text = "EinstellungenPalettenlauf"
		Me.rbtEinstellungenPalettenlauf.UseVisualStyleBackColor = True
		'
		'rbtListePalettenlauf
		'
		Me.rbtListePalettenlauf.Checked = True
		Me.rbtListePalettenlauf.Location = New System.Drawing.Point(19, 19)
		Me.rbtListePalettenlauf.Name = "rbtListePalettenlauf"
		Me.rbtListePalettenlauf.Size = New System.Drawing.Size(196, 17)
		Me.rbtListePalettenlauf.TabIndex = 0
		Me.rbtListePalettenlauf.TabStop = True
		Me.rbtListePalettenlauf.Text = "ListePalettenlauf"
		Me.rbtListePalettenlauf.UseVisualStyleBackColor = True
		'
		'chk_ParameterEingabemoeglichkeitBeiPalettenlaufSperren
		'
		Me.chk_ParameterEingabemoeglichkeitBeiPalettenlaufSperren.Location = New System.Drawing.Point(6, 115)
		Me.chk_ParameterEingabemoeglichkeitBeiPalettenlaufSperren.Name = "chk_ParameterEingabemoeglichkeitBeiPalettenlaufSperren"
		Me.chk_ParameterEingabemoeglichkeitBeiPalettenlaufSperren.Size = New System.Drawing.Size(444, 18)
		Me.chk_ParameterEingabemoeglichkeitBeiPalettenlaufSperren.TabIndex = 17
		Me.chk_ParameterEingabemoeglichkeitBeiPalettenlaufSperren.Text = "EingabemoeglichkeitBeiPalettenlaufSperren"
		Me.chk_ParameterEingabemoeglichkeitBeiPalettenlaufSperren.UseVisualStyleBackColor = True
		'
		'chk_BestaetigungBeiPPStartMitBCOhneBestaetigungPalettenlauf
		'
		Me.chk_BestaetigungBeiPPStartMitBCOhneBestaetigungPalettenlauf.Location = New System.Drawing.Point(6, 43)
		Me.chk_BestaetigungBeiPPStartMitBCOhneBestaetigungPalettenlauf.Name = "chk_BestaetigungBeiPPStartMitBCOhneBestaetigungPalettenlauf"
		Me.chk_BestaetigungBeiPPStartMitBCOhneBestaetigungPalettenlauf.Size = New System.Drawing.Size(444, 18)
		Me.chk_BestaetigungBeiPPStartMitBCOhneBestaetigungPalettenlauf.TabIndex = 27
		Me.chk_BestaetigungBeiPPStartMitBCOhneBestaetigungPalettenlauf.Text = "Programmstart mit Bar Code leser ohne Bestätigung"
		Me.chk_BestaetigungBeiPPStartMitBCOhneBestaetigungPalettenlauf.UseVisualStyleBackColor = True
		'
		'frmEinstellungen
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(1119, 556)
		Me.Controls.Add(Me.tabsEinstellungen)
		Me.Controls.Add(Me.but_Abbrechen)
		Me.Controls.Add(Me.but_Uebernehmen)
		Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmEinstellungen"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "s"
		Me.TopMost = True
		Me.grb_PCDMIS.ResumeLayout(False)
		Me.grb_PCDMIS.PerformLayout()
		Me.grb_LaufMehrfach.ResumeLayout(False)
		CType(Me.anz_AbgeschlossenMasseOOT, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.anz_MessungLaeuft, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.anz_Abgeschlossen, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.anz_Demarkiert, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.anz_Markiert, System.ComponentModel.ISupportInitialize).EndInit()
		Me.grb_Anwendung.ResumeLayout(False)
		Me.grb_Anwendung.PerformLayout()
		Me.grb_Listenpfad.ResumeLayout(False)
		Me.grb_ProzesseListe.ResumeLayout(False)
		Me.grpBarcode.ResumeLayout(False)
		Me.grpBarcode.PerformLayout()
		Me.tabsEinstellungen.ResumeLayout(False)
		Me.tabAllgemein.ResumeLayout(False)
		Me.tabEinzellauf.ResumeLayout(False)
		Me.grpEinzellauf.ResumeLayout(False)
		Me.grpEinzellauf.PerformLayout()
		Me.grb_LaufEinzell.ResumeLayout(False)
		CType(Me.anz_AbgeschlossenMasseOOTEinzell, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.anz_AbgeschlossenEinzell, System.ComponentModel.ISupportInitialize).EndInit()
		Me.tabMehrfachlauf.ResumeLayout(False)
		Me.grpMehrfachlauf.ResumeLayout(False)
		Me.grpMehrfachlauf.PerformLayout()
		Me.grpVariablen.ResumeLayout(False)
		Me.grpVariablen.PerformLayout()
		Me.grpStartoptionMehrfachlauf.ResumeLayout(False)
		Me.tabPalettenlauf.ResumeLayout(False)
		Me.grpPalettenlauf.ResumeLayout(False)
		Me.grpPalettenlauf.PerformLayout()
		Me.grpStartoptionPalettenlauf.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
End Class
