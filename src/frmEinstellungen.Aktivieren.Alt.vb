' Loads the values held in APPSetting into this settings form's controls, decides which controls
' the user may change, and reacts to the controls that show, hide or enable other controls.
' AktiviereEinstellungen fills the form. It writes each setting into a checkbox, radio button,
' label, text box or colour panel, then locks or unlocks whole groups based on Freigabe and
' EinstellungenPasswort. The event handlers mostly change only what is shown on the form; the two
' "start a program after scanning" checkboxes also write their state straight back into
' APPSetting. Every method catches any exception and hands its stack trace to
' DebugdateiSchreibenUndSchliessen instead of rethrowing it.
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.IO

Partial Public Class frmEinstellungen
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Assignments run strictly top to bottom, and later ones win. The Freigabe/password block sets
    ''' the Enabled state of groups, and the APPEinstellungenPfadWaehlbar block further down can
    ''' overwrite part of it. Move a line only with that order in mind.
    ''' </summary>
    Public Sub AktiviereEinstellungen()
        Try

            ' The combo lists are emptied first so that calling this method again does not append
            ' the same entries twice.
            cbx_Name_1.Items.Clear()
            cbx_Name_2.Items.Clear()
            cbx_Name_3.Items.Clear()
            cbx_Name_4.Items.Clear()

            ' The program-name label and its button are enabled from the same flag that checks the
            ' box. This matches what the Click handlers at the end of the file do when the user
            ' toggles the box.
            tbxWaitTimeOnStartPCDMIS.Text = APPSetting.WaitTimeOnStartPCDMIS
            tbxShutDownCounter.Text = APPSetting.ShutDownCounter
            chkNachEinscannenImmerEinProgrammStartenEinfachlauf.Checked = APPSetting.NachEinscannenImmerEinProgrammStartenEinfachlauf
            lblStartProgrammNameEinfachlauf.Enabled = APPSetting.NachEinscannenImmerEinProgrammStartenEinfachlauf
            lblStartProgrammNameEinfachlauf.Text = APPSetting.StartProgrammNameEinfachlauf
            butProgrammSetzenEinfachlauf.Enabled = APPSetting.NachEinscannenImmerEinProgrammStartenEinfachlauf

            chkNachEinscannenImmerEinProgrammStartenPalettenlauf.Checked = APPSetting.NachEinscannenImmerEinProgrammStartenPalettenlauf
            lblStartProgrammNamePalettenlauf.Enabled = APPSetting.NachEinscannenImmerEinProgrammStartenPalettenlauf
            butProgrammSetzenPalettenlauf.Enabled = APPSetting.NachEinscannenImmerEinProgrammStartenPalettenlauf
            lblStartProgrammNamePalettenlauf.Text = APPSetting.StartProgrammNamePalettenlauf

            chkSaveCloseProgramOptionEverytime.Checked = APPSetting.SaveCloseProgramOptionEverytime

            chkStartBarcodeReadingByHand.Checked = APPSetting.StartBarcodeReadingByHand


            ' The short-report checkbox is always loaded from the setting, but the user can change
            ' it only while License.EKLizenzGueltig is True.
            cbx_KurzberichtAnzeigen.Enabled = License.EKLizenzGueltig
            cbx_KurzberichtAnzeigen.Checked = APPSetting.KurzberichtAnzeigen
            chk_Unsichtbar.Checked = APPSetting.PCDMIS_Unsichtbar
            ' The colour panels hold the chosen colours on this form. The click handlers below
            ' change only their BackColor, not APPSetting.
            anz_Markiert.BackColor = APPSetting.FarbeMessen
            anz_Demarkiert.BackColor = APPSetting.FarbeNichtMessen
            chk_APPImmerVorne.Checked = APPSetting.APPImmerVorne
            chk_BarCodeImmerWaehlbar.Checked = APPSetting.BarCodeImmerWaehlbar

            chk_APPMinimieren.Checked = APPSetting.APP_Minimieren
            chk_BildBeiBCAnzeigen.Checked = APPSetting.BildBeiBCAnzeigen

            anz_AbgeschlossenEinzell.BackColor = APPSetting.FarbeGemessen_IOEinzell
            anz_AbgeschlossenMasseOOTEinzell.BackColor = APPSetting.FarbeGemessen_NIOEinzell
            anz_Abgeschlossen.BackColor = APPSetting.FarbeGemessen_IO
            anz_AbgeschlossenMasseOOT.BackColor = APPSetting.FarbeGemessen_NIO
            anz_MessungLaeuft.BackColor = APPSetting.FarbeInMessung

            txtVerzoegerungszeitBeiBCStart.Text = APPSetting.VerzoegerungsZeitBeimBCStart
            chk_BestaetigungBeiPPStartMitBCOhneBestaetigungMehrfachlauf.Checked = APPSetting.BestaetigungBeiPPStartMitBCOhneBestaetigungMehrfachlauf
            chkBestaetigungBeiPPStartMitBCOhneBestaetigungEinfachlauf.Checked = APPSetting.BestaetigungBeiPPStartMitBCOhneBestaetigungEinfachlauf
            chk_BestaetigungBeiPPStartMitBCOhneBestaetigungPalettenlauf.Checked = APPSetting.BestaetigungBeiPPStartMitBCOhneBestaetigungPalettenlauf

            chkNachLadenVomProgrammZuVorrichtungWechseln.Checked = APPSetting.NachLadenVomProgrammZuVorrichtungWechseln
            chkZuletztVerwendeteVariablenwertFuerJedesProgrammVorschlagen.Checked = APPSetting.ZuletztVerwendeteVariablenwertFuerJedesProgrammVorschlagen
            ' Only rbtNurEinmal is assigned here. When the flag is False, nothing in this method
            ' checks rbtImmer.
            rbtNurEinmal.Checked = APPSetting.LetzteVariablenAutomatischUebernehmen

            ' The delay label, its text box and the unit label follow the picture-on-barcode
            ' checkbox that was just set, so they appear only when a picture is shown.
            lbl_VerzuegerungszeitStartBarcode.Visible = chk_BildBeiBCAnzeigen.Checked
            tbx_AnzeigeDauerBeiBarcodestart.Visible = chk_BildBeiBCAnzeigen.Checked
            lbl_s.Visible = chk_BildBeiBCAnzeigen.Checked

            ' An empty Listenpfad is replaced by the localized placeholder
            ' Languege.Einstellungen(16), so the label never shows a blank path.
            If Listenpfad <> "" Then
                lbl_Listenpfad.Text = Listenpfad
            Else
                lbl_Listenpfad.Text = Languege.Einstellungen(16)
            End If

            chk_AufBarCodeFokusSetzen.Checked = APPSetting.AufBarCodeFokusSetzen
            chk_PPLogdateiSchreiben.Checked = APPSetting.LogDateiSchreiben
            tbx_AnzeigeDauerBeiBarcodestart.Text = APPSetting.AnzeigeDauerBarcodeStart
            chk_ProgrammkopieAnlegen.Checked = APPSetting.ProgrammkopieAnlegen
            chkProgrammMitDoppelklickStarten.Checked = APPSetting.ProgrammMitDoppelklickStarten
            ' The two barcode radio buttons are set as complements, so exactly one is checked. The
            ' separator-pattern button is visible only in splitting mode, which is the same rule
            ' the two CheckedChanged handlers apply.
            rbtBarcodeNichtSplitten.Checked = APPSetting.BarcodeNichtSplitten
            rbtBarcodeSplitten.Checked = Not APPSetting.BarcodeNichtSplitten
            butTrennmusterDefinieren.Visible = Not APPSetting.BarcodeNichtSplitten
            chkMessungMitLokalerProgrammKopie.Checked = APPSetting.MessungMitLokalerProgrammKopie
            ' The temp-folder label always gets the path, but the label and its button are visible
            ' only when measuring with a local program copy.
            lblTempOrdnerFuerMessablauf.Text = APPSetting.ProgrammDefaultPath
            lblTempOrdnerFuerMessablauf.Visible = APPSetting.MessungMitLokalerProgrammKopie
            butTempOrdnerFuerMessablauf.Visible = APPSetting.MessungMitLokalerProgrammKopie

            txtVerzoegerungszeitBeiBCStart.Text = APPSetting.VerzoegerungsZeitBeimBCStart

            chkEinzelllauf.Checked = APPSetting.UebergebenImEinzelllauf
            chkMehrfachlauf.Checked = APPSetting.UebergebenImMehrfachlauf
            ' The Immer/NurEinmal choice is visible only while handing over in the multiple run is
            ' on. chkMehrfachlauf_CheckedChanged keeps this in step afterwards.
            rbtImmer.Visible = APPSetting.UebergebenImMehrfachlauf
            rbtNurEinmal.Visible = APPSetting.UebergebenImMehrfachlauf
            chkPalettenlauf.Checked = APPSetting.UebergebenImPalettenlauf

            chkNachProgrammStartRemotePanelAktivierenEinfachlauf.Checked = APPSetting.NachProgrammStartRemotePanelAktivierenEinfachlauf
            chkNachProgrammStartRemotePanelAktivierenMehrfachlauf.Checked = APPSetting.NachProgrammStartRemotePanelAktivierenMehrfachlauf
            chkNachProgrammStartRemotePanelAktivierenPalettenlauf.Checked = APPSetting.NachProgrammStartRemotePanelAktivierenPalettenlauf

            ' Assigning Checked raises chkReadBarcodeFromFile_CheckedChanged only when the value
            ' actually changes. The enabled state of butSetFile, lblBarcodeStartFile and
            ' chkStartBarcodeReadingByHand is therefore updated only if the stored flag differs
            ' from the box's current state.
            chkReadBarcodeFromFile.Checked = APPSetting.ReadBarcodeFromFile


            ' Controls are unlocked when Freigabe is True or EinstellungenPasswort equals "". VB's
            ' Or evaluates both operands. The Else branch lists the same controls set to False, so
            ' a control added to one list must be added to the other.
            If Freigabe Or APPSetting.EinstellungenPasswort = "" Then
                grb_ProzesseListe.Enabled = True
                grb_Listenpfad.Enabled = True
                grb_PCDMIS.Enabled = True
                grpVariablen.Enabled = True
                chkBestaetigungBeiPPStartMitBCOhneBestaetigungEinfachlauf.Enabled = True
                chkNachProgrammStartRemotePanelAktivierenEinfachlauf.Enabled = True
                grb_LaufEinzell.Enabled = True
                chkNachProgrammStartRemotePanelAktivierenMehrfachlauf.Enabled = True
                grpStartoptionMehrfachlauf.Enabled = True
                grb_LaufMehrfach.Enabled = True
                chkNachProgrammStartRemotePanelAktivierenPalettenlauf.Enabled = True
                chkNachLadenVomProgrammZuVorrichtungWechseln.Enabled = True
                grpStartoptionPalettenlauf.Enabled = True
                chkZuletztVerwendeteVariablenwertFuerJedesProgrammVorschlagen.Enabled = True
                ChkProgrammAuswahlSperren.Enabled = True
                chkProgrammMitDoppelklickStarten.Enabled = True
                grpBarcode.Enabled = True
                grb_ProzesseListe.Enabled = True
                chk_Unsichtbar.Enabled = True
                grb_PCDMIS.Enabled = True
                chk_PPLogdateiSchreiben.Enabled = True
                chk_BestaetigungBeiPPStartMitBCOhneBestaetigungMehrfachlauf.Enabled = True
                chk_BestaetigungBeiPPStartMitBCOhneBestaetigungPalettenlauf.Enabled = True

                ' In both branches the path checkbox stays visible, while the path label and its
                ' button are shown only when APPEinstellungenPfadWaehlbar is set. The branches
                ' differ only in Enabled.
                chk_APPEinstellungenPfadWaehlbar.Visible = True
                lbl_Einstellungenpfad.Visible = APPSetting.APPEinstellungenPfadWaehlbar
                but_APPEinstellungenPfadSetzen.Visible = APPSetting.APPEinstellungenPfadWaehlbar

                chk_APPEinstellungenPfadWaehlbar.Enabled = True
                lbl_Einstellungenpfad.Enabled = True
                but_APPEinstellungenPfadSetzen.Enabled = True
                chkMessungMitLokalerProgrammKopie.Enabled = True
                lblTempOrdnerFuerMessablauf.Enabled = True
                butTempOrdnerFuerMessablauf.Enabled = True
                chk_ParameterEingabemoeglichkeitBeiPalettenlaufSperren.Enabled = True
                chkEinzelllauf.Enabled = True
                chkMehrfachlauf.Enabled = True
                chkPalettenlauf.Enabled = True

            Else
                ' The locked state mirrors the list above with False. Some groups appear twice,
                ' which has no further effect.
                grb_ProzesseListe.Enabled = False
                grb_Listenpfad.Enabled = False
                grb_PCDMIS.Enabled = False
                grpVariablen.Enabled = False
                chkBestaetigungBeiPPStartMitBCOhneBestaetigungEinfachlauf.Enabled = False
                chkNachProgrammStartRemotePanelAktivierenEinfachlauf.Enabled = False
                grb_LaufEinzell.Enabled = False
                chkNachProgrammStartRemotePanelAktivierenMehrfachlauf.Enabled = False
                grpStartoptionMehrfachlauf.Enabled = False
                grb_LaufMehrfach.Enabled = False
                chkNachProgrammStartRemotePanelAktivierenPalettenlauf.Enabled = False
                chkNachLadenVomProgrammZuVorrichtungWechseln.Enabled = False
                grpStartoptionPalettenlauf.Enabled = False
                chkZuletztVerwendeteVariablenwertFuerJedesProgrammVorschlagen.Enabled = False
                ChkProgrammAuswahlSperren.Enabled = False
                chkProgrammMitDoppelklickStarten.Enabled = False
                grpBarcode.Enabled = False
                grb_ProzesseListe.Enabled = False
                chk_Unsichtbar.Enabled = False
                grb_PCDMIS.Enabled = False
                chk_PPLogdateiSchreiben.Enabled = False
                chk_BestaetigungBeiPPStartMitBCOhneBestaetigungMehrfachlauf.Enabled = False
                chk_BestaetigungBeiPPStartMitBCOhneBestaetigungPalettenlauf.Enabled = False

                chk_APPEinstellungenPfadWaehlbar.Visible = True
                lbl_Einstellungenpfad.Visible = APPSetting.APPEinstellungenPfadWaehlbar
                but_APPEinstellungenPfadSetzen.Visible = APPSetting.APPEinstellungenPfadWaehlbar

                chk_APPEinstellungenPfadWaehlbar.Enabled = False
                lbl_Einstellungenpfad.Enabled = False
                but_APPEinstellungenPfadSetzen.Enabled = False
                chkMessungMitLokalerProgrammKopie.Enabled = False
                lblTempOrdnerFuerMessablauf.Enabled = False
                butTempOrdnerFuerMessablauf.Enabled = False
                chk_ParameterEingabemoeglichkeitBeiPalettenlaufSperren.Enabled = False
                chkEinzelllauf.Enabled = False
                chkMehrfachlauf.Enabled = False
                chkPalettenlauf.Enabled = False
            End If
            ' The checkbox state and the settings path text are written after the lock block, so
            ' they are loaded whether or not the user may edit them.
            chk_APPEinstellungenPfadWaehlbar.Checked = APPSetting.APPEinstellungenPfadWaehlbar
            lbl_Einstellungenpfad.Text = APPSetting.FolderAlleEinstellungen

            ' The path label, the main-program checkbox, the separator labels and the four name
            ' combos are shown only when a program copy is to be created.
            If APPSetting.ProgrammkopieAnlegen Then
                lbl_Pfad.Visible = True
                chk_ProgrammHauptAuswaehlen.Visible = True
                lbl_Bs_1.Visible = True
                lbl_Bs_2.Visible = True
                lbl_Bs_3.Visible = True
                cbx_Name_1.Visible = True
                cbx_Name_2.Visible = True
                cbx_Name_3.Visible = True
                cbx_Name_4.Visible = True
            Else
                lbl_Pfad.Visible = False
                chk_ProgrammHauptAuswaehlen.Visible = False
                lbl_Bs_1.Visible = False
                lbl_Bs_2.Visible = False
                lbl_Bs_3.Visible = False
                cbx_Name_1.Visible = False
                cbx_Name_2.Visible = False
                cbx_Name_3.Visible = False
                cbx_Name_4.Visible = False
            End If

            chk_ProgrammHauptAuswaehlen.Checked = APPSetting.ProgrammkopiePfadGesetzt

            ' The set-path button needs both flags. VB's And on two Booleans evaluates both, for
            ' example True And False hides the button.
            If APPSetting.ProgrammkopiePfadGesetzt And APPSetting.ProgrammkopieAnlegen Then
                but_PfadSaetzen.Visible = True
            Else
                but_PfadSaetzen.Visible = False
            End If

            ChkProgrammAuswahlSperren.Checked = APPSetting.ProgrammAuswahlSperren


            ' Without a stored copy path, the label shows the localized placeholder
            ' Languege.Einstellungen(23).
            If APPSetting.ProgrammkopiePfadGesetzt Then
                lbl_Pfad.Text = APPSetting.ProgrammkopiePfad
            Else
                lbl_Pfad.Text = Languege.Einstellungen(23)
            End If

            ' cbx_Name_1 receives four localized entries plus an empty one, giving valid indices 0
            ' to 4. A stored Name value outside a combo's item range makes SelectedIndex throw.
            ' That lands in the Catch and skips every assignment after it.
            cbx_Name_1.Items.Add(Languege.Einstellungen(24))
            cbx_Name_1.Items.Add(Languege.Einstellungen(25))
            cbx_Name_1.Items.Add(Languege.Einstellungen(26))
            cbx_Name_1.Items.Add(Languege.Einstellungen(27))
            cbx_Name_1.Items.Add("")

            cbx_Name_1.SelectedIndex = APPSetting.Name_1
            cbx_Name_2.SelectedIndex = APPSetting.Name_2
            cbx_Name_3.SelectedIndex = APPSetting.Name_3
            cbx_Name_4.SelectedIndex = APPSetting.Name_4

            ' With a selectable settings path, these groups and the apply button follow Freigabe
            ' alone, overriding the result above. For example, with EinstellungenPasswort "" and
            ' Freigabe False, grb_PCDMIS was enabled above and is disabled here.
            If APPSetting.APPEinstellungenPfadWaehlbar Then
                grb_Anwendung.Enabled = Freigabe
                grb_LaufEinzell.Enabled = Freigabe
                grb_LaufMehrfach.Enabled = Freigabe
                grb_Listenpfad.Enabled = Freigabe
                grb_PCDMIS.Enabled = Freigabe
                but_Uebernehmen.Enabled = Freigabe
            End If

            chk_ParameterEingabemoeglichkeitBeiPalettenlaufSperren.Checked = APPSetting.ParameterEingabemoeglichkeitBeiPalettenlaufSperren

            ' Each start-mode radio pair is set as complements, so either the list or the settings
            ' option is checked, never both.
            rbtListeMehrfachlauf.Checked = APPSetting.StartMitListeMehrfachlauf
            rbtEinstellungenMehrfachlauf.Checked = Not APPSetting.StartMitListeMehrfachlauf

            rbtListePalettenlauf.Checked = APPSetting.StartMitListePalettenlauf
            rbtEinstellungenPalettenlauf.Checked = Not APPSetting.StartMitListePalettenlauf

            chkReadBarcodeFromFile.Checked = APPSetting.ReadBarcodeFromFile
            lblBarcodeStartFile.Text = APPSetting.BarcodeFileForReading

            ' Refresh forces an immediate repaint, so all the changed values and visibilities
            ' appear at once.
            Refresh()

        Catch ex As Exception
            ' Only the stack trace is passed on, and controls assigned before the failure keep
            ' their new values.
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

#Region " --- Controlevents --- "


    ''' <summary>
    ''' Opens the shared folder dialog of frmHaupt with ProgrammDefaultPath preselected. On OK only
    ''' the label changes, and APPSetting.ProgrammDefaultPath is left untouched.
    ''' </summary>
    Private Sub but_TempOrdnerFuerMessablauf_Click(sender As System.Object, e As System.EventArgs) Handles butTempOrdnerFuerMessablauf.Click
        Try
            With frmHaupt.Ordnerauswahl
                .SelectedPath = APPSetting.ProgrammDefaultPath

                Dim rueckgabeDialog As DialogResult = .ShowDialog()
                If rueckgabeDialog = Windows.Forms.DialogResult.OK Then
                    Dim DI As New DirectoryInfo(.SelectedPath)
                    ' A backslash is appended to the chosen path, for example C:\Temp becomes
                    ' C:\Temp\.
                    lblTempOrdnerFuerMessablauf.Text = .SelectedPath & "\"
                End If
            End With

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' The process-list setup form is opened modelessly through its default instance, so this form
    ''' stays usable.
    ''' </summary>
    Private Sub butProzessliste_Click(sender As System.Object, e As System.EventArgs) Handles butProzessliste.Click
        Try
            frmListeDerProzesseEinrichten.Show()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Both barcode handlers compute visibility from rbtBarcodeNichtSplitten. Switching the option
    ''' fires both, and they yield the same result.
    ''' </summary>
    Private Sub rbtBarcodeNichtSplitten_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtBarcodeNichtSplitten.CheckedChanged

        Try
            butTrennmusterDefinieren.Visible = Not rbtBarcodeNichtSplitten.Checked
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the other radio button on purpose, so the result matches
    ''' rbtBarcodeNichtSplitten_CheckedChanged.
    ''' </summary>
    Private Sub rbtBarcodeSplitten_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtBarcodeSplitten.CheckedChanged

        Try
            butTrennmusterDefinieren.Visible = Not rbtBarcodeNichtSplitten.Checked
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' The split-pattern form is opened modelessly through its default instance.
    ''' </summary>
    Private Sub butTrennmusterDefinieren_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butTrennmusterDefinieren.Click

        Try
            frmSplitMuster.Show()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' The dialog is preset from the stored setting, not from the panel's current colour. The
    ''' ShowDialog result is not checked, and on Cancel ColorDialog.Color keeps the preset.
    ''' Cancelling therefore sets the panel back to APPSetting.FarbeGemessen_IOEinzell and drops an
    ''' earlier unsaved pick.
    ''' </summary>
    Private Sub anz_AbgeschlossenEinzell_Click(sender As Object, e As System.EventArgs) Handles anz_AbgeschlossenEinzell.Click

        Try
            With ColorDialog
                .Color = APPSetting.FarbeGemessen_IOEinzell
                .AnyColor = False
                .SolidColorOnly = True
            End With

            ColorDialog.ShowDialog()
            anz_AbgeschlossenEinzell.BackColor = ColorDialog.Color
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as the handler above, but using FarbeGemessen_NIOEinzell and its panel. Cancelling
    ''' here likewise resets the panel to the stored colour.
    ''' </summary>
    Private Sub anz_AbgeschlossenMasseOOTEinzell_Click(sender As Object, e As System.EventArgs) Handles anz_AbgeschlossenMasseOOTEinzell.Click

        Try
            With ColorDialog
                .Color = APPSetting.FarbeGemessen_NIOEinzell
                .AnyColor = False
                .SolidColorOnly = True
            End With

            ColorDialog.ShowDialog()
            anz_AbgeschlossenMasseOOTEinzell.BackColor = ColorDialog.Color
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Shows or hides both handover radio buttons together with the multiple-run checkbox, matching
    ''' what AktiviereEinstellungen sets on load.
    ''' </summary>
    Private Sub chkMehrfachlauf_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMehrfachlauf.CheckedChanged
        Try
            rbtImmer.Visible = chkMehrfachlauf.Checked
            rbtNurEinmal.Visible = chkMehrfachlauf.Checked
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' The file button, the file label and the manual-start checkbox are usable only while barcodes
    ''' are read from a file.
    ''' </summary>
    Private Sub chkReadBarcodeFromFile_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkReadBarcodeFromFile.CheckedChanged

        Try
            butSetFile.Enabled = chkReadBarcodeFromFile.Checked
            lblBarcodeStartFile.Enabled = chkReadBarcodeFromFile.Checked
            chkStartBarcodeReadingByHand.Enabled = chkReadBarcodeFromFile.Checked
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' A SaveFileDialog is used only to pick a path, preset from the current BarcodeFileForReading.
    ''' On OK only lblBarcodeStartFile changes.
    ''' </summary>
    Private Sub butSetFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSetFile.Click

        Try


            Dim dlg As New SaveFileDialog
            With dlg
                ' The first filter entry uses a localized caption with *.*, and the second is "All
                ' files", so both entries accept every file.
                .Filter = Languege.SpeichernLadenMenu(6) & " (*.*)|*.*|All files|*.*"
                .InitialDirectory = System.IO.Path.GetDirectoryName(APPSetting.BarcodeFileForReading)
                .FileName = System.IO.Path.GetFileName(APPSetting.BarcodeFileForReading)
            End With
            ' The form is hidden while the dialog is open and shown again before the result is
            ' checked, so it comes back on OK and on Cancel alike.
            Me.Hide()

            Dim rueckgabeDialog As DialogResult = dlg.ShowDialog()
            Me.Show()
            If rueckgabeDialog = Windows.Forms.DialogResult.OK Then
                lblBarcodeStartFile.Text = dlg.FileName
            End If

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' This uses Click rather than CheckedChanged, so the Checked assignment in
    ''' AktiviereEinstellungen does not trigger it. Only a user click writes the flag into
    ''' APPSetting, and it does so immediately, unlike most other controls on the form.
    ''' </summary>
    Private Sub chkNachEinscannenImmerEinProgrammStarten_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkNachEinscannenImmerEinProgrammStartenEinfachlauf.Click
        Try
            lblStartProgrammNameEinfachlauf.Enabled = chkNachEinscannenImmerEinProgrammStartenEinfachlauf.Checked
            butProgrammSetzenEinfachlauf.Enabled = chkNachEinscannenImmerEinProgrammStartenEinfachlauf.Checked
            APPSetting.NachEinscannenImmerEinProgrammStartenEinfachlauf = chkNachEinscannenImmerEinProgrammStartenEinfachlauf.Checked
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Palettenlauf counterpart of the handler above. It enables the label and button and writes
    ''' NachEinscannenImmerEinProgrammStartenPalettenlauf at once.
    ''' </summary>
    Private Sub chkNachEinscannenImmerEinProgrammStartenPalettenlauf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkNachEinscannenImmerEinProgrammStartenPalettenlauf.Click
        Try
            lblStartProgrammNamePalettenlauf.Enabled = chkNachEinscannenImmerEinProgrammStartenPalettenlauf.Checked
            butProgrammSetzenPalettenlauf.Enabled = chkNachEinscannenImmerEinProgrammStartenPalettenlauf.Checked
            APPSetting.NachEinscannenImmerEinProgrammStartenPalettenlauf = chkNachEinscannenImmerEinProgrammStartenPalettenlauf.Checked
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Hands the Palettenlauf program label to SetDefaultPartProgram. The Einfachlauf button below
    ''' calls the same helper with its own label.
    ''' </summary>
    Private Sub butProgrammSetzenPalettenlauf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butProgrammSetzenPalettenlauf.Click
        Try
            Dim erfolg As Boolean = SetDefaultPartProgram(lblStartProgrammNamePalettenlauf)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Same call as for the Palettenlauf, with the Einfachlauf label passed instead.
    ''' </summary>
    Private Sub butProgrammSetzenEinfachlauf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butProgrammSetzenEinfachlauf.Click
        Try
            Dim erfolg As Boolean = SetDefaultPartProgram(lblStartProgrammNameEinfachlauf)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

#End Region

End Class
