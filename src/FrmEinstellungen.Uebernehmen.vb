' Implements the settings dialog's apply step and its helper handlers. Nothing is stored while the
' user edits; labels, check boxes and the colour preview panels hold the pending values. The apply
' click converts and validates the input, copies it into APPSetting, turns off options whose
' folders fail the existence or permission checks, updates controls on FrmHaupt, and then calls
' EinstellungenSchreiben, SingleFilter and FormBeenden in that order. AktuellerWert turns free
' text into a positive integer or a default. The FormClosed handler can turn barcode file reading
' back on and always shows the main form again.
Option Explicit On
Option Infer Off
Imports System.IO

Partial Public Class FrmEinstellungen
    Inherits System.Windows.Forms.Form

    Private Sub But_Uebernehmen_Click(sender As Object, e As EventArgs) Handles but_Uebernehmen.Click
        Const ConstBool As Boolean = True
        Try
            ' When GestartetMitCommandZeile is True, no setting is copied or written; only the
            ' filter refresh, FormBeenden and the ListenpfadGeloescht reset below run.
            If Not GestartetMitCommandZeile Then
                Dim ShutDownCounterWert As Integer
                Dim WaitTimeOnStartWert As Integer
                Try
                    ' CInt on text accepts numeric strings only ("12" gives 12, "abc" throws
                    ' InvalidCastException, a value beyond Int32 throws OverflowException), and a
                    ' fractional entry is rounded ("3.6" gives 4).
                    ShutDownCounterWert = CInt(tbxShutDownCounter.Text)
                    WaitTimeOnStartWert = CInt(tbxWaitTimeOnStartPCDMIS.Text)
                Catch exEingabe As InvalidCastException
                    ' The message uses the form's caption, and Exit Sub leaves the form open, so
                    ' the filter refresh and FormBeenden are skipped as well.
                    MessageBox.Show(exEingabe.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                Catch exEingabe As OverflowException
                    MessageBox.Show(exEingabe.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End Try
                With APPSetting
                    ' The combo text is compared with the localised entries 6, 7 and 8 of
                    ' Languege.Registerkarten and stored as the codes 2, 3 and 4. Any other text,
                    ' including an empty one, falls back to 2.
                    Select Case CbxProgrammeFilternNach.Text
                        Case Languege.Registerkarten(6)
                            .ProgrammeFilternNach = 2
                        Case Languege.Registerkarten(7)
                            .ProgrammeFilternNach = 3
                        Case Languege.Registerkarten(8)
                            .ProgrammeFilternNach = 4
                        Case Else
                            .ProgrammeFilternNach = 2
                    End Select
                    .BarCodeImmerWaehlbar = chk_BarCodeImmerWaehlbar.Checked
                    .PCDMIS_Unsichtbar = chk_Unsichtbar.Checked
                    ' Visibility is applied to PCD.App at once, not only stored. When it is
                    ' hidden, the main form's close-at-end box is forced on. When it is visible,
                    ' the box is restored from ProgrammAmEndeSchliessen. ConstBool is True, so
                    ' Case ConstBool is the visible branch.
                    PCD.App.Visible = Not .PCDMIS_Unsichtbar
                    Select Case PCD.App.Visible
                        Case False
                            FrmHaupt.cbx_ProgrammAmEndeSchliessen.Checked = True
                        Case ConstBool
                            FrmHaupt.cbx_ProgrammAmEndeSchliessen.Checked = .ProgrammAmEndeSchliessen
                    End Select
                    ' Whichever branch ran, the box's Enabled state follows Freigabe.
                    FrmHaupt.cbx_ProgrammAmEndeSchliessen.Enabled = Freigabe
                    ' ListenpfadGeloescht wins over whatever the label shows. The flag is cleared
                    ' near the end of this handler, but only when no exception occurred.
                    If ListenpfadGeloescht Then
                        Listenpfad = ""
                    Else
                        Listenpfad = lbl_Listenpfad.Text
                    End If
                    .BarCodeStatus.ActivateLastStatus = chkActivateLastStatus.Checked
                    .WarnGrenze = tbxWarningLimit.Text
                    ' Both values were converted before any setting was changed; invalid text
                    ' shows a message and leaves the dialog open with nothing applied.
                    .ShutDownCounter = ShutDownCounterWert
                    .WaitTimeOnStartPCDMIS = WaitTimeOnStartWert
                    .SaveCloseProgramOptionEverytime = chkSaveCloseProgramOptionEverytime.Checked
                    .StartBarcodeReadingByHand = chkStartBarcodeReadingByHand.Checked

                    .ReadBarcodeFromFile = chkReadBarcodeFromFile.Checked
                    .BarcodeFileForReading = lblBarcodeStartFile.Text

                    .NachLadenVomProgrammZuVorrichtungWechseln = chkNachLadenVomProgrammZuVorrichtungWechseln.Checked
                    ' AktuellerWert with default 5 maps "" and "0" to 5, "-3" to 3 and "7" to 7.
                    ' CType(5, String) is simply "5".
                    .AnzeigeDauerBarcodeStart = AktuellerWert(tbx_AnzeigeDauerBeiBarcodestart.Text, CType(5, String))
                    .BildBeiBCAnzeigen = chk_BildBeiBCAnzeigen.Checked
                    .AufBarCodeFokusSetzen = chk_AufBarCodeFokusSetzen.Checked
                    .KurzberichtAnzeigen = cbx_KurzberichtAnzeigen.Checked

                    .APPImmerVorne = chk_APPImmerVorne.Checked
                    FrmHaupt.TopMost = .APPImmerVorne
                    .APP_Minimieren = chk_APPMinimieren.Checked
                    .LogDateiSchreiben = chk_PPLogdateiSchreiben.Checked
                    ' Every colour is read back from a preview panel's BackColor. The colour click
                    ' handlers below change only these panels, so a picked colour takes effect
                    ' only here.
                    .FarbeNichtMessen = anz_Demarkiert.BackColor
                    .FarbeMessen = anz_Markiert.BackColor
                    .FarbeGemessen_IOEinzell = anz_AbgeschlossenEinzell.BackColor
                    .FarbeGemessen_NIOEinzell = anz_AbgeschlossenMasseOOTEinzell.BackColor
                    .FarbeGemessen_CritEinzel = anz_AbgeschlossenMasseCritEinzel.BackColor
                    .FarbeGemessen_IO = anz_Abgeschlossen.BackColor
                    .FarbeGemessen_NIO = anz_AbgeschlossenMasseOOT.BackColor
                    .FarbeGemessen_Crit = anz_AbgeschlossenMasseCrit.BackColor

                    .FarbeInMessung = anz_MessungLaeuft.BackColor

                    .ProgrammkopieAnlegen = chk_ProgrammkopieAnlegen.Checked

                    .BestaetigungBeiPPStartMitBCOhneBestaetigungEinfachlauf = chkBestaetigungBeiPPStartMitBCOhneBestaetigungEinfachlauf.Checked
                    .BestaetigungBeiPPStartMitBCOhneBestaetigungMehrfachlauf = chk_BestaetigungBeiPPStartMitBCOhneBestaetigungMehrfachlauf.Checked
                    .BestaetigungBeiPPStartMitBCOhneBestaetigungPalettenlauf = chk_BestaetigungBeiPPStartMitBCOhneBestaetigungPalettenlauf.Checked
                    .BestaetigungBeiPPStartManuellOhneBestaetigungEinfachlauf = chkBestaetigungBeiPPStartManuellOhneBestaetigungEinfachlauf.Checked
                    .BestaetigungBeiPPStartManuellOhneBestaetigungPalettenlauf = chk_BestaetigungBeiPPStartManuellOhneBestaetigungPalettenlauf.Checked

                    .APPEinstellungenPfadWaehlbar = chk_APPEinstellungenPfadWaehlbar.Checked
                    .FolderAlleEinstellungen = lbl_Einstellungenpfad.Text

                    ' The chosen settings folder stays enabled only if it exists and three checks
                    ' for FolderAlleUserEinstellungen pass in the order FileCopy, FileRead,
                    ' FileWrite. The first failing check turns the option off, and each check uses
                    ' a fresh UserAccessRights object. FolderAlleEinstellungen keeps the label
                    ' path even when the option is switched off.
                    If .APPEinstellungenPfadWaehlbar Then
                        If Directory.Exists(.FolderAlleEinstellungen) Then
                            Dim Check As Boolean = False
                            Dim Kontrolle As New Engine.UserAccessRights(.FolderAlleEinstellungen)
                            Check = Kontrolle.DirectoryPermissionsExist(.FolderAlleUserEinstellungen, .FolderAlleEinstellungen, "FileCopy")
                            If Check Then
                                Kontrolle = New Engine.UserAccessRights(.FolderAlleEinstellungen)
                                Check = Kontrolle.DirectoryPermissionsExist(.FolderAlleUserEinstellungen, .FolderAlleEinstellungen, "FileRead")
                                If Check Then
                                    Kontrolle = New Engine.UserAccessRights(.FolderAlleEinstellungen)
                                    Check = Kontrolle.DirectoryPermissionsExist(.FolderAlleUserEinstellungen, .FolderAlleEinstellungen, "FileWrite")
                                    If Not Check Then
                                        .APPEinstellungenPfadWaehlbar = False
                                    End If
                                Else
                                    .APPEinstellungenPfadWaehlbar = False
                                End If
                            Else
                                .APPEinstellungenPfadWaehlbar = False
                            End If
                        Else
                            ' The form is minimised for the duration of InfoPathDoesntExist
                            ' (called with the path and text entry 32), the option is turned off,
                            ' and the form is then restored to normal size.
                            WindowState = FormWindowState.Minimized
                            InfoPathDoesntExist(.FolderAlleEinstellungen, Languege.Einstellungen(32))
                            .APPEinstellungenPfadWaehlbar = False
                            WindowState = FormWindowState.Normal
                        End If
                    End If

                    ' Same mapping as above with default 2: non-numeric or zero text gives 2, a
                    ' negative number gives its absolute value.
                    .VerzoegerungsZeitBeimBCStart = AktuellerWert(txtVerzoegerungszeitBeiBCStart.Text, CType(2, String))

                    .UebergebenImEinzelllauf = chkEinzelllauf.Checked
                    .UebergebenImMehrfachlauf = chkMehrfachlauf.Checked
                    .UebergebenImPalettenlauf = chkPalettenlauf.Checked

                    .LoadDefaultValuesPallet = ChkLoadDefaultValPallet.Checked
                    ' SelectedIndex is stored as it is, so a combo box with no selection stores
                    ' -1.
                    .Name_1 = cbx_Name_1.SelectedIndex
                    .Name_2 = cbx_Name_2.SelectedIndex
                    .Name_3 = cbx_Name_3.SelectedIndex
                    .Name_4 = cbx_Name_4.SelectedIndex
                    .ProgrammkopiePfadGesetzt = chk_ProgrammHauptAuswaehlen.Checked
                    ' With the box unchecked the previous ProgrammkopiePfad is kept, not cleared.
                    If .ProgrammkopiePfadGesetzt Then
                        .ProgrammkopiePfad = lbl_Pfad.Text
                    End If
                    .ProgrammAuswahlSperren = ChkProgrammAuswahlSperren.Checked

                    ' The multi-run grid's text colour follows the newly stored FarbeMessen
                    ' immediately.
                    FrmHaupt.dgvMessauftragMehrfachlauf.DefaultCellStyle.ForeColor = .FarbeMessen

                    .MessungMitLokalerProgrammKopie = chkMessungMitLokalerProgrammKopie.Checked
                    .ProgrammDefaultPath = lblTempOrdnerFuerMessablauf.Text

                    ' Same existence and three-step permission check as for the settings folder,
                    ' here for the local program-copy folder. Failure turns
                    ' MessungMitLokalerProgrammKopie off, and a missing folder reports text entry
                    ' 34.
                    If .MessungMitLokalerProgrammKopie Then
                        If Directory.Exists(.ProgrammDefaultPath) Then
                            Dim Check As Boolean = False
                            Dim Kontrolle As New Engine.UserAccessRights(.ProgrammDefaultPath)
                            Check = Kontrolle.DirectoryPermissionsExist(.FolderAlleUserEinstellungen, .ProgrammDefaultPath, "FileCopy")
                            If Check Then
                                Kontrolle = New Engine.UserAccessRights(.ProgrammDefaultPath)
                                Check = Kontrolle.DirectoryPermissionsExist(.FolderAlleUserEinstellungen, .ProgrammDefaultPath, "FileRead")
                                If Check Then
                                    Kontrolle = New Engine.UserAccessRights(.ProgrammDefaultPath)
                                    Check = Kontrolle.DirectoryPermissionsExist(.FolderAlleUserEinstellungen, .ProgrammDefaultPath, "FileWrite")
                                    If Not Check Then
                                        .MessungMitLokalerProgrammKopie = False
                                    End If
                                Else
                                    .MessungMitLokalerProgrammKopie = False
                                End If
                            Else
                                .MessungMitLokalerProgrammKopie = False
                            End If
                        Else
                            WindowState = FormWindowState.Minimized
                            InfoPathDoesntExist(.ProgrammDefaultPath, Languege.Einstellungen(34))
                            .MessungMitLokalerProgrammKopie = False
                            WindowState = FormWindowState.Normal
                        End If
                    End If


                    .ProgrammMitDoppelklickStarten = chkProgrammMitDoppelklickStarten.Checked
                    .BarcodeNichtSplitten = rbtBarcodeNichtSplitten.Checked
                        .ParameterEingabemoeglichkeitBeiPalettenlaufSperren = chk_ParameterEingabemoeglichkeitBeiPalettenlaufSperren.Checked
                        .ShowClampingNumber = Chk_ShowClampingNumber.Checked

                    ' The size is read only when the clamping number is shown; otherwise the old
                    ' value stays. It comes from section AppSettings, key ClampingNumSize of
                    ' "<ProductName>.ini" in the folder just taken from lbl_Einstellungenpfad,
                    ' with "52" as the default.
                    If .ShowClampingNumber Then
                        .ClampingNumSize = IniRead("AppSettings", "ClampingNumSize", CType(52, String), _
                                                   Path.Combine(.FolderAlleEinstellungen, Application.ProductName.ToString & ".ini"))
                    End If
                        .OriginAfterAbortMulti = Chk_OriginAfterAbortMulti.Checked
                        .OriginAfterAbortPallet = Chk_OriginAfterAbortPallet.Checked

                    .AbortOptionsMulti.Restart = ChkRestartMulti.Checked
                    .AbortOptionsMulti.NextMR = ChkNextMrMulti.Checked
                    .AbortOptionsMulti.Abort = ChkAbortMulti.Checked

                    .AbortOptionsPallet.Restart = ChkRestartPallet.Checked
                    .AbortOptionsPallet.NextMR = ChkNextMrPallet.Checked
                    .AbortOptionsPallet.Abort = ChkAbortPallet.Checked

                    ' A program counts as selected when the label holds more than three
                    ' characters, so the three-character "..." placeholder takes the Case Else
                    ' branch. That branch always enables parameter input; otherwise input follows
                    ' the inverse of the pallet lock.
                    Select Case FrmHaupt.lbl_AusgewaehltesProgramm.Text.Length > 3
                        Case ConstBool
                            EingabemoeglichkeitParameterPalettenlauf(Not (.ParameterEingabemoeglichkeitBeiPalettenlaufSperren))
                        Case Else
                            EingabemoeglichkeitParameterPalettenlauf(ConstBool)
                    End Select

                    ' Runs after all program-copy settings above have been assigned.
                    ProgrammPfadBestandsteileErmitteln()

                    FrmHaupt.but_PPHinzu.Enabled = Not .ProgrammAuswahlSperren
                    FrmHaupt.but_Palettenprogramm_Auswahl.Enabled = Not .ProgrammAuswahlSperren
                    ' "..." means no program is selected, so the pallet start button stays
                    ' disabled even when program selection is not locked.
                    Select Case FrmHaupt.lbl_AusgewaehltesProgramm.Text = "..."
                        Case ConstBool
                            FrmHaupt.but_Palettenprogramm_Start.Enabled = False
                        Case False
                            FrmHaupt.but_Palettenprogramm_Start.Enabled = Not .ProgrammAuswahlSperren

                    End Select

                    FrmHaupt.ProgrammStartenMenu.Enabled = Not .ProgrammAuswahlSperren

                    .StartMitListeMehrfachlauf = rbtListeMehrfachlauf.Checked
                    .StartMitListePalettenlauf = rbtListePalettenlauf.Checked

                    .NachProgrammStartRemotePanelAktivierenEinfachlauf = chkNachProgrammStartRemotePanelAktivierenEinfachlauf.Checked
                    .NachProgrammStartRemotePanelAktivierenMehrfachlauf = chkNachProgrammStartRemotePanelAktivierenMehrfachlauf.Checked
                    .NachProgrammStartRemotePanelAktivierenPalettenlauf = chkNachProgrammStartRemotePanelAktivierenPalettenlauf.Checked

                    .ZuletztVerwendeteVariablenwertFuerJedesProgrammVorschlagen = chkZuletztVerwendeteVariablenwertFuerJedesProgrammVorschlagen.Checked

                    .LetzteVariablenAutomatischUebernehmen = rbtNurEinmal.Checked

                    ' The automatic start program is kept only if its file exists. Otherwise the
                    ' name is reset to the "..." placeholder and the option is forced off, so a
                    ' missing file can never be auto-started.
                    If File.Exists(lblStartProgrammNameEinfachlauf.Text) Then
                        .NachEinscannenImmerEinProgrammStartenEinfachlauf = chkNachEinscannenImmerEinProgrammStartenEinfachlauf.Checked
                        .StartProgrammNameEinfachlauf = lblStartProgrammNameEinfachlauf.Text
                    Else
                        .StartProgrammNameEinfachlauf = "..."
                        .NachEinscannenImmerEinProgrammStartenEinfachlauf = False
                    End If

                    ' Same rule for the pallet run: a missing file resets the name to "..." and
                    ' clears the option.
                    If File.Exists(lblStartProgrammNamePalettenlauf.Text) Then
                        .NachEinscannenImmerEinProgrammStartenPalettenlauf = chkNachEinscannenImmerEinProgrammStartenPalettenlauf.Checked
                        .StartProgrammNamePalettenlauf = lblStartProgrammNamePalettenlauf.Text
                    Else
                        .StartProgrammNamePalettenlauf = "..."
                        .NachEinscannenImmerEinProgrammStartenPalettenlauf = False
                    End If

                    ' Each add-on hook has one check box for its Use flag and one grid, turned
                    ' into a string by CreateStringWithAllAddOns below. The pairs must stay
                    ' matched hook by hook.
                    .UseAddOns.UseAddOnStartOfOperatorInterface.Use = chkUseAddOnStartOfOperatorInterface.Checked
                    .UseAddOns.UseAddOnBeforeProgramStart.Use = chkUseAddOnBeforeProgramStart.Checked
                    .UseAddOns.UseAddOnBeforeProgramClose.Use = chkUseAddOnBeforeProgramClose.Checked
                    .UseAddOns.UseAddOnIfProgramClosed.Use = chkUseAddOnIfProgramClosed.Checked
                    .UseAddOns.UseAddOnAfterReceivedDataFromBarCodeReader.Use = chkUseAddOnAfterReceivedDataFromBarCodeReader.Checked
                    .UseAddOns.UseAddOnAfterReceivedDataFromBarCodeReaderForTextBox.Use = chkUseAddOnAfterReceivedDataFromBarCodeReaderForTheTextBox.Checked
                    .UseAddOns.UseAddOnAfterCreatingFileForSettingsByPalletRun.Use = chkUseAddOnAfterCreatingFileForSettingsByPalletRun.Checked
                    .UseAddOns.UseAddOnAfterPartProgramWasOpen.Use = chkUseAddOnAfterPartProgramWasOpen.Checked
                    .UseAddOns.UseAddOnAfterClosingOfPictureForm.Use = ChkUseAddOnAfterClosingOfPictureForm.Checked

                    .UseAddOns.UseAddOnStartOfOperatorInterface.ListOfUsedMethod = CreateStringWithAllAddOns(dgvUseAddOnStartOfOperatorInterface)
                    .UseAddOns.UseAddOnBeforeProgramStart.ListOfUsedMethod = CreateStringWithAllAddOns(dgvUseAddOnBeforeProgramStart)
                    .UseAddOns.UseAddOnBeforeProgramClose.ListOfUsedMethod = CreateStringWithAllAddOns(dgvUseAddOnBeforeProgramClose)
                    .UseAddOns.UseAddOnIfProgramClosed.ListOfUsedMethod = CreateStringWithAllAddOns(dgvUseAddOnIfProgramClosed)
                    .UseAddOns.UseAddOnAfterReceivedDataFromBarCodeReader.ListOfUsedMethod = CreateStringWithAllAddOns(dgvUseAddOnAfterReceivedDataFromBarCodeReader)
                    .UseAddOns.UseAddOnAfterReceivedDataFromBarCodeReaderForTextBox.ListOfUsedMethod = CreateStringWithAllAddOns(dgvUseAddOnAfterReceivedDataFromBarCodeReaderForTheTextBox)
                    .UseAddOns.UseAddOnAfterCreatingFileForSettingsByPalletRun.ListOfUsedMethod = CreateStringWithAllAddOns(dgvUseAddOnAfterCreatingFileForSettingsByPalletRun)
                    .UseAddOns.UseAddOnAfterPartProgramWasOpen.ListOfUsedMethod = CreateStringWithAllAddOns(dgvUseAddOnAfterPartProgramWasOpen)
                    .UseAddOns.UseAddOnAfterClosingOfPictureForm.ListOfUsedMethod = CreateStringWithAllAddOns(DgvUseAddOnAfterClosingOfPictureForm)
                    .RunExternalApplication.AplicationFullName = lblAplicationFullName.Text
                    .RunExternalApplication.Run = chkAplicationRun.Checked
                    .PCDMIS_AutoStart = Chk_PcdAutoStart.Checked
                    .IgnorePcdMsg.MoveWristMulti = ChkMsgMoveWristMulti.Checked
                    .IgnorePcdMsg.MoveWristPallet = ChkMsgMoveWristPallet.Checked

                    ' Called only after every assignment and every correction made by the path and
                    ' file checks, so it sees the final values.
                    EinstellungenSchreiben()
                End With
            End If
            ' Also runs in command-line mode. The reset of ListenpfadGeloescht comes last, so an
            ' exception in SingleFilter or FormBeenden leaves the flag set.
            SingleFilter(FrmHaupt.lbl_PPFilterRegister)
            FormBeenden()
            ListenpfadGeloescht = False
        Catch ex As Exception
            ' Any failure ends the handler: the stack trace goes to the debug file and the
            ' remaining steps are skipped.
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    '-----------------------------------------------------------------------------------------------
    ' Datum        : 18.02.2014 
    '------------------------------------------------------------------------------------------------
    Private Function AktuellerWert(ByVal curValue As String, ByVal DefaultValue As String) As Integer
        Const ConstBool As Boolean = True
        ' Non-numeric text returns the default right away. Numeric text equal to zero also returns
        ' the default; any other number is made positive and rounded ("-4.6" gives 5). The final
        ' assignment is reached only after an exception, for example "1e12", which passes
        ' IsNumeric but overflows CInt; the trace is logged and the default is returned.
        Try

            Select Case IsNumeric(curValue)
                Case False
                    AktuellerWert = CInt(DefaultValue)
                    Exit Function
                Case ConstBool
                    Select Case curValue
                        ' The string is compared numerically with 0, so "0", "00" and "0.0" all
                        ' select the default.
                        Case 0
                            AktuellerWert = CInt(DefaultValue)
                        Case Else
                            AktuellerWert = CInt(Math.Abs(CDbl(curValue)))
                    End Select
                    Exit Function
                Case Else
                    Exit Select
            End Select

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
        AktuellerWert = CInt(DefaultValue)
    End Function

    Private Sub Frm_Einstellungen_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        Try

            ' Runs on every close, whether or not the settings were applied. Barcode file reading
            ' is reactivated only when reading is not started by hand, ActivateLastStatus is set
            ' and the last status was active.
            If Not APPSetting.StartBarcodeReadingByHand Then
                If APPSetting.BarCodeStatus.ActivateLastStatus Then
                    If APPSetting.BarCodeStatus.LastStatus Then
                        FrmHaupt.MenueBarcodeFileReadingActivateDoubleClick()
                    End If
                End If
            End If

            ' The main form is shown again even when the reactivation above throws, because the
            ' exception is caught inside this same Try only after this line would be skipped; if
            ' it throws, the form is not shown.
            FrmHaupt.Show()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    Private Sub But_Listenpfad_Click(sender As Object, e As EventArgs) Handles but_Listenpfad.Click
        Const ConstBool As Boolean = True
        Try
            Dim FolderBrowserDialog As New Engine.OpenFolderDialog  'Warnung "New" abgeschaltet, da dieser Dialog im gemeinsam genutzen Engine-Ordner liegt
            ' The browser opens at the current Listenpfad, not at the pending label text.
            FolderBrowserDialog.InitialDirectory = Listenpfad

            If FolderBrowserDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' A trailing backslash is ensured ("C:\Daten" becomes "C:\Daten\", "C:\" stays
                ' unchanged). A cancelled dialog leaves the label as it was.
                Select Case FolderBrowserDialog.SelectedPath.EndsWith("\")
                    Case ConstBool
                        lbl_Listenpfad.Text = FolderBrowserDialog.SelectedPath
                    Case Else
                        lbl_Listenpfad.Text = FolderBrowserDialog.SelectedPath & "\"
                End Select
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Shared by the display-duration and delay text boxes. Non-numeric text, including empty text,
    ''' becomes "0". Setting Text raises this event again, but "0" is numeric, so the nested call
    ''' changes nothing.
    ''' </summary>
    Private Sub Tbx_AnzeigeDauerBeiBarcodestart_TextChanged(sender As Object, e As EventArgs) Handles tbx_AnzeigeDauerBeiBarcodestart.TextChanged, txtVerzoegerungszeitBeiBCStart.TextChanged
        Try
            With DirectCast(sender, TextBox)
                If Not IsNumeric(.Text) Then
                    .Text = CStr(0)
                End If
                ' A leading minus is removed ("-5" becomes "5"), which again re-enters this
                ' handler with valid text. AktuellerWert later maps a remaining "0" to its
                ' default.
                If Strings.Left(.Text, 1) = "-" Then
                    .Text = Strings.Right(.Text, .Text.Length - 1)
                End If
            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Changedate   :	26.03.2014
    ' Description  :	Farbe(Programm-Farben)
    '----------------------------------------------------------------------------------------------
    Private Sub Anz_Markiert_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles anz_Markiert.Click
        Try
            ' One ColorDialog is shared by all colour panels, so each handler sets its options
            ' again. The dialog starts from the stored colour, not from the panel's current
            ' colour. The result of ShowDialog is not checked: on Cancel, Color still holds the
            ' stored value, so the panel goes back to APPSetting.FarbeMessen and an earlier
            ' unapplied pick is lost.
            With ColorDialog
                .Color = APPSetting.FarbeMessen
                .AnyColor = False
                .SolidColorOnly = True
            End With
            ColorDialog.ShowDialog()
            anz_Markiert.BackColor = ColorDialog.Color
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Changedate   :	26.03.2014
    ' Description  :	Farbe(Programm-Farben)
    '----------------------------------------------------------------------------------------------
    Private Sub Anz_Demarkiert_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles anz_Demarkiert.Click
        Try
            ' Same pattern for the not-to-measure colour: the dialog starts from FarbeNichtMessen,
            ' and Cancel resets the panel to it.
            With ColorDialog
                .Color = APPSetting.FarbeNichtMessen
                .AnyColor = False
                .SolidColorOnly = True
            End With
            ColorDialog.ShowDialog()
            anz_Demarkiert.BackColor = ColorDialog.Color
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Changedate   :	26.03.2014
    ' Description  :	Farbe(Programm-Farben)
    '----------------------------------------------------------------------------------------------
    Private Sub Anz_Abgeschlossen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles anz_Abgeschlossen.Click
        Try
            ' Same pattern for the passed colour: the dialog starts from FarbeGemessen_IO, which
            ' apply later reads back from this panel.
            With ColorDialog
                .Color = APPSetting.FarbeGemessen_IO
                .AnyColor = False
                .SolidColorOnly = True
            End With
            ColorDialog.ShowDialog()
            anz_Abgeschlossen.BackColor = ColorDialog.Color
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Changedate   :	26.03.2014
    ' Description  :	Farbe(Programm-Farben)
    '----------------------------------------------------------------------------------------------
    Private Sub Anz_AbgeschlossenMasseCrit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles anz_AbgeschlossenMasseCrit.Click
        Try
            ' Same pattern for the critical colour: the dialog starts from FarbeGemessen_Crit.
            With ColorDialog
                .Color = APPSetting.FarbeGemessen_Crit
                .AnyColor = False
                .SolidColorOnly = True
            End With
            ColorDialog.ShowDialog()
            anz_AbgeschlossenMasseCrit.BackColor = ColorDialog.Color
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub


    '----------------------------------------------------------------------------------------------
    ' Changedate   :	26.03.2014
    ' Description  :	Farbe(Programm-Farben)
    '----------------------------------------------------------------------------------------------
    Private Sub Anz_AbgeschlossenMasseOOT_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles anz_AbgeschlossenMasseOOT.Click
        Try
            ' Same pattern for the out-of-tolerance colour: the dialog starts from
            ' FarbeGemessen_NIO.
            With ColorDialog
                .Color = APPSetting.FarbeGemessen_NIO
                .AnyColor = False
                .SolidColorOnly = True
            End With
            ColorDialog.ShowDialog()
            anz_AbgeschlossenMasseOOT.BackColor = ColorDialog.Color
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Changedate   :	26.03.2014
    ' Description  :	Farbe(Programm-Farben)
    '----------------------------------------------------------------------------------------------
    Private Sub Anz_MessungLaeuft_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles anz_MessungLaeuft.Click
        Try
            ' Same pattern for the in-progress colour: the dialog starts from FarbeInMessung.
            With ColorDialog
                .Color = APPSetting.FarbeInMessung
                .AnyColor = False
                .SolidColorOnly = True
            End With
            ColorDialog.ShowDialog()
            anz_MessungLaeuft.BackColor = ColorDialog.Color
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Changedate   :	14.05.2014
    ' Description  :	Nachsehen beim anklicken, was im Bild steht, (Programmkopie ankreuzen = ein)
    '                   (Programmkopie ankreuzen = aus)
    '----------------------------------------------------------------------------------------------
    Private Sub Chk_ProgrammkopieAnlegen_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk_ProgrammkopieAnlegen.CheckedChanged
        Try
            ' All program-copy path controls are shown or hidden together with the checkbox.
            ' Hidden controls keep their values, and apply still reads them.
            With chk_ProgrammkopieAnlegen
                chk_ProgrammHauptAuswaehlen.Visible = .Checked
                lbl_Pfad.Visible = .Checked
                lbl_Bs_1.Visible = .Checked
                lbl_Bs_2.Visible = .Checked
                lbl_Bs_3.Visible = .Checked
                cbx_Name_1.Visible = .Checked
                cbx_Name_2.Visible = .Checked
                cbx_Name_3.Visible = .Checked
                cbx_Name_4.Visible = .Checked
                but_PfadSaetzen.Visible = .Checked
            End With
            ' After the block above, the set-path button is visible only when both the copy box
            ' and chk_ProgrammHauptAuswaehlen are checked.
            Select Case chk_ProgrammkopieAnlegen.Checked
                Case True
                    but_PfadSaetzen.Visible = chk_ProgrammHauptAuswaehlen.Checked
                Case False
                    but_PfadSaetzen.Visible = False
            End Select
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

End Class
