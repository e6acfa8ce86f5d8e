' Settings dialog for the main form frmHaupt. On load it stops the main form's barcode-file
' monitoring timer, colours the barcode status indicator, fills every caption from the languege
' tables, calls AktiviereEinstellungen and moves itself to the main window's position. Abbrechen
' may reload settings from the local or the global source, and Übernehmen copies the control
' values into APPSetting, checks the chosen folders and then calls EinstellungenSchreiben. Both
' buttons end in FormBeenden, which closes the dialog and shows the main form again. Exceptions
' are not shown to the user but passed to DebugdateiSchreibenUndSchliessen.
Imports Engine

Partial Public Class frmEinstellungen
    Inherits Form

#Region "Load Form"

    ''' <summary>
    ''' Prepares the dialog in a fixed order: the main-form timer and status colour first, then tab
    ''' colours and captions, then AktiviereEinstellungen, and finally the window position, all
    ''' while ListeWirdGeladen is True.
    ''' </summary>
    Private Sub frm_Einstellungen_Load(sender As Object, e As EventArgs)

        Try

            ' Stays True until captions and settings have been applied; the Catch block resets it
            ' as well, so a failed load does not leave the flag set.
            ListeWirdGeladen = True

            ' BARCODE-FENSTER... rot, grün                                       
            With frmHaupt
                ' When the main form belongs to another thread, only
                ' Timedelay_TimerMonitoringBarcodeFileExists is marshalled to it, and the direct
                ' timer stop and colouring in the Else branch are skipped.
                If .InvokeRequired Then
                    .Invoke(Sub() Timedelay_TimerMonitoringBarcodeFileExists())
                Else
                    ' Process Timer beenden
                    .TimerMonitoringBarcodeFileExists.Stop()
                    '----------
                    Select Case APPSetting.StartMitBarCodeActiv
                        ' Barcodestatus Rot -> inaktiv
                        Case (False)
                            ' Colour follows APPSetting.StartMitBarCodeActiv and not the current
                            ' timer state: False gives Red, True gives GreenYellow.
                            .Anz_BarCoderStatus.BackColor = Color.Red
                            ' Barcodestatus Grün-> aktiv
                        Case (True)
                            .Anz_BarCoderStatus.BackColor = Color.GreenYellow
                    End Select
                    '----------
                End If
            End With


            ' Hintergrundfarbe Registerkarten

            tabAllgemein.BackColor = BackColor
            tabEinzellauf.BackColor = BackColor
            tabMehrfachlauf.BackColor = BackColor
            tabPalettenlauf.BackColor = BackColor




            ' Captions are looked up by index in the languege tables, so renumbering a table entry
            ' changes the text of every control that uses that index.
            tabAllgemein.Text = languege.Einstellungen(63)
            tabEinzellauf.Text = languege.Registerkarten(1)
            tabMehrfachlauf.Text = languege.Registerkarten(2)
            tabPalettenlauf.Text = languege.Registerkarten(17)

            ' Einzellauf
            grb_LaufEinzell.Text = languege.Einstellungen(7)
            ' The same indices 41 and 42 are used for the single-run labels here and for the
            ' multi-run labels further down.
            lbl_PPMessungAbgeschlossenEinzell.Text = languege.Einstellungen(41)
            lbl_PPMessungAbgeschlossenMasseOOTEinzell.Text = languege.Einstellungen(42)

            '-----
            Text = languege.Einstellungen(1)
            grb_Anwendung.Text = languege.Einstellungen(2)
            chk_APPImmerVorne.Text = languege.Einstellungen(3)
            chk_BarCodeImmerWaehlbar.Text = languege.Einstellungen(4)
            grb_PCDMIS.Text = languege.Einstellungen(5)
            chk_Unsichtbar.Text = languege.Einstellungen(6)
            grb_LaufMehrfach.Text = languege.Einstellungen(7)
            lbl_Aktiviert.Text = languege.Einstellungen(8)
            lbl_Deaktiviert.Text = languege.Einstellungen(9)
            but_Uebernehmen.Text = languege.Einstellungen(10)
            but_Abbrechen.Text = languege.Einstellungen(11)
            chk_APPMinimieren.Text = languege.Einstellungen(12)
            but_Listenpfad.Text = languege.Einstellungen(13)
            chk_AufBarCodeFokusSetzen.Text = languege.Einstellungen(14)
            but_ListenpfadLoeschen.Text = languege.Einstellungen(15)

            lbl_VerzuegerungszeitStartBarcode.Text = languege.Einstellungen(17)
            chk_BildBeiBCAnzeigen.Text = languege.Einstellungen(18)
            chk_PPLogdateiSchreiben.Text = languege.Einstellungen(19)
            lbl_PPMessungAbgeschlossen.Text = languege.Einstellungen(41)
            lbl_PPMessungAbgeschlossenMasseOOT.Text = languege.Einstellungen(42)
            lbl_MessungLaeuft.Text = languege.Einstellungen(21)
            chk_ProgrammkopieAnlegen.Text = languege.Einstellungen(22)
            chk_ProgrammHauptAuswaehlen.Text = languege.Einstellungen(28)
            but_PfadSaetzen.Text = languege.Einstellungen(29)
            ChkProgrammAuswahlSperren.Text = languege.Einstellungen(30)
            chkBestaetigungBeiPPStartMitBCOhneBestaetigungEinfachlauf.Text = languege.Einstellungen(31)
            chk_BestaetigungBeiPPStartMitBCOhneBestaetigungMehrfachlauf.Text = languege.Einstellungen(64)
            chk_BestaetigungBeiPPStartMitBCOhneBestaetigungPalettenlauf.Text = languege.Einstellungen(65)
            chk_APPEinstellungenPfadWaehlbar.Text = languege.Einstellungen(32)
            but_APPEinstellungenPfadSetzen.Text = languege.Einstellungen(33)
            chkMessungMitLokalerProgrammKopie.Text = languege.Einstellungen(34)
            butTempOrdnerFuerMessablauf.Text = languege.Einstellungen(35)
            grb_ProzesseListe.Text = languege.ListeDerProzesseEinrichten(1)
            butProzessliste.Text = languege.ListeDerProzesseEinrichten(5)
            lblVerzoegerungszeitBeiBCStart.Text = languege.Einstellungen(36)

            ' All three transfer checkboxes share caption 37 and are told apart only by the tab
            ' they sit on.
            chkEinzelllauf.Text = languege.Einstellungen(37)
            chkMehrfachlauf.Text = languege.Einstellungen(37)
            chkPalettenlauf.Text = languege.Einstellungen(37)

            cbx_KurzberichtAnzeigen.Text = languege.Einstellungen(38)
            chkProgrammMitDoppelklickStarten.Text = languege.Einstellungen(45)
            grpBarcode.Text = languege.Einstellungen(46)
            rbtBarcodeNichtSplitten.Text = languege.Einstellungen(47)
            rbtBarcodeSplitten.Text = languege.Einstellungen(48)
            butTrennmusterDefinieren.Text = languege.Einstellungen(49)
            chk_ParameterEingabemoeglichkeitBeiPalettenlaufSperren.Text = languege.Einstellungen(61)

            grpStartoptionPalettenlauf.Text = languege.Einstellungen(66)
            rbtListePalettenlauf.Text = languege.Einstellungen(67)
            rbtEinstellungenPalettenlauf.Text = languege.Einstellungen(68)

            grpStartoptionMehrfachlauf.Text = languege.Einstellungen(66)
            rbtListeMehrfachlauf.Text = languege.Einstellungen(67)
            rbtEinstellungenMehrfachlauf.Text = languege.Einstellungen(69)

            chkNachLadenVomProgrammZuVorrichtungWechseln.Text = languege.Einstellungen(70)
            chkNachProgrammStartRemotePanelAktivierenEinfachlauf.Text = languege.Einstellungen(71)
            chkNachProgrammStartRemotePanelAktivierenMehrfachlauf.Text = languege.Einstellungen(71)
            chkNachProgrammStartRemotePanelAktivierenPalettenlauf.Text = languege.Einstellungen(71)
            chkZuletztVerwendeteVariablenwertFuerJedesProgrammVorschlagen.Text = languege.Einstellungen(72)

            grpVariablen.Text = languege.Einstellungen(75)
            rbtImmer.Text = languege.Einstellungen(73)
            rbtNurEinmal.Text = languege.Einstellungen(74)

            chkReadBarcodeFromFile.Text = languege.Einstellungen(76)
            butSetFile.Text = languege.Einstellungen(77)
            chkStartBarcodeReadingByHand.Text = languege.Einstellungen(78)

            chkSaveCloseProgramOptionEverytime.Text = languege.Einstellungen(79)
            chkNachEinscannenImmerEinProgrammStartenEinfachlauf.Text = languege.Einstellungen(80)
            chkNachEinscannenImmerEinProgrammStartenPalettenlauf.Text = languege.Einstellungen(80)
            butProgrammSetzenEinfachlauf.Text = languege.Einstellungen(81)
            butProgrammSetzenPalettenlauf.Text = languege.Einstellungen(81)
            lblShutDownCounter.Text = languege.Einstellungen(82)
            lblTimes.Text = languege.Einstellungen(83)
            ' The seconds unit is a fixed literal and does not come from the language tables.
            lblTimes2.Text = "(s)"
            lblWaitTimeOnStartPCDMIS.Text = languege.Einstellungen(84)

            ' Runs after the captions are set and while ListeWirdGeladen is still True.
            AktiviereEinstellungen()

            ' Clamps the position so the dialog never opens left of the screen edge; main-form
            ' Left = -8 gives 0, Left = 250 gives 250.
            If frmHaupt.Left < 0 Then
                Me.Left = 0
            Else
                Me.Left = frmHaupt.Left
            End If

            ' Same clamp for the vertical position: Top = -4 gives 0, Top = 120 gives 120.
            If frmHaupt.Top < 0 Then
                Me.Top = 0
            Else
                Me.Top = frmHaupt.Top
            End If
            Me.Refresh()

            ListeWirdGeladen = False

        Catch ex As Exception

            ' Unlike the other handlers, which log only the stack trace, this one writes the full
            ' exception text.
            ListeWirdGeladen = False
            DebugdateiSchreibenUndSchliessen(ex.ToString())

        End Try
    End Sub

#End Region

#Region "ShutDownCounter_LostFocus"

    ''' <summary>
    ''' Validates the field when focus leaves it: text that is not numeric or is negative is
    ''' replaced by the stored APPSetting.ShutDownCounter, and any other value is reduced to a whole
    ''' number.
    ''' </summary>
    Private Sub tbxShutDownCounter_LostFocus(sender As Object, e As EventArgs) Handles tbxShutDownCounter.LostFocus

        Try

            ' IsNumeric comes first so that CDbl below only ever sees convertible text.
            Select Case IsNumeric(tbxShutDownCounter.Text)
                Case (False)
                    tbxShutDownCounter.Text = APPSetting.ShutDownCounter
                Case (True)
                    ' Zero counts as valid, so "0" is kept, while "-2" reverts to the stored
                    ' value.
                    Select Case CDbl(tbxShutDownCounter.Text) >= 0
                        Case (False)
                            tbxShutDownCounter.Text = APPSetting.ShutDownCounter
                        Case (True)
                            ' CLng rounds to the nearest whole number, with halves going to the
                            ' even neighbour: "3.7" becomes "4" and "2.5" becomes "2". The integer
                            ' division by 1 leaves that result unchanged. A value too large for
                            ' Long throws, goes to the Catch, and the text stays as typed.
                            tbxShutDownCounter.Text = CLng(tbxShutDownCounter.Text) \ 1
                    End Select
            End Select

        Catch ex As Exception

            DebugdateiSchreibenUndSchliessen(ex.StackTrace)

        End Try
    End Sub

