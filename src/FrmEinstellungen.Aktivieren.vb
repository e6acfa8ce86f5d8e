' Loads the stored application settings from the global APPSetting object into the settings form's
' controls and handles several of the form's buttons, option changes and colour swatches.
' AktiviereEinstellungen is the central step: it fills the combo boxes from the Languege text
' tables, copies each setting into a control, and enables or locks groups depending on Freigabe
' and the settings password. It then applies the add-on settings and formats every add-on grid.
' The smaller event handlers only change controls, open other forms or pick colours. No handler
' here writes back to APPSetting, with one exception: a missing pallet start program file resets
' the stored pallet-start option and path.
Imports System.Data.OleDb
Imports Microsoft.Office.Interop.Excel
Imports PCDMIS_OI.PostMessageRuchtFunktion
Imports PCDMIS_OI.SendKeysRuchtFunktion
Imports System.IO
Imports PCDMIS_OI.mdlFunktionenBerechnungen
Imports System.Linq
Imports PCDOIAddOn_OnStartOfOperatorInterface
Imports PCDOIAddOn_AfterPartProgramWasOpen
Imports PCDOIAddOn_AfterCreatingFileForSettingsByPalletRun
Imports PCDOIAddOn_BeforeProgramStart
Imports PCDOIAddOn_BeforeClosingPartProgram
Imports PCDOIAddOn_AfterClosingPartProgram
Imports PCDOIAddOn_AfterReceivedDataFromBarCodeReader
Imports PCDOIAddOn_AfterReceivedDataFromBarCodeReaderByTextbox
Imports PCDOIAddOn_AfterClosingOfPictureForm

