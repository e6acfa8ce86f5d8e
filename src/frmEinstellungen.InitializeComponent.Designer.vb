Partial Class frmEinstellungen
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'REQUIRED BY THE WINDOws FORM DESIGNER
    'IT CAN BE MODIFIED USING THE WINDOws FORM DESIGNER.  
    'DO NOT MODIFY IT USING THE CODE EDITOR.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEinstellungen))
		Me.components = New System.ComponentModel.Container()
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
		Me.Chk_PcdAutoStart = New System.Windows.Forms.CheckBox()
		Me.ColorDialog = New System.Windows.Forms.ColorDialog()
		Me.grb_LaufMehrfach = New System.Windows.Forms.GroupBox()
		Me.anz_AbgeschlossenMasseOOT = New System.Windows.Forms.PictureBox()
		Me.anz_AbgeschlossenMasseCrit = New System.Windows.Forms.PictureBox()
		Me.lbl_PPMessungAbgeschlossenMasseCrit = New System.Windows.Forms.Label()
		Me.lblWarningLimit = New System.Windows.Forms.Label()
		Me.tbxWarningLimit = New System.Windows.Forms.TextBox()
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
		Me.LblProgrammeFilternNach = New System.Windows.Forms.Label()
		Me.CbxProgrammeFilternNach = New System.Windows.Forms.ComboBox()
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
		Me.chkActivateLastStatus = New System.Windows.Forms.CheckBox()
		Me.lblBarcodeStartFile = New System.Windows.Forms.Label()
		Me.butSetFile = New System.Windows.Forms.Button()
		Me.chkReadBarcodeFromFile = New System.Windows.Forms.CheckBox()
		Me.chkNachProgrammStartRemotePanelAktivierenEinfachlauf = New System.Windows.Forms.CheckBox()
		Me.chkBestaetigungBeiPPStartMitBCOhneBestaetigungEinfachlauf = New System.Windows.Forms.CheckBox()
		Me.LblConfirmMeasSingle = New System.Windows.Forms.Label()
		Me.chkBestaetigungBeiPPStartManuellOhneBestaetigungEinfachlauf = New System.Windows.Forms.CheckBox()
		Me.grb_LaufEinzell = New System.Windows.Forms.GroupBox()
		Me.anz_AbgeschlossenMasseOOTEinzell = New System.Windows.Forms.PictureBox()
		Me.lbl_PPMessungAbgeschlossenMasseOOTEinzell = New System.Windows.Forms.Label()
		Me.lbl_PPMessungAbgeschlossenEinzell = New System.Windows.Forms.Label()
		Me.anz_AbgeschlossenEinzell = New System.Windows.Forms.PictureBox()
		Me.anz_AbgeschlossenMasseCritEinzel = New System.Windows.Forms.PictureBox()
		Me.lbl_PPMessungAbgeschlossenMasseCritEinzel = New System.Windows.Forms.Label()
		Me.tabMehrfachlauf = New System.Windows.Forms.TabPage()
		Me.grpMehrfachlauf = New System.Windows.Forms.GroupBox()
		Me.grpVariablen = New System.Windows.Forms.GroupBox()
		Me.rbtNurEinmal = New System.Windows.Forms.RadioButton()
		Me.rbtImmer = New System.Windows.Forms.RadioButton()
		Me.chkNachProgrammStartRemotePanelAktivierenMehrfachlauf = New System.Windows.Forms.CheckBox()
		Me.grpStartoptionMehrfachlauf = New System.Windows.Forms.GroupBox()
		Me.rbtEinstellungenMehrfachlauf = New System.Windows.Forms.RadioButton()
		Me.rbtListeMehrfachlauf = New System.Windows.Forms.RadioButton()
		Me.ChkMsgMoveWristMulti = New System.Windows.Forms.CheckBox()
		Me.LblAttentionMoveWristMulti = New System.Windows.Forms.Label()
		Me.Chk_OriginAfterAbortMulti = New System.Windows.Forms.CheckBox()
		Me.GrpAvailableClosingOptionsMulti = New System.Windows.Forms.GroupBox()
		Me.ChkRestartMulti = New System.Windows.Forms.CheckBox()
		Me.ChkNextMrMulti = New System.Windows.Forms.CheckBox()
		Me.ChkAbortMulti = New System.Windows.Forms.CheckBox()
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
		Me.LblConfirmMeasPallet = New System.Windows.Forms.Label()
		Me.chk_BestaetigungBeiPPStartManuellOhneBestaetigungPalettenlauf = New System.Windows.Forms.CheckBox()
		Me.ChkLoadDefaultValPallet = New System.Windows.Forms.CheckBox()
		Me.Chk_ShowClampingNumber = New System.Windows.Forms.CheckBox()
		Me.Chk_OriginAfterAbortPallet = New System.Windows.Forms.CheckBox()
		Me.ChkMsgMoveWristPallet = New System.Windows.Forms.CheckBox()
		Me.LblAttentionMoveWristPallet = New System.Windows.Forms.Label()
		Me.GrpAvailableClosingOptionsPallet = New System.Windows.Forms.GroupBox()
		Me.ChkRestartPallet = New System.Windows.Forms.CheckBox()
		Me.ChkNextMrPallet = New System.Windows.Forms.CheckBox()
		Me.ChkAbortPallet = New System.Windows.Forms.CheckBox()
		Me.TabAddOns = New System.Windows.Forms.TabPage()
		Me.GrpUseAddOns = New System.Windows.Forms.GroupBox()
		Me.chkUseAddOnStartOfOperatorInterface = New System.Windows.Forms.CheckBox()
		Me.dgvUseAddOnStartOfOperatorInterface = New System.Windows.Forms.DataGridView()
		Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
		Me.chkUseAddOnBeforeProgramStart = New System.Windows.Forms.CheckBox()
		Me.dgvUseAddOnBeforeProgramStart = New System.Windows.Forms.DataGridView()
		Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
		Me.chkUseAddOnBeforeProgramClose = New System.Windows.Forms.CheckBox()
		Me.dgvUseAddOnBeforeProgramClose = New System.Windows.Forms.DataGridView()
		Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
		Me.chkUseAddOnIfProgramClosed = New System.Windows.Forms.CheckBox()
		Me.dgvUseAddOnIfProgramClosed = New System.Windows.Forms.DataGridView()
		Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
		Me.chkUseAddOnAfterReceivedDataFromBarCodeReader = New System.Windows.Forms.CheckBox()
		Me.dgvUseAddOnAfterReceivedDataFromBarCodeReader = New System.Windows.Forms.DataGridView()
		Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
		Me.chkUseAddOnAfterReceivedDataFromBarCodeReaderForTheTextBox = New System.Windows.Forms.CheckBox()
		Me.dgvUseAddOnAfterReceivedDataFromBarCodeReaderForTheTextBox = New System.Windows.Forms.DataGridView()
		Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
		Me.chkUseAddOnAfterCreatingFileForSettingsByPalletRun = New System.Windows.Forms.CheckBox()
		Me.dgvUseAddOnAfterCreatingFileForSettingsByPalletRun = New System.Windows.Forms.DataGridView()
		Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
		Me.chkUseAddOnAfterPartProgramWasOpen = New System.Windows.Forms.CheckBox()
		Me.dgvUseAddOnAfterPartProgramWasOpen = New System.Windows.Forms.DataGridView()
		Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
		Me.ChkUseAddOnAfterClosingOfPictureForm = New System.Windows.Forms.CheckBox()
		Me.DgvUseAddOnAfterClosingOfPictureForm = New System.Windows.Forms.DataGridView()
		Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
		Me.chkAplicationRun = New System.Windows.Forms.CheckBox()
		Me.butApplikationPfadSetzen = New System.Windows.Forms.Button()
		Me.lblAplicationFullName = New System.Windows.Forms.Label()
		Me.taskmenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
		Me.SettingsToolTip = New System.Windows.Forms.ToolTip(Me.components)
		Me.grb_PCDMIS.SuspendLayout()
		Me.grb_LaufMehrfach.SuspendLayout()
		CType(Me.anz_AbgeschlossenMasseOOT, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.anz_MessungLaeuft, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.anz_Abgeschlossen, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.anz_Demarkiert, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.anz_Markiert, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.anz_AbgeschlossenMasseCrit, System.ComponentModel.ISupportInitialize).BeginInit()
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
		CType(Me.anz_AbgeschlossenMasseCritEinzel, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.tabMehrfachlauf.SuspendLayout()
		Me.grpMehrfachlauf.SuspendLayout()
		Me.grpVariablen.SuspendLayout()
		Me.grpStartoptionMehrfachlauf.SuspendLayout()
		Me.GrpAvailableClosingOptionsMulti.SuspendLayout()
		Me.tabPalettenlauf.SuspendLayout()
		Me.grpPalettenlauf.SuspendLayout()
		Me.grpStartoptionPalettenlauf.SuspendLayout()
		Me.GrpAvailableClosingOptionsPallet.SuspendLayout()
		Me.TabAddOns.SuspendLayout()
		Me.GrpUseAddOns.SuspendLayout()
		CType(Me.dgvUseAddOnStartOfOperatorInterface, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.dgvUseAddOnBeforeProgramStart, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.dgvUseAddOnBeforeProgramClose, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.dgvUseAddOnIfProgramClosed, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.dgvUseAddOnAfterReceivedDataFromBarCodeReader, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.dgvUseAddOnAfterReceivedDataFromBarCodeReaderForTheTextBox, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.dgvUseAddOnAfterCreatingFileForSettingsByPalletRun, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.dgvUseAddOnAfterPartProgramWasOpen, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.DgvUseAddOnAfterClosingOfPictureForm, System.ComponentModel.ISupportInitialize).BeginInit()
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
		Me.grb_PCDMIS.Controls.Add(Me.Chk_PcdAutoStart)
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
		'Chk_PcdAutoStart
		'
		Me.Chk_PcdAutoStart.AutoSize = True
		Me.Chk_PcdAutoStart.Location = New System.Drawing.Point(150, 19)
		Me.Chk_PcdAutoStart.Name = "Chk_PcdAutoStart"
		Me.Chk_PcdAutoStart.Size = New System.Drawing.Size(110, 18)
		Me.Chk_PcdAutoStart.TabIndex = 14
		Me.Chk_PcdAutoStart.Text = "PCDMIS Autostart"
		Me.Chk_PcdAutoStart.UseVisualStyleBackColor = True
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
		Me.grb_LaufMehrfach.Controls.Add(Me.anz_AbgeschlossenMasseCrit)
		Me.grb_LaufMehrfach.Controls.Add(Me.lbl_PPMessungAbgeschlossenMasseCrit)
		Me.grb_LaufMehrfach.Controls.Add(Me.lblWarningLimit)
		Me.grb_LaufMehrfach.Controls.Add(Me.tbxWarningLimit)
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
		'anz_AbgeschlossenMasseCrit
		'
		Me.anz_AbgeschlossenMasseCrit.Anchor = System.Windows.Forms.AnchorStyles.Top
		Me.anz_AbgeschlossenMasseCrit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.anz_AbgeschlossenMasseCrit.Location = New System.Drawing.Point(843, 68)
		Me.anz_AbgeschlossenMasseCrit.Name = "anz_AbgeschlossenMasseCrit"
		Me.anz_AbgeschlossenMasseCrit.Size = New System.Drawing.Size(63, 33)
		Me.anz_AbgeschlossenMasseCrit.TabIndex = 16
		Me.anz_AbgeschlossenMasseCrit.TabStop = False
		'
		'lbl_PPMessungAbgeschlossenMasseCrit
		'
		Me.lbl_PPMessungAbgeschlossenMasseCrit.Anchor = System.Windows.Forms.AnchorStyles.Top
		Me.lbl_PPMessungAbgeschlossenMasseCrit.Location = New System.Drawing.Point(707, 68)
		Me.lbl_PPMessungAbgeschlossenMasseCrit.Name = "lbl_PPMessungAbgeschlossenMasseCrit"
		Me.lbl_PPMessungAbgeschlossenMasseCrit.Size = New System.Drawing.Size(131, 33)
		Me.lbl_PPMessungAbgeschlossenMasseCrit.TabIndex = 15
		Me.lbl_PPMessungAbgeschlossenMasseCrit.Text = "Messung kritisch"
		Me.lbl_PPMessungAbgeschlossenMasseCrit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'lblWarningLimit
		'
		Me.lblWarningLimit.Anchor = System.Windows.Forms.AnchorStyles.Top
		Me.lblWarningLimit.Location = New System.Drawing.Point(16, 117)
		Me.lblWarningLimit.Name = "lblWarningLimit"
		Me.lblWarningLimit.Size = New System.Drawing.Size(479, 33)
		Me.lblWarningLimit.TabIndex = 17
		Me.lblWarningLimit.Text = "Warngrenze"
		Me.lblWarningLimit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'tbxWarningLimit
		'
		Me.tbxWarningLimit.Anchor = System.Windows.Forms.AnchorStyles.Top
		Me.tbxWarningLimit.Location = New System.Drawing.Point(501, 123)
		Me.tbxWarningLimit.Name = "tbxWarningLimit"
		Me.tbxWarningLimit.Size = New System.Drawing.Size(63, 20)
		Me.tbxWarningLimit.TabIndex = 18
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
		Me.grb_Anwendung.Controls.Add(Me.LblProgrammeFilternNach)
		Me.grb_Anwendung.Controls.Add(Me.CbxProgrammeFilternNach)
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
		'LblProgrammeFilternNach
		'
		Me.LblProgrammeFilternNach.AutoSize = True
		Me.LblProgrammeFilternNach.Location = New System.Drawing.Point(220, 20)
		Me.LblProgrammeFilternNach.Name = "LblProgrammeFilternNach"
		Me.LblProgrammeFilternNach.Size = New System.Drawing.Size(100, 14)
		Me.LblProgrammeFilternNach.TabIndex = 32
		Me.LblProgrammeFilternNach.Text = "Programme filtern nach"
		'
		'CbxProgrammeFilternNach
		'
		Me.CbxProgrammeFilternNach.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CbxProgrammeFilternNach.FormattingEnabled = True
		Me.CbxProgrammeFilternNach.Location = New System.Drawing.Point(330, 17)
		Me.CbxProgrammeFilternNach.Name = "CbxProgrammeFilternNach"
		Me.CbxProgrammeFilternNach.Size = New System.Drawing.Size(110, 22)
		Me.CbxProgrammeFilternNach.TabIndex = 33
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
		Me.tabsEinstellungen.Controls.Add(Me.TabAddOns)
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
		Me.grpEinzellauf.Controls.Add(Me.LblConfirmMeasSingle)
		Me.grpEinzellauf.Controls.Add(Me.chkBestaetigungBeiPPStartManuellOhneBestaetigungEinfachlauf)
		Me.grpEinzellauf.Controls.Add(Me.chkActivateLastStatus)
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
		'chkActivateLastStatus
		'
		Me.chkActivateLastStatus.AutoSize = True
		Me.chkActivateLastStatus.Enabled = False
		Me.chkActivateLastStatus.Location = New System.Drawing.Point(31, 340)
		Me.chkActivateLastStatus.Name = "chkActivateLastStatus"
		Me.chkActivateLastStatus.Size = New System.Drawing.Size(120, 18)
		Me.chkActivateLastStatus.TabIndex = 27
		Me.chkActivateLastStatus.Text = "ActivateLastStatus_"
		Me.chkActivateLastStatus.UseVisualStyleBackColor = True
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
		'LblConfirmMeasSingle
		'
		Me.LblConfirmMeasSingle.Location = New System.Drawing.Point(338, 19)
		Me.LblConfirmMeasSingle.Name = "LblConfirmMeasSingle"
		Me.LblConfirmMeasSingle.Size = New System.Drawing.Size(300, 18)
		Me.LblConfirmMeasSingle.TabIndex = 28
		Me.LblConfirmMeasSingle.Text = "Programmstart ohne Bestätigung"
		'
		'chkBestaetigungBeiPPStartManuellOhneBestaetigungEinfachlauf
		'
		Me.chkBestaetigungBeiPPStartManuellOhneBestaetigungEinfachlauf.Location = New System.Drawing.Point(338, 43)
		Me.chkBestaetigungBeiPPStartManuellOhneBestaetigungEinfachlauf.Name = "chkBestaetigungBeiPPStartManuellOhneBestaetigungEinfachlauf"
		Me.chkBestaetigungBeiPPStartManuellOhneBestaetigungEinfachlauf.Size = New System.Drawing.Size(300, 18)
		Me.chkBestaetigungBeiPPStartManuellOhneBestaetigungEinfachlauf.TabIndex = 29
		Me.chkBestaetigungBeiPPStartManuellOhneBestaetigungEinfachlauf.Text = "Programmstart manuell ohne Bestätigung"
		Me.chkBestaetigungBeiPPStartManuellOhneBestaetigungEinfachlauf.UseVisualStyleBackColor = True
		'
		'grb_LaufEinzell
		'
		Me.grb_LaufEinzell.Controls.Add(Me.anz_AbgeschlossenMasseOOTEinzell)
		Me.grb_LaufEinzell.Controls.Add(Me.lbl_PPMessungAbgeschlossenMasseOOTEinzell)
		Me.grb_LaufEinzell.Controls.Add(Me.lbl_PPMessungAbgeschlossenEinzell)
		Me.grb_LaufEinzell.Controls.Add(Me.anz_AbgeschlossenEinzell)
		Me.grb_LaufEinzell.Controls.Add(Me.anz_AbgeschlossenMasseCritEinzel)
		Me.grb_LaufEinzell.Controls.Add(Me.lbl_PPMessungAbgeschlossenMasseCritEinzel)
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
		'anz_AbgeschlossenMasseCritEinzel
		'
		Me.anz_AbgeschlossenMasseCritEinzel.Anchor = System.Windows.Forms.AnchorStyles.Top
		Me.anz_AbgeschlossenMasseCritEinzel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.anz_AbgeschlossenMasseCritEinzel.Location = New System.Drawing.Point(691, 68)
		Me.anz_AbgeschlossenMasseCritEinzel.Name = "anz_AbgeschlossenMasseCritEinzel"
		Me.anz_AbgeschlossenMasseCritEinzel.Size = New System.Drawing.Size(63, 33)
		Me.anz_AbgeschlossenMasseCritEinzel.TabIndex = 16
		Me.anz_AbgeschlossenMasseCritEinzel.TabStop = False
		'
		'lbl_PPMessungAbgeschlossenMasseCritEinzel
		'
		Me.lbl_PPMessungAbgeschlossenMasseCritEinzel.Anchor = System.Windows.Forms.AnchorStyles.Top
		Me.lbl_PPMessungAbgeschlossenMasseCritEinzel.Location = New System.Drawing.Point(555, 68)
		Me.lbl_PPMessungAbgeschlossenMasseCritEinzel.Name = "lbl_PPMessungAbgeschlossenMasseCritEinzel"
		Me.lbl_PPMessungAbgeschlossenMasseCritEinzel.Size = New System.Drawing.Size(131, 33)
		Me.lbl_PPMessungAbgeschlossenMasseCritEinzel.TabIndex = 15
		Me.lbl_PPMessungAbgeschlossenMasseCritEinzel.Text = "Messung kritisch"
		Me.lbl_PPMessungAbgeschlossenMasseCritEinzel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'tabMehrfachlauf
		'
		Me.tabMehrfachlauf.BackColor = System.Drawing.Color.Silver
		Me.tabMehrfachlauf.Controls.Add(Me.grpMehrfachlauf)
		Me.tabMehrfachlauf.Controls.Add(Me.ChkMsgMoveWristMulti)
		Me.tabMehrfachlauf.Controls.Add(Me.LblAttentionMoveWristMulti)
		Me.tabMehrfachlauf.Controls.Add(Me.Chk_OriginAfterAbortMulti)
		Me.tabMehrfachlauf.Controls.Add(Me.GrpAvailableClosingOptionsMulti)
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
		'ChkMsgMoveWristMulti
		'
		Me.ChkMsgMoveWristMulti.AutoSize = True
		Me.ChkMsgMoveWristMulti.Location = New System.Drawing.Point(12, 468)
		Me.ChkMsgMoveWristMulti.Name = "ChkMsgMoveWristMulti"
		Me.ChkMsgMoveWristMulti.Size = New System.Drawing.Size(120, 18)
		Me.ChkMsgMoveWristMulti.TabIndex = 20
		Me.ChkMsgMoveWristMulti.Text = "MsgMoveWrist_"
		Me.ChkMsgMoveWristMulti.UseVisualStyleBackColor = True
		'
		'LblAttentionMoveWristMulti
		'
		Me.LblAttentionMoveWristMulti.AutoSize = True
		Me.LblAttentionMoveWristMulti.Visible = False
		Me.LblAttentionMoveWristMulti.Location = New System.Drawing.Point(200, 469)
		Me.LblAttentionMoveWristMulti.Name = "LblAttentionMoveWristMulti"
		Me.LblAttentionMoveWristMulti.Size = New System.Drawing.Size(60, 14)
		Me.LblAttentionMoveWristMulti.TabIndex = 21
		Me.LblAttentionMoveWristMulti.Text = "Attention_"
		'
		'Chk_OriginAfterAbortMulti
		'
		Me.Chk_OriginAfterAbortMulti.AutoSize = True
		Me.Chk_OriginAfterAbortMulti.Location = New System.Drawing.Point(12, 490)
		Me.Chk_OriginAfterAbortMulti.Name = "Chk_OriginAfterAbortMulti"
		Me.Chk_OriginAfterAbortMulti.Size = New System.Drawing.Size(120, 18)
		Me.Chk_OriginAfterAbortMulti.TabIndex = 22
		Me.Chk_OriginAfterAbortMulti.Text = "OriginAfterAbort_"
		Me.Chk_OriginAfterAbortMulti.UseVisualStyleBackColor = True
		'
		'GrpAvailableClosingOptionsMulti
		'
		Me.GrpAvailableClosingOptionsMulti.Controls.Add(Me.ChkRestartMulti)
		Me.GrpAvailableClosingOptionsMulti.Controls.Add(Me.ChkNextMrMulti)
		Me.GrpAvailableClosingOptionsMulti.Controls.Add(Me.ChkAbortMulti)
		Me.GrpAvailableClosingOptionsMulti.Location = New System.Drawing.Point(466, 462)
		Me.GrpAvailableClosingOptionsMulti.Name = "GrpAvailableClosingOptionsMulti"
		Me.GrpAvailableClosingOptionsMulti.Size = New System.Drawing.Size(452, 48)
		Me.GrpAvailableClosingOptionsMulti.TabIndex = 23
		Me.GrpAvailableClosingOptionsMulti.Text = "AvailableClosingOptions_"
		Me.GrpAvailableClosingOptionsMulti.TabStop = False
		'
		'ChkRestartMulti
		'
		Me.ChkRestartMulti.AutoSize = True
		Me.ChkRestartMulti.Checked = True
		Me.ChkRestartMulti.CheckState = System.Windows.Forms.CheckState.Checked
		Me.ChkRestartMulti.Location = New System.Drawing.Point(6, 20)
		Me.ChkRestartMulti.Name = "ChkRestartMulti"
		Me.ChkRestartMulti.Size = New System.Drawing.Size(80, 18)
		Me.ChkRestartMulti.TabIndex = 0
		Me.ChkRestartMulti.Text = "Restart_"
		Me.ChkRestartMulti.UseVisualStyleBackColor = True
		'
		'ChkNextMrMulti
		'
		Me.ChkNextMrMulti.AutoSize = True
		Me.ChkNextMrMulti.Checked = True
		Me.ChkNextMrMulti.CheckState = System.Windows.Forms.CheckState.Checked
		Me.ChkNextMrMulti.Location = New System.Drawing.Point(150, 20)
		Me.ChkNextMrMulti.Name = "ChkNextMrMulti"
		Me.ChkNextMrMulti.Size = New System.Drawing.Size(80, 18)
		Me.ChkNextMrMulti.TabIndex = 1
		Me.ChkNextMrMulti.Text = "NextMr_"
		Me.ChkNextMrMulti.UseVisualStyleBackColor = True
		'
		'ChkAbortMulti
		'
		Me.ChkAbortMulti.AutoSize = True
		Me.ChkAbortMulti.Checked = True
		Me.ChkAbortMulti.CheckState = System.Windows.Forms.CheckState.Checked
		Me.ChkAbortMulti.Location = New System.Drawing.Point(300, 20)
		Me.ChkAbortMulti.Name = "ChkAbortMulti"
		Me.ChkAbortMulti.Size = New System.Drawing.Size(80, 18)
		Me.ChkAbortMulti.TabIndex = 2
		Me.ChkAbortMulti.Text = "Abort_"
		Me.ChkAbortMulti.UseVisualStyleBackColor = True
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
		Me.grpPalettenlauf.Controls.Add(Me.LblConfirmMeasPallet)
		Me.grpPalettenlauf.Controls.Add(Me.chk_BestaetigungBeiPPStartManuellOhneBestaetigungPalettenlauf)
		Me.grpPalettenlauf.Controls.Add(Me.ChkLoadDefaultValPallet)
		Me.grpPalettenlauf.Controls.Add(Me.Chk_ShowClampingNumber)
		Me.grpPalettenlauf.Controls.Add(Me.Chk_OriginAfterAbortPallet)
		Me.grpPalettenlauf.Controls.Add(Me.ChkMsgMoveWristPallet)
		Me.grpPalettenlauf.Controls.Add(Me.LblAttentionMoveWristPallet)
		Me.grpPalettenlauf.Controls.Add(Me.GrpAvailableClosingOptionsPallet)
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
		'LblConfirmMeasPallet
		'
		Me.LblConfirmMeasPallet.Location = New System.Drawing.Point(466, 19)
		Me.LblConfirmMeasPallet.Name = "LblConfirmMeasPallet"
		Me.LblConfirmMeasPallet.Size = New System.Drawing.Size(444, 18)
		Me.LblConfirmMeasPallet.TabIndex = 33
		Me.LblConfirmMeasPallet.Text = "Programmstart ohne Bestätigung"
		'
		'chk_BestaetigungBeiPPStartManuellOhneBestaetigungPalettenlauf
		'
		Me.chk_BestaetigungBeiPPStartManuellOhneBestaetigungPalettenlauf.Location = New System.Drawing.Point(466, 43)
		Me.chk_BestaetigungBeiPPStartManuellOhneBestaetigungPalettenlauf.Name = "chk_BestaetigungBeiPPStartManuellOhneBestaetigungPalettenlauf"
		Me.chk_BestaetigungBeiPPStartManuellOhneBestaetigungPalettenlauf.Size = New System.Drawing.Size(444, 18)
		Me.chk_BestaetigungBeiPPStartManuellOhneBestaetigungPalettenlauf.TabIndex = 34
		Me.chk_BestaetigungBeiPPStartManuellOhneBestaetigungPalettenlauf.Text = "Programmstart manuell ohne Bestätigung"
		Me.chk_BestaetigungBeiPPStartManuellOhneBestaetigungPalettenlauf.UseVisualStyleBackColor = True
		'
		'ChkLoadDefaultValPallet
		'
		Me.ChkLoadDefaultValPallet.Location = New System.Drawing.Point(6, 245)
		Me.ChkLoadDefaultValPallet.Name = "ChkLoadDefaultValPallet"
		Me.ChkLoadDefaultValPallet.Size = New System.Drawing.Size(444, 18)
		Me.ChkLoadDefaultValPallet.TabIndex = 35
		Me.ChkLoadDefaultValPallet.Text = "LoadDefaultValues_"
		Me.ChkLoadDefaultValPallet.UseVisualStyleBackColor = True
		'
		'Chk_ShowClampingNumber
		'
		Me.Chk_ShowClampingNumber.Location = New System.Drawing.Point(6, 269)
		Me.Chk_ShowClampingNumber.Name = "Chk_ShowClampingNumber"
		Me.Chk_ShowClampingNumber.Size = New System.Drawing.Size(444, 18)
		Me.Chk_ShowClampingNumber.TabIndex = 36
		Me.Chk_ShowClampingNumber.Text = "ShowClampingNumber_"
		Me.Chk_ShowClampingNumber.UseVisualStyleBackColor = True
		'
		'Chk_OriginAfterAbortPallet
		'
		Me.Chk_OriginAfterAbortPallet.Location = New System.Drawing.Point(6, 293)
		Me.Chk_OriginAfterAbortPallet.Name = "Chk_OriginAfterAbortPallet"
		Me.Chk_OriginAfterAbortPallet.Size = New System.Drawing.Size(444, 18)
		Me.Chk_OriginAfterAbortPallet.TabIndex = 37
		Me.Chk_OriginAfterAbortPallet.Text = "OriginAfterAbort_"
		Me.Chk_OriginAfterAbortPallet.UseVisualStyleBackColor = True
		'
		'ChkMsgMoveWristPallet
		'
		Me.ChkMsgMoveWristPallet.AutoSize = True
		Me.ChkMsgMoveWristPallet.Location = New System.Drawing.Point(6, 317)
		Me.ChkMsgMoveWristPallet.Name = "ChkMsgMoveWristPallet"
		Me.ChkMsgMoveWristPallet.Size = New System.Drawing.Size(120, 18)
		Me.ChkMsgMoveWristPallet.TabIndex = 38
		Me.ChkMsgMoveWristPallet.Text = "MsgMoveWrist_"
		Me.ChkMsgMoveWristPallet.UseVisualStyleBackColor = True
		'
		'LblAttentionMoveWristPallet
		'
		Me.LblAttentionMoveWristPallet.AutoSize = True
		Me.LblAttentionMoveWristPallet.Visible = False
		Me.LblAttentionMoveWristPallet.Location = New System.Drawing.Point(200, 318)
		Me.LblAttentionMoveWristPallet.Name = "LblAttentionMoveWristPallet"
		Me.LblAttentionMoveWristPallet.Size = New System.Drawing.Size(60, 14)
		Me.LblAttentionMoveWristPallet.TabIndex = 39
		Me.LblAttentionMoveWristPallet.Text = "Attention_"
		'
		'GrpAvailableClosingOptionsPallet
		'
		Me.GrpAvailableClosingOptionsPallet.Controls.Add(Me.ChkRestartPallet)
		Me.GrpAvailableClosingOptionsPallet.Controls.Add(Me.ChkNextMrPallet)
		Me.GrpAvailableClosingOptionsPallet.Controls.Add(Me.ChkAbortPallet)
		Me.GrpAvailableClosingOptionsPallet.Location = New System.Drawing.Point(6, 341)
		Me.GrpAvailableClosingOptionsPallet.Name = "GrpAvailableClosingOptionsPallet"
		Me.GrpAvailableClosingOptionsPallet.Size = New System.Drawing.Size(912, 50)
		Me.GrpAvailableClosingOptionsPallet.TabIndex = 40
		Me.GrpAvailableClosingOptionsPallet.Text = "AvailableClosingOptions_"
		Me.GrpAvailableClosingOptionsPallet.TabStop = False
		'
		'ChkRestartPallet
		'
		Me.ChkRestartPallet.AutoSize = True
		Me.ChkRestartPallet.Checked = True
		Me.ChkRestartPallet.CheckState = System.Windows.Forms.CheckState.Checked
		Me.ChkRestartPallet.Location = New System.Drawing.Point(19, 20)
		Me.ChkRestartPallet.Name = "ChkRestartPallet"
		Me.ChkRestartPallet.Size = New System.Drawing.Size(80, 18)
		Me.ChkRestartPallet.TabIndex = 0
		Me.ChkRestartPallet.Text = "Restart_"
		Me.ChkRestartPallet.UseVisualStyleBackColor = True
		'
		'ChkNextMrPallet
		'
		Me.ChkNextMrPallet.AutoSize = True
		Me.ChkNextMrPallet.Checked = True
		Me.ChkNextMrPallet.CheckState = System.Windows.Forms.CheckState.Checked
		Me.ChkNextMrPallet.Location = New System.Drawing.Point(250, 20)
		Me.ChkNextMrPallet.Name = "ChkNextMrPallet"
		Me.ChkNextMrPallet.Size = New System.Drawing.Size(80, 18)
		Me.ChkNextMrPallet.TabIndex = 1
		Me.ChkNextMrPallet.Text = "NextMr_"
		Me.ChkNextMrPallet.UseVisualStyleBackColor = True
		'
		'ChkAbortPallet
		'
		Me.ChkAbortPallet.AutoSize = True
		Me.ChkAbortPallet.Checked = True
		Me.ChkAbortPallet.CheckState = System.Windows.Forms.CheckState.Checked
		Me.ChkAbortPallet.Location = New System.Drawing.Point(480, 20)
		Me.ChkAbortPallet.Name = "ChkAbortPallet"
		Me.ChkAbortPallet.Size = New System.Drawing.Size(80, 18)
		Me.ChkAbortPallet.TabIndex = 2
		Me.ChkAbortPallet.Text = "Abort_"
		Me.ChkAbortPallet.UseVisualStyleBackColor = True
		'
		'TabAddOns
		'
		Me.TabAddOns.BackColor = System.Drawing.Color.Silver
		Me.TabAddOns.Controls.Add(Me.GrpUseAddOns)
		Me.TabAddOns.Controls.Add(Me.chkAplicationRun)
		Me.TabAddOns.Controls.Add(Me.butApplikationPfadSetzen)
		Me.TabAddOns.Controls.Add(Me.lblAplicationFullName)
		Me.TabAddOns.Location = New System.Drawing.Point(4, 23)
		Me.TabAddOns.Name = "TabAddOns"
		Me.TabAddOns.Padding = New System.Windows.Forms.Padding(3)
		Me.TabAddOns.Size = New System.Drawing.Size(933, 514)
		Me.TabAddOns.TabIndex = 4
		Me.TabAddOns.Text = "AddOns"
		'
		'GrpUseAddOns
		'
		Me.GrpUseAddOns.Controls.Add(Me.chkUseAddOnStartOfOperatorInterface)
		Me.GrpUseAddOns.Controls.Add(Me.dgvUseAddOnStartOfOperatorInterface)
		Me.GrpUseAddOns.Controls.Add(Me.chkUseAddOnBeforeProgramStart)
		Me.GrpUseAddOns.Controls.Add(Me.dgvUseAddOnBeforeProgramStart)
		Me.GrpUseAddOns.Controls.Add(Me.chkUseAddOnBeforeProgramClose)
		Me.GrpUseAddOns.Controls.Add(Me.dgvUseAddOnBeforeProgramClose)
		Me.GrpUseAddOns.Controls.Add(Me.chkUseAddOnIfProgramClosed)
		Me.GrpUseAddOns.Controls.Add(Me.dgvUseAddOnIfProgramClosed)
		Me.GrpUseAddOns.Controls.Add(Me.chkUseAddOnAfterReceivedDataFromBarCodeReader)
		Me.GrpUseAddOns.Controls.Add(Me.dgvUseAddOnAfterReceivedDataFromBarCodeReader)
		Me.GrpUseAddOns.Controls.Add(Me.chkUseAddOnAfterReceivedDataFromBarCodeReaderForTheTextBox)
		Me.GrpUseAddOns.Controls.Add(Me.dgvUseAddOnAfterReceivedDataFromBarCodeReaderForTheTextBox)
		Me.GrpUseAddOns.Controls.Add(Me.chkUseAddOnAfterCreatingFileForSettingsByPalletRun)
		Me.GrpUseAddOns.Controls.Add(Me.dgvUseAddOnAfterCreatingFileForSettingsByPalletRun)
		Me.GrpUseAddOns.Controls.Add(Me.chkUseAddOnAfterPartProgramWasOpen)
		Me.GrpUseAddOns.Controls.Add(Me.dgvUseAddOnAfterPartProgramWasOpen)
		Me.GrpUseAddOns.Controls.Add(Me.ChkUseAddOnAfterClosingOfPictureForm)
		Me.GrpUseAddOns.Controls.Add(Me.DgvUseAddOnAfterClosingOfPictureForm)
		Me.GrpUseAddOns.Location = New System.Drawing.Point(6, 6)
		Me.GrpUseAddOns.Name = "GrpUseAddOns"
		Me.GrpUseAddOns.Size = New System.Drawing.Size(921, 460)
		Me.GrpUseAddOns.TabIndex = 0
		Me.GrpUseAddOns.TabStop = False
		Me.GrpUseAddOns.Text = "AddOns"
		'
		'chkUseAddOnStartOfOperatorInterface
		'
		Me.chkUseAddOnStartOfOperatorInterface.Location = New System.Drawing.Point(6, 19)
		Me.chkUseAddOnStartOfOperatorInterface.Name = "chkUseAddOnStartOfOperatorInterface"
		Me.chkUseAddOnStartOfOperatorInterface.Size = New System.Drawing.Size(297, 18)
		Me.chkUseAddOnStartOfOperatorInterface.TabIndex = 1
		Me.chkUseAddOnStartOfOperatorInterface.Text = "StartOfOperatorInterface_"
		Me.chkUseAddOnStartOfOperatorInterface.UseVisualStyleBackColor = True
		'
		'dgvUseAddOnStartOfOperatorInterface
		'
		Me.dgvUseAddOnStartOfOperatorInterface.AllowUserToAddRows = False
		Me.dgvUseAddOnStartOfOperatorInterface.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
		Me.dgvUseAddOnStartOfOperatorInterface.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn7})
		Me.dgvUseAddOnStartOfOperatorInterface.Location = New System.Drawing.Point(6, 41)
		Me.dgvUseAddOnStartOfOperatorInterface.Name = "dgvUseAddOnStartOfOperatorInterface"
		Me.dgvUseAddOnStartOfOperatorInterface.Size = New System.Drawing.Size(297, 120)
		Me.dgvUseAddOnStartOfOperatorInterface.TabIndex = 2
		'
		'DataGridViewTextBoxColumn7
		'
		Me.DataGridViewTextBoxColumn7.HeaderText = "AddOn"
		Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
		'
		'chkUseAddOnBeforeProgramStart
		'
		Me.chkUseAddOnBeforeProgramStart.Location = New System.Drawing.Point(312, 19)
		Me.chkUseAddOnBeforeProgramStart.Name = "chkUseAddOnBeforeProgramStart"
		Me.chkUseAddOnBeforeProgramStart.Size = New System.Drawing.Size(297, 18)
		Me.chkUseAddOnBeforeProgramStart.TabIndex = 3
		Me.chkUseAddOnBeforeProgramStart.Text = "BeforeProgramStart_"
		Me.chkUseAddOnBeforeProgramStart.UseVisualStyleBackColor = True
		'
		'dgvUseAddOnBeforeProgramStart
		'
		Me.dgvUseAddOnBeforeProgramStart.AllowUserToAddRows = False
		Me.dgvUseAddOnBeforeProgramStart.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
		Me.dgvUseAddOnBeforeProgramStart.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn3})
		Me.dgvUseAddOnBeforeProgramStart.Location = New System.Drawing.Point(312, 41)
		Me.dgvUseAddOnBeforeProgramStart.Name = "dgvUseAddOnBeforeProgramStart"
		Me.dgvUseAddOnBeforeProgramStart.Size = New System.Drawing.Size(297, 120)
		Me.dgvUseAddOnBeforeProgramStart.TabIndex = 4
		'
		'DataGridViewTextBoxColumn3
		'
		Me.DataGridViewTextBoxColumn3.HeaderText = "AddOn"
		Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
		'
		'chkUseAddOnBeforeProgramClose
		'
		Me.chkUseAddOnBeforeProgramClose.Location = New System.Drawing.Point(618, 19)
		Me.chkUseAddOnBeforeProgramClose.Name = "chkUseAddOnBeforeProgramClose"
		Me.chkUseAddOnBeforeProgramClose.Size = New System.Drawing.Size(297, 18)
		Me.chkUseAddOnBeforeProgramClose.TabIndex = 5
		Me.chkUseAddOnBeforeProgramClose.Text = "BeforeProgramClose_"
		Me.chkUseAddOnBeforeProgramClose.UseVisualStyleBackColor = True
		'
		'dgvUseAddOnBeforeProgramClose
		'
		Me.dgvUseAddOnBeforeProgramClose.AllowUserToAddRows = False
		Me.dgvUseAddOnBeforeProgramClose.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
		Me.dgvUseAddOnBeforeProgramClose.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn4})
		Me.dgvUseAddOnBeforeProgramClose.Location = New System.Drawing.Point(618, 41)
		Me.dgvUseAddOnBeforeProgramClose.Name = "dgvUseAddOnBeforeProgramClose"
		Me.dgvUseAddOnBeforeProgramClose.Size = New System.Drawing.Size(297, 120)
		Me.dgvUseAddOnBeforeProgramClose.TabIndex = 6
		'
		'DataGridViewTextBoxColumn4
		'
		Me.DataGridViewTextBoxColumn4.HeaderText = "AddOn"
		Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
		'
		'chkUseAddOnIfProgramClosed
		'
		Me.chkUseAddOnIfProgramClosed.Location = New System.Drawing.Point(6, 166)
		Me.chkUseAddOnIfProgramClosed.Name = "chkUseAddOnIfProgramClosed"
		Me.chkUseAddOnIfProgramClosed.Size = New System.Drawing.Size(297, 18)
		Me.chkUseAddOnIfProgramClosed.TabIndex = 7
		Me.chkUseAddOnIfProgramClosed.Text = "IfProgramClosed_"
		Me.chkUseAddOnIfProgramClosed.UseVisualStyleBackColor = True
		'
		'dgvUseAddOnIfProgramClosed
		'
		Me.dgvUseAddOnIfProgramClosed.AllowUserToAddRows = False
		Me.dgvUseAddOnIfProgramClosed.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
		Me.dgvUseAddOnIfProgramClosed.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn5})
		Me.dgvUseAddOnIfProgramClosed.Location = New System.Drawing.Point(6, 188)
		Me.dgvUseAddOnIfProgramClosed.Name = "dgvUseAddOnIfProgramClosed"
		Me.dgvUseAddOnIfProgramClosed.Size = New System.Drawing.Size(297, 120)
		Me.dgvUseAddOnIfProgramClosed.TabIndex = 8
		'
		'DataGridViewTextBoxColumn5
		'
		Me.DataGridViewTextBoxColumn5.HeaderText = "AddOn"
		Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
		'
		'chkUseAddOnAfterReceivedDataFromBarCodeReader
		'
		Me.chkUseAddOnAfterReceivedDataFromBarCodeReader.Location = New System.Drawing.Point(312, 166)
		Me.chkUseAddOnAfterReceivedDataFromBarCodeReader.Name = "chkUseAddOnAfterReceivedDataFromBarCodeReader"
		Me.chkUseAddOnAfterReceivedDataFromBarCodeReader.Size = New System.Drawing.Size(297, 18)
		Me.chkUseAddOnAfterReceivedDataFromBarCodeReader.TabIndex = 9
		Me.chkUseAddOnAfterReceivedDataFromBarCodeReader.Text = "AfterReceivedDataFromBarCodeReader_"
		Me.chkUseAddOnAfterReceivedDataFromBarCodeReader.UseVisualStyleBackColor = True
		'
		'dgvUseAddOnAfterReceivedDataFromBarCodeReader
		'
		Me.dgvUseAddOnAfterReceivedDataFromBarCodeReader.AllowUserToAddRows = False
		Me.dgvUseAddOnAfterReceivedDataFromBarCodeReader.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
		Me.dgvUseAddOnAfterReceivedDataFromBarCodeReader.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1})
		Me.dgvUseAddOnAfterReceivedDataFromBarCodeReader.Location = New System.Drawing.Point(312, 188)
		Me.dgvUseAddOnAfterReceivedDataFromBarCodeReader.Name = "dgvUseAddOnAfterReceivedDataFromBarCodeReader"
		Me.dgvUseAddOnAfterReceivedDataFromBarCodeReader.Size = New System.Drawing.Size(297, 120)
		Me.dgvUseAddOnAfterReceivedDataFromBarCodeReader.TabIndex = 10
		'
		'DataGridViewTextBoxColumn1
		'
		Me.DataGridViewTextBoxColumn1.HeaderText = "AddOn"
		Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
		'
		'chkUseAddOnAfterReceivedDataFromBarCodeReaderForTheTextBox
		'
		Me.chkUseAddOnAfterReceivedDataFromBarCodeReaderForTheTextBox.Location = New System.Drawing.Point(618, 166)
		Me.chkUseAddOnAfterReceivedDataFromBarCodeReaderForTheTextBox.Name = "chkUseAddOnAfterReceivedDataFromBarCodeReaderForTheTextBox"
		Me.chkUseAddOnAfterReceivedDataFromBarCodeReaderForTheTextBox.Size = New System.Drawing.Size(297, 18)
		Me.chkUseAddOnAfterReceivedDataFromBarCodeReaderForTheTextBox.TabIndex = 11
		Me.chkUseAddOnAfterReceivedDataFromBarCodeReaderForTheTextBox.Text = "AfterReceivedDataFromBarCodeReaderForTheTextBox_"
		Me.chkUseAddOnAfterReceivedDataFromBarCodeReaderForTheTextBox.UseVisualStyleBackColor = True
		'
		'dgvUseAddOnAfterReceivedDataFromBarCodeReaderForTheTextBox
		'
		Me.dgvUseAddOnAfterReceivedDataFromBarCodeReaderForTheTextBox.AllowUserToAddRows = False
		Me.dgvUseAddOnAfterReceivedDataFromBarCodeReaderForTheTextBox.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
		Me.dgvUseAddOnAfterReceivedDataFromBarCodeReaderForTheTextBox.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn2})
		Me.dgvUseAddOnAfterReceivedDataFromBarCodeReaderForTheTextBox.Location = New System.Drawing.Point(618, 188)
		Me.dgvUseAddOnAfterReceivedDataFromBarCodeReaderForTheTextBox.Name = "dgvUseAddOnAfterReceivedDataFromBarCodeReaderForTheTextBox"
		Me.dgvUseAddOnAfterReceivedDataFromBarCodeReaderForTheTextBox.Size = New System.Drawing.Size(297, 120)
		Me.dgvUseAddOnAfterReceivedDataFromBarCodeReaderForTheTextBox.TabIndex = 12
		'
		'DataGridViewTextBoxColumn2
		'
		Me.DataGridViewTextBoxColumn2.HeaderText = "AddOn"
		Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
		'
		'chkUseAddOnAfterCreatingFileForSettingsByPalletRun
		'
		Me.chkUseAddOnAfterCreatingFileForSettingsByPalletRun.Location = New System.Drawing.Point(6, 313)
		Me.chkUseAddOnAfterCreatingFileForSettingsByPalletRun.Name = "chkUseAddOnAfterCreatingFileForSettingsByPalletRun"
		Me.chkUseAddOnAfterCreatingFileForSettingsByPalletRun.Size = New System.Drawing.Size(297, 18)
		Me.chkUseAddOnAfterCreatingFileForSettingsByPalletRun.TabIndex = 13
		Me.chkUseAddOnAfterCreatingFileForSettingsByPalletRun.Text = "AfterCreatingFileForSettingsByPalletRun_"
		Me.chkUseAddOnAfterCreatingFileForSettingsByPalletRun.UseVisualStyleBackColor = True
		'
		'dgvUseAddOnAfterCreatingFileForSettingsByPalletRun
		'
		Me.dgvUseAddOnAfterCreatingFileForSettingsByPalletRun.AllowUserToAddRows = False
		Me.dgvUseAddOnAfterCreatingFileForSettingsByPalletRun.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
		Me.dgvUseAddOnAfterCreatingFileForSettingsByPalletRun.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn6})
		Me.dgvUseAddOnAfterCreatingFileForSettingsByPalletRun.Location = New System.Drawing.Point(6, 335)
		Me.dgvUseAddOnAfterCreatingFileForSettingsByPalletRun.Name = "dgvUseAddOnAfterCreatingFileForSettingsByPalletRun"
		Me.dgvUseAddOnAfterCreatingFileForSettingsByPalletRun.Size = New System.Drawing.Size(297, 120)
		Me.dgvUseAddOnAfterCreatingFileForSettingsByPalletRun.TabIndex = 14
		'
		'DataGridViewTextBoxColumn6
		'
		Me.DataGridViewTextBoxColumn6.HeaderText = "AddOn"
		Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
		'
		'chkUseAddOnAfterPartProgramWasOpen
		'
		Me.chkUseAddOnAfterPartProgramWasOpen.Location = New System.Drawing.Point(312, 313)
		Me.chkUseAddOnAfterPartProgramWasOpen.Name = "chkUseAddOnAfterPartProgramWasOpen"
		Me.chkUseAddOnAfterPartProgramWasOpen.Size = New System.Drawing.Size(297, 18)
		Me.chkUseAddOnAfterPartProgramWasOpen.TabIndex = 15
		Me.chkUseAddOnAfterPartProgramWasOpen.Text = "AfterPartProgramWasOpen_"
		Me.chkUseAddOnAfterPartProgramWasOpen.UseVisualStyleBackColor = True
		'
		'dgvUseAddOnAfterPartProgramWasOpen
		'
		Me.dgvUseAddOnAfterPartProgramWasOpen.AllowUserToAddRows = False
		Me.dgvUseAddOnAfterPartProgramWasOpen.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
		Me.dgvUseAddOnAfterPartProgramWasOpen.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn8})
		Me.dgvUseAddOnAfterPartProgramWasOpen.Location = New System.Drawing.Point(312, 335)
		Me.dgvUseAddOnAfterPartProgramWasOpen.Name = "dgvUseAddOnAfterPartProgramWasOpen"
		Me.dgvUseAddOnAfterPartProgramWasOpen.Size = New System.Drawing.Size(297, 120)
		Me.dgvUseAddOnAfterPartProgramWasOpen.TabIndex = 16
		'
		'DataGridViewTextBoxColumn8
		'
		Me.DataGridViewTextBoxColumn8.HeaderText = "AddOn"
		Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
		'
		'ChkUseAddOnAfterClosingOfPictureForm
		'
		Me.ChkUseAddOnAfterClosingOfPictureForm.Location = New System.Drawing.Point(618, 313)
		Me.ChkUseAddOnAfterClosingOfPictureForm.Name = "ChkUseAddOnAfterClosingOfPictureForm"
		Me.ChkUseAddOnAfterClosingOfPictureForm.Size = New System.Drawing.Size(297, 18)
		Me.ChkUseAddOnAfterClosingOfPictureForm.TabIndex = 17
		Me.ChkUseAddOnAfterClosingOfPictureForm.Text = "AfterClosingOfPictureForm_"
		Me.ChkUseAddOnAfterClosingOfPictureForm.UseVisualStyleBackColor = True
		'
		'DgvUseAddOnAfterClosingOfPictureForm
		'
		Me.DgvUseAddOnAfterClosingOfPictureForm.AllowUserToAddRows = False
		Me.DgvUseAddOnAfterClosingOfPictureForm.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
		Me.DgvUseAddOnAfterClosingOfPictureForm.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn9})
		Me.DgvUseAddOnAfterClosingOfPictureForm.Location = New System.Drawing.Point(618, 335)
		Me.DgvUseAddOnAfterClosingOfPictureForm.Name = "DgvUseAddOnAfterClosingOfPictureForm"
		Me.DgvUseAddOnAfterClosingOfPictureForm.Size = New System.Drawing.Size(297, 120)
		Me.DgvUseAddOnAfterClosingOfPictureForm.TabIndex = 18
		'
		'DataGridViewTextBoxColumn9
		'
		Me.DataGridViewTextBoxColumn9.HeaderText = "AddOn"
		Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
		'
		'chkAplicationRun
		'
		Me.chkAplicationRun.AutoSize = True
		Me.chkAplicationRun.Location = New System.Drawing.Point(12, 476)
		Me.chkAplicationRun.Name = "chkAplicationRun"
		Me.chkAplicationRun.Size = New System.Drawing.Size(120, 18)
		Me.chkAplicationRun.TabIndex = 1
		Me.chkAplicationRun.Text = "AplicationRun_"
		Me.chkAplicationRun.UseVisualStyleBackColor = True
		'
		'butApplikationPfadSetzen
		'
		Me.butApplikationPfadSetzen.Enabled = False
		Me.butApplikationPfadSetzen.Location = New System.Drawing.Point(250, 470)
		Me.butApplikationPfadSetzen.Name = "butApplikationPfadSetzen"
		Me.butApplikationPfadSetzen.Size = New System.Drawing.Size(143, 29)
		Me.butApplikationPfadSetzen.TabIndex = 2
		Me.butApplikationPfadSetzen.Text = "ApplikationPfadSetzen_"
		Me.butApplikationPfadSetzen.UseVisualStyleBackColor = True
		'
		'lblAplicationFullName
		'
		Me.lblAplicationFullName.AutoSize = True
		Me.lblAplicationFullName.Enabled = False
		Me.lblAplicationFullName.Location = New System.Drawing.Point(400, 478)
		Me.lblAplicationFullName.Name = "lblAplicationFullName"
		Me.lblAplicationFullName.Size = New System.Drawing.Size(16, 14)
		Me.lblAplicationFullName.TabIndex = 3
		Me.lblAplicationFullName.Text = "..."
		'
		'taskmenu
		'
		Me.taskmenu.Name = "taskmenu"
		Me.taskmenu.Size = New System.Drawing.Size(61, 4)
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
		CType(Me.anz_AbgeschlossenMasseCrit, System.ComponentModel.ISupportInitialize).EndInit()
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
		CType(Me.anz_AbgeschlossenMasseCritEinzel, System.ComponentModel.ISupportInitialize).EndInit()
		Me.tabMehrfachlauf.ResumeLayout(False)
		Me.tabMehrfachlauf.PerformLayout()
		Me.grpMehrfachlauf.ResumeLayout(False)
		Me.grpMehrfachlauf.PerformLayout()
		Me.grpVariablen.ResumeLayout(False)
		Me.grpVariablen.PerformLayout()
		Me.grpStartoptionMehrfachlauf.ResumeLayout(False)
		Me.GrpAvailableClosingOptionsMulti.ResumeLayout(False)
		Me.GrpAvailableClosingOptionsMulti.PerformLayout()
		Me.tabPalettenlauf.ResumeLayout(False)
		Me.grpPalettenlauf.ResumeLayout(False)
		Me.grpPalettenlauf.PerformLayout()
		Me.grpStartoptionPalettenlauf.ResumeLayout(False)
		Me.GrpAvailableClosingOptionsPallet.ResumeLayout(False)
		Me.GrpAvailableClosingOptionsPallet.PerformLayout()
		CType(Me.dgvUseAddOnStartOfOperatorInterface, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.dgvUseAddOnBeforeProgramStart, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.dgvUseAddOnBeforeProgramClose, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.dgvUseAddOnIfProgramClosed, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.dgvUseAddOnAfterReceivedDataFromBarCodeReader, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.dgvUseAddOnAfterReceivedDataFromBarCodeReaderForTheTextBox, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.dgvUseAddOnAfterCreatingFileForSettingsByPalletRun, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.dgvUseAddOnAfterPartProgramWasOpen, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.DgvUseAddOnAfterClosingOfPictureForm, System.ComponentModel.ISupportInitialize).EndInit()
		Me.GrpUseAddOns.ResumeLayout(False)
		Me.TabAddOns.ResumeLayout(False)
		Me.TabAddOns.PerformLayout()
		Me.ResumeLayout(False)

	End Sub
End Class