#End Region

#Region "Listenpfad löschen"

    ''' <summary>
    ''' Only marks the list path for deletion and shows placeholder text 16; Listenpfad itself is
    ''' cleared later, in Übernehmen, when it reads this flag.
    ''' </summary>
    Private Sub but_ListenpfadLoeschen_Click(sender As Object, e As EventArgs) Handles but_ListenpfadLoeschen.Click

        Try
            ListenpfadGeloescht = True
            lbl_Listenpfad.Text = languege.Einstellungen(16)
        Catch ex As Exception

            DebugdateiSchreibenUndSchliessen(ex.StackTrace)

        End Try
    End Sub

#End Region

#Region "Abbrechen"

    ''' <summary>
    ''' Applies nothing from the controls. When EinstellungenAktuelleQuelle matches the storage
    ''' flag, the dialog just closes; otherwise the settings are read again before it closes.
    ''' </summary>
    Private Sub but_Abbrechen_Click(sender As Object, e As EventArgs) Handles but_Abbrechen.Click

        Try

            ' wurde keine Änderung vorgenommnen, Form schließen

            Select Case EinstellungenAktuelleQuelle = APPSetting.APPEinstellungenPfadWaehlbar
                Case True

                Case False

                    ' LokaleVariableLesen runs before the flag is inverted and before either
                    ' settings source is read.
                    LokaleVariableLesen()

                    ' The flag is inverted first, so the Select below reads from the source that
                    ' matches the new value: False reads the local settings under SubKey
                    ' "\Settings\", True reads the global INI files.
                    APPSetting.APPEinstellungenPfadWaehlbar = Not APPSetting.APPEinstellungenPfadWaehlbar

                    Select Case APPSetting.APPEinstellungenPfadWaehlbar
                        Case False
                            SubKey = "\Settings\"
                            LesenEinstellungenLokal()
                        Case True
                            APP_Ini_Lesen_WennEinstellungenGlobalSpeichern()
                            PCDOIINILesen()
                    End Select
            End Select

            ' Reached from both branches; an exception in either read skips it and leaves the
            ' dialog open.
            FormBeenden()

        Catch ex As Exception

            DebugdateiSchreibenUndSchliessen(ex.StackTrace)

        End Try
    End Sub

    ''' <summary>
    ''' Closes the dialog first, then shows and repaints the main form. Both buttons share this
    ''' ending.
    ''' </summary>
    Private Sub FormBeenden()

        Me.Close()
        With frmHaupt
            .Show()
            .Refresh()
        End With


    End Sub