Partial Public Class FrmEinstellungen
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies every setting into its control, so it can be called again to refresh the form. Any
    ''' exception stops the rest of the method, and its stack trace goes to
    ''' DebugdateiSchreibenUndSchliessen. Controls after the failing line then keep whatever values
    ''' they had before.
    ''' </summary>
    Public Sub AktiviereEinstellungen()
        Try
            ' The filter box gets three fixed entries, Registerkarten(6) to (8). Stored values 2,
            ' 3 and 4 map to these in order, and any other value falls back to the first entry.
            ' For example, 0 shows the same text as 2.
            With CbxProgrammeFilternNach
                .Items.Clear()
                .Items.Add(Languege.Registerkarten(6))
                .Items.Add(Languege.Registerkarten(7))
                .Items.Add(Languege.Registerkarten(8))

                Select Case APPSetting.ProgrammeFilternNach
                    Case 2
                        .Text = Languege.Registerkarten(6)
                    Case 3
                        .Text = Languege.Registerkarten(7)
                    Case 4
                        .Text = Languege.Registerkarten(8)
                    Case Else
                        .Text = Languege.Registerkarten(6)
                End Select
            End With

            ' These boxes are cleared so that the items added further down do not pile up when the
            ' method runs more than once.
            cbx_Name_1.Items.Clear()
            cbx_Name_2.Items.Clear()
            cbx_Name_3.Items.Clear()
            cbx_Name_4.Items.Clear()

            ' These numeric settings are written into text boxes through Visual Basic's implicit
            ' conversion to String.
            tbxWarningLimit.Text = APPSetting.WarnGrenze
            tbxWaitTimeOnStartPCDMIS.Text = APPSetting.WaitTimeOnStartPCDMIS
            tbxShutDownCounter.Text = APPSetting.ShutDownCounter
            chkNachEinscannenImmerEinProgrammStartenEinfachlauf.Checked = APPSetting.NachEinscannenImmerEinProgrammStartenEinfachlauf
            ' The label and the button for the single-run start program follow the checkbox
            ' setting, so they can only be used while that option is on.
            lblStartProgrammNameEinfachlauf.Enabled = APPSetting.NachEinscannenImmerEinProgrammStartenEinfachlauf
            lblStartProgrammNameEinfachlauf.Text = APPSetting.StartProgrammNameEinfachlauf
            butProgrammSetzenEinfachlauf.Enabled = APPSetting.NachEinscannenImmerEinProgrammStartenEinfachlauf

            ' Prüfe, ob die definiert Datei überhaupt exstiert.
            ' falls nicht Programmabfrage VakaPalettenabfrage deaktiveren und löschen
            lblStartProgrammNamePalettenlauf.Text = APPSetting.StartProgrammNamePalettenlauf
            ' The stored pallet-run start program must exist on disk. If it does not, which
            ' includes the "..." placeholder, the option is switched off and the path is reset to
            ' "..." in APPSetting itself, not only on screen.
            If File.Exists(lblStartProgrammNamePalettenlauf.Text) Then

                chkNachEinscannenImmerEinProgrammStartenPalettenlauf.Checked = APPSetting.NachEinscannenImmerEinProgrammStartenPalettenlauf

            Else
                APPSetting.NachEinscannenImmerEinProgrammStartenPalettenlauf = False
                chkNachEinscannenImmerEinProgrammStartenPalettenlauf.Checked = False
                lblStartProgrammNamePalettenlauf.Text = "..."
                APPSetting.StartProgrammNamePalettenlauf = "..."
            End If

            ' These lines read the setting after the existence check, so they reflect a value the
            ' check may just have reset to False.
            lblStartProgrammNamePalettenlauf.Enabled = APPSetting.NachEinscannenImmerEinProgrammStartenPalettenlauf
            butProgrammSetzenPalettenlauf.Enabled = APPSetting.NachEinscannenImmerEinProgrammStartenPalettenlauf

            chkSaveCloseProgramOptionEverytime.Checked = APPSetting.SaveCloseProgramOptionEverytime
            chkStartBarcodeReadingByHand.Checked = APPSetting.StartBarcodeReadingByHand

            ' Kurzbericht
            cbx_KurzberichtAnzeigen.Enabled = License.EKLizenzGueltig
            ' The short-report checkbox is only enabled with a valid license, but it still shows
            ' the stored value when it is disabled.
            cbx_KurzberichtAnzeigen.Checked = APPSetting.KurzberichtAnzeigen

            ' automatische Start PCDMIS - Erstellung falls Sie nicht schon vorhanden ist.
            Chk_PcdAutoStart.Checked = APPSetting.PCDMIS_AutoStart

            chk_Unsichtbar.Checked = APPSetting.PCDMIS_Unsichtbar

            anz_Markiert.BackColor = APPSetting.FarbeMessen
            anz_Demarkiert.BackColor = APPSetting.FarbeNichtMessen

            chk_APPImmerVorne.Checked = APPSetting.APPImmerVorne

            chk_BarCodeImmerWaehlbar.Checked = APPSetting.BarCodeImmerWaehlbar

            chk_APPMinimieren.Checked = APPSetting.APP_Minimieren

            chk_BildBeiBCAnzeigen.Checked = APPSetting.BildBeiBCAnzeigen

            anz_AbgeschlossenEinzell.BackColor = APPSetting.FarbeGemessen_IOEinzell
            anz_AbgeschlossenMasseOOTEinzell.BackColor = APPSetting.FarbeGemessen_NIOEinzell
            anz_AbgeschlossenMasseCritEinzel.BackColor = APPSetting.FarbeGemessen_CritEinzel

            anz_Abgeschlossen.BackColor = APPSetting.FarbeGemessen_IO
            anz_AbgeschlossenMasseOOT.BackColor = APPSetting.FarbeGemessen_NIO
            anz_AbgeschlossenMasseCrit.BackColor = APPSetting.FarbeGemessen_Crit

            anz_MessungLaeuft.BackColor = APPSetting.FarbeInMessung

            txtVerzoegerungszeitBeiBCStart.Text = APPSetting.VerzoegerungsZeitBeimBCStart

            chkBestaetigungBeiPPStartMitBCOhneBestaetigungEinfachlauf.Checked = APPSetting.BestaetigungBeiPPStartMitBCOhneBestaetigungEinfachlauf
            chk_BestaetigungBeiPPStartMitBCOhneBestaetigungMehrfachlauf.Checked = APPSetting.BestaetigungBeiPPStartMitBCOhneBestaetigungMehrfachlauf
            chk_BestaetigungBeiPPStartMitBCOhneBestaetigungPalettenlauf.Checked = APPSetting.BestaetigungBeiPPStartMitBCOhneBestaetigungPalettenlauf

            chkBestaetigungBeiPPStartManuellOhneBestaetigungEinfachlauf.Checked = APPSetting.BestaetigungBeiPPStartManuellOhneBestaetigungEinfachlauf
            chk_BestaetigungBeiPPStartManuellOhneBestaetigungPalettenlauf.Checked = APPSetting.BestaetigungBeiPPStartManuellOhneBestaetigungPalettenlauf

            chkNachLadenVomProgrammZuVorrichtungWechseln.Checked = APPSetting.NachLadenVomProgrammZuVorrichtungWechseln

            chkZuletztVerwendeteVariablenwertFuerJedesProgrammVorschlagen.Checked = APPSetting.ZuletztVerwendeteVariablenwertFuerJedesProgrammVorschlagen
            rbtNurEinmal.Checked = APPSetting.LetzteVariablenAutomatischUebernehmen

            ' An empty list path is shown as the text Einstellungen(16) instead of a blank label.
            If Listenpfad <> "" Then
                lbl_Listenpfad.Text = Listenpfad
            Else
                lbl_Listenpfad.Text = Languege.Einstellungen(16)
            End If
            chk_AufBarCodeFokusSetzen.Checked = APPSetting.AufBarCodeFokusSetzen

            chk_PPLogdateiSchreiben.Checked = APPSetting.LogDateiSchreiben

            tbx_AnzeigeDauerBeiBarcodestart.Text = APPSetting.AnzeigeDauerBarcodeStart

            ' Optionskästchen "Programmkopie anlegen"
            chk_ProgrammkopieAnlegen.Checked = APPSetting.ProgrammkopieAnlegen
            chkProgrammMitDoppelklickStarten.Checked = APPSetting.ProgrammMitDoppelklickStarten

            ' Both radio buttons are set from one flag, so exactly one of them is checked. The
            ' split-pattern button only appears when splitting is selected.
            rbtBarcodeNichtSplitten.Checked = APPSetting.BarcodeNichtSplitten
            rbtBarcodeSplitten.Checked = Not APPSetting.BarcodeNichtSplitten
            butTrennmusterDefinieren.Visible = Not APPSetting.BarcodeNichtSplitten

            chkMessungMitLokalerProgrammKopie.Checked = APPSetting.MessungMitLokalerProgrammKopie
            lblTempOrdnerFuerMessablauf.Text = APPSetting.ProgrammDefaultPath
            lblTempOrdnerFuerMessablauf.Visible = APPSetting.MessungMitLokalerProgrammKopie
            butTempOrdnerFuerMessablauf.Visible = APPSetting.MessungMitLokalerProgrammKopie

            txtVerzoegerungszeitBeiBCStart.Text = APPSetting.VerzoegerungsZeitBeimBCStart

            chkEinzelllauf.Checked = APPSetting.UebergebenImEinzelllauf
            chkMehrfachlauf.Checked = APPSetting.UebergebenImMehrfachlauf
            ' The repeat-mode radio buttons can only be used while handover in multiple runs is
            ' enabled.
            rbtImmer.Enabled = APPSetting.UebergebenImMehrfachlauf
            rbtNurEinmal.Enabled = APPSetting.UebergebenImMehrfachlauf
            chkPalettenlauf.Checked = APPSetting.UebergebenImPalettenlauf

            ChkLoadDefaultValPallet.Checked = APPSetting.LoadDefaultValuesPallet

            chkNachProgrammStartRemotePanelAktivierenEinfachlauf.Checked = APPSetting.NachProgrammStartRemotePanelAktivierenEinfachlauf
            chkNachProgrammStartRemotePanelAktivierenMehrfachlauf.Checked = APPSetting.NachProgrammStartRemotePanelAktivierenMehrfachlauf
            chkNachProgrammStartRemotePanelAktivierenPalettenlauf.Checked = APPSetting.NachProgrammStartRemotePanelAktivierenPalettenlauf

            ' Both of these checkboxes depend on the remote-panel option for pallet runs, not on
            ' their own settings.
            chkActivateLastStatus.Enabled = APPSetting.NachProgrammStartRemotePanelAktivierenPalettenlauf
            chkStartBarcodeReadingByHand.Enabled = APPSetting.NachProgrammStartRemotePanelAktivierenPalettenlauf

            chkReadBarcodeFromFile.Checked = APPSetting.ReadBarcodeFromFile

            chkActivateLastStatus.Checked = APPSetting.BarCodeStatus.ActivateLastStatus

            ' paste external application

            lblAplicationFullName.Text = APPSetting.RunExternalApplication.AplicationFullName
            chkAplicationRun.Checked = APPSetting.RunExternalApplication.Run
            butApplikationPfadSetzen.Enabled = APPSetting.RunExternalApplication.Run
            lblAplicationFullName.Enabled = APPSetting.RunExternalApplication.Run

            ' Editing is unlocked when Freigabe is True or when no settings password is stored.
            ' Otherwise the same set of controls is disabled. Both branches list identical
            ' controls, so any control added to one branch also belongs in the other.
            If Freigabe = True Or APPSetting.EinstellungenPasswort = "" Then

                GrpUseAddOns.Enabled = True

                grb_PCDMIS.Enabled = True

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

                Chk_PcdAutoStart.Enabled = True
                chk_Unsichtbar.Enabled = True

                ' Einstellungen

                grb_PCDMIS.Enabled = True
                chk_PPLogdateiSchreiben.Enabled = True

                chk_BestaetigungBeiPPStartMitBCOhneBestaetigungMehrfachlauf.Enabled = True
                chk_BestaetigungBeiPPStartMitBCOhneBestaetigungPalettenlauf.Enabled = True

                ' In either branch the path-choice checkbox stays visible. Its label and button
                ' are shown only when APPEinstellungenPfadWaehlbar is set.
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

                Chk_ShowClampingNumber.Enabled = True

                Chk_OriginAfterAbortMulti.Enabled = True
                Chk_OriginAfterAbortPallet.Enabled = True

                chkEinzelllauf.Enabled = True
                chkMehrfachlauf.Enabled = True
                chkPalettenlauf.Enabled = True

            Else

                GrpUseAddOns.Enabled = False

                grb_PCDMIS.Enabled = False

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

                Chk_PcdAutoStart.Enabled = False
                chk_Unsichtbar.Enabled = False

                ' Einstellungen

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

                Chk_ShowClampingNumber.Enabled = False

                Chk_OriginAfterAbortMulti.Enabled = False
                Chk_OriginAfterAbortPallet.Enabled = False

                chkEinzelllauf.Enabled = False
                chkMehrfachlauf.Enabled = False
                chkPalettenlauf.Enabled = False

            End If

            chk_APPEinstellungenPfadWaehlbar.Checked = APPSetting.APPEinstellungenPfadWaehlbar
            lbl_Einstellungenpfad.Text = APPSetting.FolderAlleEinstellungen

            ' The program-copy controls appear only when ProgrammkopieAnlegen is on. The path
            ' button additionally needs a path to have been set, so both flags must be True.
            With APPSetting
                lbl_Pfad.Visible = .ProgrammkopieAnlegen
                chk_ProgrammHauptAuswaehlen.Visible = .ProgrammkopieAnlegen

                lbl_Bs_1.Visible = .ProgrammkopieAnlegen
                lbl_Bs_2.Visible = .ProgrammkopieAnlegen
                lbl_Bs_3.Visible = .ProgrammkopieAnlegen
                cbx_Name_1.Visible = .ProgrammkopieAnlegen
                cbx_Name_2.Visible = .ProgrammkopieAnlegen
                cbx_Name_3.Visible = .ProgrammkopieAnlegen
                cbx_Name_4.Visible = .ProgrammkopieAnlegen

                chk_ProgrammHauptAuswaehlen.Checked = .ProgrammkopiePfadGesetzt

                If .ProgrammkopiePfadGesetzt And .ProgrammkopieAnlegen Then
                    but_PfadSaetzen.Visible = True
                Else
                    but_PfadSaetzen.Visible = False
                End If
            End With

            ChkProgrammAuswahlSperren.Checked = APPSetting.ProgrammAuswahlSperren

            ' The stored copy path is shown only when ProgrammkopiePfadGesetzt is set. Otherwise
            ' the label shows the text Einstellungen(23).
            If APPSetting.ProgrammkopiePfadGesetzt Then
                lbl_Pfad.Text = APPSetting.ProgrammkopiePfad
            Else
                lbl_Pfad.Text = Languege.Einstellungen(23)
            End If

            ' The first name box gets four texts plus an empty entry, so indices 0 to 4 are valid,
            ' and 4 selects the empty entry. An index outside the list makes SelectedIndex throw
            ' ArgumentOutOfRangeException. The outer handler catches it, and every line after it
            ' is skipped.
            cbx_Name_1.Items.Add(Languege.Einstellungen(24))
            cbx_Name_1.Items.Add(Languege.Einstellungen(25))
            cbx_Name_1.Items.Add(Languege.Einstellungen(26))
            cbx_Name_1.Items.Add(Languege.Einstellungen(27))
            cbx_Name_1.Items.Add("")
            cbx_Name_1.SelectedIndex = APPSetting.Name_1

            cbx_Name_2.SelectedIndex = APPSetting.Name_2
            cbx_Name_3.SelectedIndex = APPSetting.Name_3
            cbx_Name_4.SelectedIndex = APPSetting.Name_4


            ' This block runs after the lock block and overrides it for these groups and the apply
            ' button. When the settings path is selectable, only Freigabe counts. So an empty
            ' password with Freigabe False still leaves these groups disabled.
            If APPSetting.APPEinstellungenPfadWaehlbar Then
                grb_Anwendung.Enabled = Freigabe
                grb_LaufEinzell.Enabled = Freigabe
                grb_LaufMehrfach.Enabled = Freigabe
                grb_PCDMIS.Enabled = Freigabe
                but_Uebernehmen.Enabled = Freigabe
            End If

            chk_ParameterEingabemoeglichkeitBeiPalettenlaufSperren.Checked = APPSetting.ParameterEingabemoeglichkeitBeiPalettenlaufSperren


            Chk_ShowClampingNumber.Checked = APPSetting.ShowClampingNumber

            Chk_OriginAfterAbortMulti.Checked = APPSetting.OriginAfterAbortMulti
            Chk_OriginAfterAbortPallet.Checked = APPSetting.OriginAfterAbortPallet

            ' Each abort option is copied into its checkbox separately, so several can be checked
            ' at once.
            ChkRestartMulti.Checked = APPSetting.AbortOptionsMulti.Restart
            ChkNextMrMulti.Checked = APPSetting.AbortOptionsMulti.NextMR
            ChkAbortMulti.Checked = APPSetting.AbortOptionsMulti.Abort

            ChkRestartPallet.Checked = APPSetting.AbortOptionsPallet.Restart
            ChkNextMrPallet.Checked = APPSetting.AbortOptionsPallet.NextMR
            ChkAbortPallet.Checked = APPSetting.AbortOptionsPallet.Abort

            ' Mehrfachlauf
            rbtListeMehrfachlauf.Checked = APPSetting.StartMitListeMehrfachlauf
            ' The list-start radio buttons are set from one flag and its negation, the same way
            ' for multiple runs as for pallet runs.
            rbtEinstellungenMehrfachlauf.Checked = (APPSetting.StartMitListeMehrfachlauf = False)

            ' PAlettenlauf
            rbtListePalettenlauf.Checked = APPSetting.StartMitListePalettenlauf
            rbtEinstellungenPalettenlauf.Checked = (APPSetting.StartMitListePalettenlauf = False)

            chkReadBarcodeFromFile.Checked = APPSetting.ReadBarcodeFromFile
            lblBarcodeStartFile.Text = APPSetting.BarcodeFileForReading

            ' Optionen für zu ignorierende Meldungen bei Handsteuerung
            ChkMsgMoveWristMulti.Checked = APPSetting.IgnorePcdMsg.MoveWristMulti
            ChkMsgMoveWristPallet.Checked = APPSetting.IgnorePcdMsg.MoveWristPallet


            '-------------------------------------------------------------------------------------------------------------
            ' Functions for the AddOns
            '-------------------------------------------------------------------------------------------------------------
            Dim blnResult As Boolean
            Dim blnResult_New As Boolean

            ' SetAllAddOnsSettings applies the add-on settings. Afterwards every DataGridView
            ' placed directly in GrpUseAddOns is formatted. OfType only sees direct child
            ' controls, so grids nested in further containers are not included.
            blnResult = SetAllAddOnsSettings()

            blnResult_New = False
            For Each dgrMydatagidview As DataGridView In GrpUseAddOns.Controls.OfType(Of DataGridView)()
                ' blnResult_New is overwritten on each pass, so after the loop it holds only the
                ' last grid's result.
                blnResult_New = SetDataGridViewColorsFormats(dgrMydatagidview)
            Next

            ' Repaints the form once after the many property changes above.
            Me.Refresh()
            '-------------------------------------------------------------------------------------------------------------
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Joins the first cell of every row, separating values with "|" but adding none after the
    ''' last. For example, rows A, B and C give "A|B|C". With no rows the loop never runs and
    ''' Nothing is returned. After an exception the function returns "Main". No return type is
    ''' declared, so callers receive an Object.
    ''' </summary>
    Private Function CreateStringWithAllAddOns(MyDataGridView As DataGridView)
        Try

            Dim strAllValues As String = Nothing

            With MyDataGridView
                For intRowCout As Integer = 0 To .Rows.Count - 1
                    Select Case intRowCout
                        ' The Select sends the last row to the branch without a separator. Visual
                        ' Basic's & turns the starting Nothing and any empty cell value into an
                        ' empty string.
                        Case .Rows.Count - 1
                            strAllValues = strAllValues & .Rows(intRowCout).Cells(0).Value
                        Case Else
                            strAllValues = strAllValues & .Rows(intRowCout).Cells(0).Value & "|"
                    End Select
                Next intRowCout
            End With

            Return strAllValues
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try

        Return "Main"
    End Function


    ''' <summary>
    ''' Opens a folder dialog that starts in ProgrammDefaultPath. On OK the chosen folder goes only
    ''' into the label, always ending in a backslash. For example, C:\Temp becomes C:\Temp\, while
    ''' C:\ stays as it is. Cancelling leaves the label unchanged.
    ''' </summary>
    Private Sub But_TempOrdnerFuerMessablauf_Click(sender As Object, e As EventArgs) Handles butTempOrdnerFuerMessablauf.Click

        Dim blnTemp As Boolean = True

        Try

            Dim dialog As New Engine.OpenFolderDialog
            dialog.InitialDirectory = APPSetting.ProgrammDefaultPath

            If dialog.ShowDialog() = DialogResult.OK Then

                ' The check avoids a doubled backslash when the selected path, such as a drive
                ' root, already ends with one.
                blnTemp = dialog.SelectedPath.EndsWith("\")
                Select Case blnTemp
                    Case False
                        lblTempOrdnerFuerMessablauf.Text = dialog.SelectedPath & "\"
                    Case Else
                        lblTempOrdnerFuerMessablauf.Text = dialog.SelectedPath
                End Select

            End If

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try

    End Sub
    Private Sub ButProzessliste_Click(sender As Object, e As EventArgs) Handles butProzessliste.Click

        Try
            ' Opens the default instance of the process-list form without blocking, so the
            ' settings form stays usable.
            My.Forms.frmListeDerProzesseEinrichten.Show()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub


    Private Sub RbtBarcodeNichtSplitten_CheckedChanged(sender As Object, e As EventArgs) Handles rbtBarcodeNichtSplitten.CheckedChanged

        Try
            ' Switching the radio pair raises CheckedChanged on both buttons. Both handlers
            ' compute the same value from rbtBarcodeNichtSplitten, so the result does not depend
            ' on which event fires first.
            butTrennmusterDefinieren.Visible = Not rbtBarcodeNichtSplitten.Checked
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub
    Private Sub RbtBarcodeSplitten_CheckedChanged(sender As Object, e As EventArgs) Handles rbtBarcodeSplitten.CheckedChanged

        Try
            ' Reads the other radio button on purpose, so this handler gives the same result as
            ' the handler above.
            butTrennmusterDefinieren.Visible = Not rbtBarcodeNichtSplitten.Checked
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    Private Sub ButTrennmusterDefinieren_Click(sender As Object, e As EventArgs) Handles butTrennmusterDefinieren.Click

        Try
            ' Shows the default instance of the split-pattern form without blocking, so the
            ' settings form stays usable.
            My.Forms.FrmSplitMuster.Show()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub


    Private Sub Anz_AbgeschlossenEinzell_Click(sender As Object, e As EventArgs) Handles anz_AbgeschlossenEinzell.Click

        Try
            ' The dialog is preset with the stored colour and limited to solid colours.
            With ColorDialog
                .Color = APPSetting.FarbeGemessen_IOEinzell
                .AnyColor = False
                .SolidColorOnly = True
            End With

            ' The dialog result is not checked. On Cancel the dialog keeps its preset, so the
            ' swatch goes back to the stored colour even if it was changed earlier in this
            ' session.
            ColorDialog.ShowDialog()
            ' Only the swatch colour changes here; APPSetting itself is not written in this
            ' handler.
            anz_AbgeschlossenEinzell.BackColor = ColorDialog.Color

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Works like the handler above, but for the swatch that marks critical results in a single
    ''' run.
    ''' </summary>
    Private Sub Anz_AbgeschlossenMasseCritEinzel_Click(sender As Object, e As EventArgs) Handles anz_AbgeschlossenMasseCritEinzel.Click

        Try
            With ColorDialog
                .Color = APPSetting.FarbeGemessen_CritEinzel
                .AnyColor = False
                .SolidColorOnly = True
            End With

            ColorDialog.ShowDialog()
            ' As above, the result is not checked, so Cancel resets the swatch to
            ' FarbeGemessen_CritEinzel.
            anz_AbgeschlossenMasseCritEinzel.BackColor = ColorDialog.Color
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

End Class