#End Region

#Region "Übernehmen"

    ''' <summary>
    ''' After a command-line start nothing is taken over and the dialog only closes. Otherwise every
    ''' control value goes into APPSetting and several main-form controls are updated immediately,
    ''' and only then is everything written out.
    ''' </summary>
    Private Sub but_Uebernehmen_Click(sender As Object, e As EventArgs) Handles but_Uebernehmen.Click

        Try

            Select Case GestartetMitCommandZeile
                Case True

                Case False

                    Dim ShutDownCounterWert As Integer
                    Dim WaitTimeOnStartWert As Integer
                    Try
                        ' CInt rounds fractional text, e.g. "7.5" gives 8 and "6.5" gives 6. Empty
                        ' or non-numeric text raises InvalidCastException, and values beyond
                        ' Integer raise OverflowException.
                        ShutDownCounterWert = CInt(tbxShutDownCounter.Text)
                        WaitTimeOnStartWert = CInt(tbxWaitTimeOnStartPCDMIS.Text)
                    Catch exEingabe As InvalidCastException
                        ' Uses the dialog's own title as the message caption.
                        MessageBox.Show(exEingabe.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    Catch exEingabe As OverflowException
                        MessageBox.Show(exEingabe.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End Try

                    With APPSetting

                        .BarCodeImmerWaehlbar = chk_BarCodeImmerWaehlbar.Checked
                        .PCDMIS_Unsichtbar = chk_Unsichtbar.Checked
                        ' Applied straight to the running PCD_App. When it is hidden, the
                        ' close-at-end option on the main form is forced on; when visible, it
                        ' returns to APPSetting.ProgrammAmEndeSchliessen.
                        PCD_App.Visible = Not APPSetting.PCDMIS_Unsichtbar
                        If Not PCD_App.Visible Then
                            frmHaupt.cbx_ProgrammAmEndeSchliessen.Checked = True
                        Else
                            frmHaupt.cbx_ProgrammAmEndeSchliessen.Checked = APPSetting.ProgrammAmEndeSchliessen
                        End If

                        ' Whether the option can be changed depends only on Freigabe and not on
                        ' the visibility set above.
                        frmHaupt.cbx_ProgrammAmEndeSchliessen.Enabled = Freigabe

                        ' After the delete button the stored path becomes empty; otherwise it is
                        ' taken from the label, which may have been changed by the folder picker.
                        Select Case ListenpfadGeloescht
                            Case True
                                Listenpfad = ""
                            Case False
                                Listenpfad = lbl_Listenpfad.Text
                        End Select

                        ' Both values were converted before any setting was changed; invalid text
                        ' shows a message and leaves the dialog open with nothing applied.
                        APPSetting.ShutDownCounter = ShutDownCounterWert
                        APPSetting.WaitTimeOnStartPCDMIS = WaitTimeOnStartWert

                        .SaveCloseProgramOptionEverytime = chkSaveCloseProgramOptionEverytime.Checked
                        .StartBarcodeReadingByHand = chkStartBarcodeReadingByHand.Checked

                        .ReadBarcodeFromFile = chkReadBarcodeFromFile.Checked
                        ' The file path is taken from the label text exactly as displayed.
                        .BarcodeFileForReading = lblBarcodeStartFile.Text

                        .NachLadenVomProgrammZuVorrichtungWechseln = chkNachLadenVomProgrammZuVorrichtungWechseln.Checked

                        ' Default 5: "abc" or "0" gives 5, "-3" gives 3, and "2.6" gives 3.
                        .AnzeigeDauerBarcodeStart = AktuellerWert(tbx_AnzeigeDauerBeiBarcodestart.Text, 5)
                        .BildBeiBCAnzeigen = chk_BildBeiBCAnzeigen.Checked
                        .AufBarCodeFokusSetzen = chk_AufBarCodeFokusSetzen.Checked
                        .KurzberichtAnzeigen = cbx_KurzberichtAnzeigen.Checked


                        .APPImmerVorne = chk_APPImmerVorne.Checked
                        ' Applied to the main window at once, not only stored.
                        frmHaupt.TopMost = APPSetting.APPImmerVorne

                        .APP_Minimieren = chk_APPMinimieren.Checked
                        .LogDateiSchreiben = chk_PPLogdateiSchreiben.Checked

                        ' Each colour is read from the BackColor of its sample field on this form.
                        .FarbeNichtMessen = anz_Demarkiert.BackColor
                        .FarbeMessen = anz_Markiert.BackColor
                        .FarbeGemessen_IOEinzell = anz_AbgeschlossenEinzell.BackColor
                        .FarbeGemessen_NIOEinzell = anz_AbgeschlossenMasseOOTEinzell.BackColor
                        .FarbeGemessen_IO = anz_Abgeschlossen.BackColor
                        .FarbeGemessen_NIO = anz_AbgeschlossenMasseOOT.BackColor
                        .FarbeInMessung = anz_MessungLaeuft.BackColor
                        .ProgrammkopieAnlegen = chk_ProgrammkopieAnlegen.Checked
                        .BestaetigungBeiPPStartMitBCOhneBestaetigungEinfachlauf = chkBestaetigungBeiPPStartMitBCOhneBestaetigungEinfachlauf.Checked
                        .BestaetigungBeiPPStartMitBCOhneBestaetigungMehrfachlauf = chk_BestaetigungBeiPPStartMitBCOhneBestaetigungMehrfachlauf.Checked
                        .BestaetigungBeiPPStartMitBCOhneBestaetigungPalettenlauf = chk_BestaetigungBeiPPStartMitBCOhneBestaetigungPalettenlauf.Checked
                        ' Stored from the checkbox first; the checks below can reset it to False,
                        ' but the folder text in FolderAlleEinstellungen is kept either way.
                        .APPEinstellungenPfadWaehlbar = chk_APPEinstellungenPfadWaehlbar.Checked
                        .FolderAlleEinstellungen = lbl_Einstellungenpfad.Text

                        ' The option stays on only if the folder exists and all three rights
                        ' checks pass in turn: FileCopy, then FileRead, then FileWrite. The first
                        ' check that fails sets the flag to False, and later checks are then
                        ' skipped.
                        If APPSetting.APPEinstellungenPfadWaehlbar = True Then

                            If System.IO.Directory.Exists(.FolderAlleEinstellungen) = True Then
                                Dim UserBerechtigungen As UserAccessRights

                                Dim FileCopyOkay As Boolean = False
                                Dim FileReadOkay As Boolean = False
                                Dim FileWiteOkay As Boolean = False

                                ' A new UserAccessRights is created for each check, and each check
                                ' is made against FolderAlleUserEinstellungen and the chosen
                                ' folder.
                                UserBerechtigungen = New UserAccessRights(APPSetting.FolderAlleEinstellungen)
                                FileCopyOkay = UserBerechtigungen.DirectoryPermissionsExist(APPSetting.FolderAlleUserEinstellungen, APPSetting.FolderAlleEinstellungen, "FileCopy")

                                If FileCopyOkay = True Then
                                    UserBerechtigungen = New UserAccessRights(APPSetting.FolderAlleEinstellungen)
                                    FileReadOkay = UserBerechtigungen.DirectoryPermissionsExist(APPSetting.FolderAlleUserEinstellungen, APPSetting.FolderAlleEinstellungen, "FileRead")

                                    If FileReadOkay = True Then
                                        UserBerechtigungen = New UserAccessRights(APPSetting.FolderAlleEinstellungen)
                                        FileWiteOkay = UserBerechtigungen.DirectoryPermissionsExist(APPSetting.FolderAlleUserEinstellungen, APPSetting.FolderAlleEinstellungen, "FileWrite")

                                        If FileWiteOkay = False Then
                                            APPSetting.APPEinstellungenPfadWaehlbar = False
                                        End If
                                    Else
                                        APPSetting.APPEinstellungenPfadWaehlbar = False
                                    End If
                                Else
                                    APPSetting.APPEinstellungenPfadWaehlbar = False
                                End If
                            Else
                                ' ## Action ##
                                Me.WindowState = FormWindowState.Minimized
                                ' ## Action ##
                                ' Info geben, dass Pfad nicht existiert. Letztendlich wird die Variable "APPSetting.APPEinstellungenPfadWaehlbar" auf False gesetzt.
                                InfoPathDoesntExist(APPSetting.FolderAlleEinstellungen, languege.Einstellungen(32))
                                ' ## Action ##
                                APPSetting.APPEinstellungenPfadWaehlbar = False
                                ' ## Action ##
                                Me.WindowState = FormWindowState.Normal
                                ' ## Action ##
                            End If
                        End If


                        ' Default 2: empty text or "0" gives 2, and "-4" gives 4.
                        APPSetting.VerzoegerungsZeitBeimBCStart = AktuellerWert(txtVerzoegerungszeitBeiBCStart.Text, 2)

                        .UebergebenImEinzelllauf = chkEinzelllauf.Checked
                        .UebergebenImMehrfachlauf = chkMehrfachlauf.Checked
                        .UebergebenImPalettenlauf = chkPalettenlauf.Checked


                        ' SelectedIndex is stored, so an empty selection is saved as -1.
                        .Name_1 = cbx_Name_1.SelectedIndex
                        .Name_2 = cbx_Name_2.SelectedIndex
                        .Name_3 = cbx_Name_3.SelectedIndex
                        .Name_4 = cbx_Name_4.SelectedIndex
                        .ProgrammkopiePfadGesetzt = chk_ProgrammHauptAuswaehlen.Checked
                        ' The copy path is only overwritten when the option is checked; otherwise
                        ' the previous path is kept.
                        If .ProgrammkopiePfadGesetzt Then .ProgrammkopiePfad = lbl_Pfad.Text
                        .ProgrammAuswahlSperren = ChkProgrammAuswahlSperren.Checked

                        ' Uses the FarbeMessen value that was assigned a few lines above.
                        frmHaupt.dgvMessauftragMehrfachlauf.DefaultCellStyle.ForeColor = .FarbeMessen

                        ' Same pattern as for the settings folder: the option is stored from the
                        ' checkbox and turned off again if the folder is missing or any of the
                        ' three rights checks fails.
                        .MessungMitLokalerProgrammKopie = chkMessungMitLokalerProgrammKopie.Checked
                        .ProgrammDefaultPath = lblTempOrdnerFuerMessablauf.Text

                        If APPSetting.MessungMitLokalerProgrammKopie = True Then

                            If System.IO.Directory.Exists(.ProgrammDefaultPath) = True Then
                                Dim UserBerechtigungen As UserAccessRights

                                Dim FileCopyOkay As Boolean = False
                                Dim FileReadOkay As Boolean = False
                                Dim FileWiteOkay As Boolean = False

                                ' Rights are checked against the temporary program folder in the
                                ' same FileCopy, FileRead, FileWrite order as above.
                                UserBerechtigungen = New UserAccessRights(APPSetting.ProgrammDefaultPath)
                                FileCopyOkay = UserBerechtigungen.DirectoryPermissionsExist(APPSetting.FolderAlleUserEinstellungen, APPSetting.ProgrammDefaultPath, "FileCopy")

                                If FileCopyOkay = True Then
                                    UserBerechtigungen = New UserAccessRights(APPSetting.ProgrammDefaultPath)
                                    FileReadOkay = UserBerechtigungen.DirectoryPermissionsExist(APPSetting.FolderAlleUserEinstellungen, APPSetting.ProgrammDefaultPath, "FileRead")

                                    If FileReadOkay = True Then
                                        UserBerechtigungen = New UserAccessRights(APPSetting.ProgrammDefaultPath)
                                        FileWiteOkay = UserBerechtigungen.DirectoryPermissionsExist(APPSetting.FolderAlleUserEinstellungen, APPSetting.ProgrammDefaultPath, "FileWrite")

                                        If FileWiteOkay = False Then
                                            APPSetting.MessungMitLokalerProgrammKopie = False
                                        End If
                                    Else
                                        APPSetting.MessungMitLokalerProgrammKopie = False
                                    End If
                                Else
                                    APPSetting.MessungMitLokalerProgrammKopie = False
                                End If
                            Else
                                ' ## Action ##
                                Me.WindowState = FormWindowState.Minimized
                                ' ## Action ##
                                ' Info geben, dass Pfad nicht existiert. Letztendlich wird die Variable "APPSetting.MessungMitLokalerProgrammKopie" auf False gesetzt.
                                InfoPathDoesntExist(APPSetting.ProgrammDefaultPath, languege.Einstellungen(34))
                                ' ## Action ##
                                APPSetting.MessungMitLokalerProgrammKopie = False
                                ' ## Action ##
                                Me.WindowState = FormWindowState.Normal
                                ' ## Action ##
                            End If
                        End If


                        .ProgrammMitDoppelklickStarten = chkProgrammMitDoppelklickStarten.Checked

                        .BarcodeNichtSplitten = rbtBarcodeNichtSplitten.Checked
                        .ParameterEingabemoeglichkeitBeiPalettenlaufSperren = chk_ParameterEingabemoeglichkeitBeiPalettenlaufSperren.Checked
                        ' When the selected-program label shows anything other than "...",
                        ' parameter input follows the lock option; with "..." it is enabled
                        ' regardless of that option.
                        Select Case frmHaupt.lbl_AusgewaehltesProgramm.Text <> "..."
                            Case True
                                EingabemoeglichkeitParameterPalettenlauf(Not .ParameterEingabemoeglichkeitBeiPalettenlaufSperren)
                            Case False
                                EingabemoeglichkeitParameterPalettenlauf(True)
                        End Select

                        ' Runs after ProgrammkopiePfad and ProgrammDefaultPath have been stored.
                        ProgrammPfadBestandsteileErmitteln() ' die Algemeinen Programm paths werden ermittelt.

                        ' The program-selection buttons and the start menu item below are disabled
                        ' whenever selection is locked.
                        frmHaupt.but_PPHinzu.Enabled = Not APPSetting.ProgrammAuswahlSperren
                        frmHaupt.but_Palettenprogramm_Auswahl.Enabled = Not APPSetting.ProgrammAuswahlSperren

                        ' The pallet start button stays disabled while the label shows "...", even
                        ' when selection is not locked.
                        Select Case frmHaupt.lbl_AusgewaehltesProgramm.Text = "..."
                            Case True
                                frmHaupt.but_Palettenprogramm_Start.Enabled = False
                            Case False
                                frmHaupt.but_Palettenprogramm_Start.Enabled = Not APPSetting.ProgrammAuswahlSperren
                        End Select

                        frmHaupt.ProgrammStartenMenu.Enabled = Not APPSetting.ProgrammAuswahlSperren

                        ' Only the list radio buttons are read; choosing the settings option is
                        ' stored as False.
                        .StartMitListeMehrfachlauf = rbtListeMehrfachlauf.Checked
                        .StartMitListePalettenlauf = rbtListePalettenlauf.Checked

                        .NachProgrammStartRemotePanelAktivierenEinfachlauf = chkNachProgrammStartRemotePanelAktivierenEinfachlauf.Checked
                        .NachProgrammStartRemotePanelAktivierenMehrfachlauf = chkNachProgrammStartRemotePanelAktivierenMehrfachlauf.Checked
                        .NachProgrammStartRemotePanelAktivierenPalettenlauf = chkNachProgrammStartRemotePanelAktivierenPalettenlauf.Checked

                        .ZuletztVerwendeteVariablenwertFuerJedesProgrammVorschlagen = chkZuletztVerwendeteVariablenwertFuerJedesProgrammVorschlagen.Checked
                        ' Only rbtNurEinmal is read; rbtImmer being checked is stored as False.
                        .LetzteVariablenAutomatischUebernehmen = rbtNurEinmal.Checked

                        .NachEinscannenImmerEinProgrammStartenEinfachlauf = chkNachEinscannenImmerEinProgrammStartenEinfachlauf.Checked
                        .StartProgrammNameEinfachlauf = lblStartProgrammNameEinfachlauf.Text

                        .NachEinscannenImmerEinProgrammStartenPalettenlauf = chkNachEinscannenImmerEinProgrammStartenPalettenlauf.Checked
                        .StartProgrammNamePalettenlauf = lblStartProgrammNamePalettenlauf.Text
                        ' Written last, so the options from the start lists to the start program
                        ' names above are saved as well.
                        EinstellungenSchreiben()

                    End With


            End Select

            ' Also reached after a command-line start, so the dialog closes in both cases.
            FormBeenden()

            ' Reset only after a completed apply; an exception above leaves the flag set and the
            ' dialog open.
            ListenpfadGeloescht = False


        Catch ex As Exception

            DebugdateiSchreibenUndSchliessen(ex.StackTrace)

        End Try
    End Sub

#End Region

#Region "Funktionen"

    ''' <summary>
    ''' Converts field text into a positive whole number, falling back to DefaultValue. Non-numeric
    ''' text and text equal to zero return the default, and any other value returns its rounded
    ''' absolute value: "-2.6" gives 3, and "2.5" gives 2 because halves round to even. Callers pass
    ''' 5 and 2 as the defaults.
    ''' </summary>
    Private Function AktuellerWert(curValue As String, DefaultValue As String) As Integer

        Try

            Select Case IsNumeric(curValue)
                Case False
                    Return CInt(DefaultValue)
                Case True
                    ' The string is compared with the number 0, so text such as "0" or "0.0" also
                    ' selects the default.
                    Select Case curValue
                        Case (0)
                            Return CInt(DefaultValue)
                        Case Else
                            Return CInt(Math.Abs(CDbl(curValue)))
                    End Select

            End Select

        Catch ex As Exception

            DebugdateiSchreibenUndSchliessen(ex.StackTrace)

        End Try

        ' Reached only when an exception was caught above, for example when the absolute value
        ' does not fit in Integer.
        Return CInt(DefaultValue)

    End Function

#End Region

#Region "Form wird geschlossen"

    ''' <summary>
    ''' Brings the main form back whenever the dialog has been closed, including closing it without
    ''' using either button.
    ''' </summary>
    Private Sub frm_Einstellungen_FormClosed(sender As Object, e As FormClosedEventArgs)

        Try

            frmHaupt.Show()

        Catch ex As Exception

            DebugdateiSchreibenUndSchliessen(ex.StackTrace)

        End Try
    End Sub

#End Region

#Region "Listenphad"

    ''' <summary>
    ''' Lets the user pick the list folder, starting from the current Listenpfad. Only the label is
    ''' updated here; Listenpfad itself is set in Übernehmen.
    ''' </summary>
    Private Sub but_Listenpfad_Click(sender As Object, e As EventArgs) Handles but_Listenpfad.Click

        Try

            ' PathSelect Window
            'Startpfad
            frmHaupt.Ordnerauswahl.SelectedPath = Listenpfad
            ' The DialogResult is not examined; the code continues from SelectedPath alone.
            frmHaupt.Ordnerauswahl.ShowDialog()
            'Startpfad
            ' AB hier nur in Ordnerpfad gegangen, wenn die PathWindow geschlossen wird.

            ' Wenn in der PathDialogbox "Abbrechen" zurückgegeben wird
            If frmHaupt.Ordnerauswahl.SelectedPath = "" Then Exit Sub

            ' Verweiträger zur Boxen-Liste
            Dim OrdnerListe As New System.IO.DirectoryInfo(frmHaupt.Ordnerauswahl.SelectedPath)

            ' The chosen path is shown in the label and is taken over only when Übernehmen runs
            ' and the delete flag is not set.
            lbl_Listenpfad.Text = frmHaupt.Ordnerauswahl.SelectedPath

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try

    End Sub

#End Region


End Class
