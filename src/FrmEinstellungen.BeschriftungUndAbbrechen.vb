' Sets the settings form's captions from indexed text lists on Languege, then positions controls
' whose placement depends on those captions. It also restyles add-on check boxes as they toggle,
' normalises the shut-down counter, and handles the list-path reset and cancel buttons. The two
' position calculations at the end of Labeling read control widths, so they come after the
' captions are assigned. Cancelling may reload settings from the source the settings-path flag
' selects, then closes through FormBeenden, which shows FrmHaupt again. Errors in most handlers go
' to DebugdateiSchreibenUndSchliessen with the stack trace.
Partial Public Class FrmEinstellungen
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Assigns each caption by a fixed index. Several controls share one index, such as 37 for the
    ''' three run-mode check boxes and 108 for both origin-after-abort boxes, so changing one entry
    ''' retitles all of them. An exception from any lookup stops the rest, leaving later captions
    ''' and both layout steps undone, and is logged rather than rethrown.
    ''' </summary>
    Private Sub Labeling()
        Try
            With Languege
                Text = .Einstellungen(1)

                tabEinzellauf.Text = .Registerkarten(1)
                grb_Anwendung.Text = .Einstellungen(2)

                tabMehrfachlauf.Text = .Registerkarten(2)
                chk_APPImmerVorne.Text = .Einstellungen(3)
                chk_BarCodeImmerWaehlbar.Text = .Einstellungen(4)

                grb_PCDMIS.Text = .Einstellungen(5)
                butProzessliste.Text = .ListeDerProzesseEinrichten(5)
                chk_Unsichtbar.Text = .Einstellungen(6)
                grb_LaufEinzell.Text = .Einstellungen(7)
                grb_LaufMehrfach.Text = .Einstellungen(7)

                lbl_Aktiviert.Text = .Einstellungen(8)
                lbl_Deaktiviert.Text = .Einstellungen(9)

                but_Uebernehmen.Text = .Einstellungen(10)
                but_Abbrechen.Text = .Einstellungen(11)

                chk_APPMinimieren.Text = .Einstellungen(12)
                but_Listenpfad.Text = .Einstellungen(13)
                chk_AufBarCodeFokusSetzen.Text = .Einstellungen(14)
                but_ListenpfadLoeschen.Text = .Einstellungen(15)
                '_____Für Auflösung Desktop von SIZE P und SIZE K______
                tabPalettenlauf.Text = .Registerkarten(17)

                lbl_VerzuegerungszeitStartBarcode.Text = .Einstellungen(17)
                chk_BildBeiBCAnzeigen.Text = .Einstellungen(18)

                chk_PPLogdateiSchreiben.Text = .Einstellungen(19)
                lbl_MessungLaeuft.Text = .Einstellungen(21)

                chk_ProgrammkopieAnlegen.Text = .Einstellungen(22)
                chk_ProgrammHauptAuswaehlen.Text = .Einstellungen(28)

                but_PfadSaetzen.Text = .Einstellungen(29)
                ChkProgrammAuswahlSperren.Text = .Einstellungen(30)
                LblConfirmMeasSingle.Text = .Einstellungen(109)
                chkBestaetigungBeiPPStartMitBCOhneBestaetigungEinfachlauf.Text = .Einstellungen(110)
                chkBestaetigungBeiPPStartManuellOhneBestaetigungEinfachlauf.Text = .Einstellungen(111)
                chk_APPEinstellungenPfadWaehlbar.Text = .Einstellungen(32)
                but_APPEinstellungenPfadSetzen.Text = .Einstellungen(33)
                chkMessungMitLokalerProgrammKopie.Text = .Einstellungen(34)
                butTempOrdnerFuerMessablauf.Text = .Einstellungen(35)
                lblVerzoegerungszeitBeiBCStart.Text = .Einstellungen(36)
                chkEinzelllauf.Text = .Einstellungen(37)
                chkMehrfachlauf.Text = .Einstellungen(37)
                chkPalettenlauf.Text = .Einstellungen(37)
                cbx_KurzberichtAnzeigen.Text = .Einstellungen(38)
                lbl_PPMessungAbgeschlossen.Text = .Einstellungen(41)
                lbl_PPMessungAbgeschlossenEinzell.Text = .Einstellungen(41)
                lbl_PPMessungAbgeschlossenMasseOOT.Text = .Einstellungen(42)
                lbl_PPMessungAbgeschlossenMasseOOTEinzell.Text = .Einstellungen(42)
                chkProgrammMitDoppelklickStarten.Text = .Einstellungen(45)
                grpBarcode.Text = .Einstellungen(46)
                rbtBarcodeNichtSplitten.Text = .Einstellungen(47)
                rbtBarcodeSplitten.Text = .Einstellungen(48)
                butTrennmusterDefinieren.Text = .Einstellungen(49)
                chk_ParameterEingabemoeglichkeitBeiPalettenlaufSperren.Text = .Einstellungen(61)
                Chk_ShowClampingNumber.Text = .Einstellungen(107)

                Chk_OriginAfterAbortMulti.Text = .Einstellungen(108)
                Chk_OriginAfterAbortPallet.Text = .Einstellungen(108)

                GrpAvailableClosingOptionsMulti.Text = .Einstellungen(112)
                ChkRestartMulti.Text = .PPAbbruch(3)
                ChkNextMrMulti.Text = .PPAbbruch(4)
                ChkAbortMulti.Text = .PPAbbruch(5)

                GrpAvailableClosingOptionsPallet.Text = .Einstellungen(112)
                ChkRestartPallet.Text = .PPAbbruch(3)
                ChkNextMrPallet.Text = .PPAbbruch(4)
                ChkAbortPallet.Text = .PPAbbruch(5)

                tabAllgemein.Text = .Einstellungen(63)
                chk_BestaetigungBeiPPStartMitBCOhneBestaetigungMehrfachlauf.Text = .Einstellungen(64)
                LblConfirmMeasPallet.Text = .Einstellungen(109)
                chk_BestaetigungBeiPPStartMitBCOhneBestaetigungPalettenlauf.Text = .Einstellungen(110)
                chk_BestaetigungBeiPPStartManuellOhneBestaetigungPalettenlauf.Text = .Einstellungen(111)

                grpStartoptionMehrfachlauf.Text = .Einstellungen(66)
                grpStartoptionPalettenlauf.Text = .Einstellungen(66)
                rbtListeMehrfachlauf.Text = .Einstellungen(67)
                rbtListePalettenlauf.Text = .Einstellungen(67)

                rbtEinstellungenMehrfachlauf.Text = .Einstellungen(68)
                rbtEinstellungenPalettenlauf.Text = .Einstellungen(69)
                chkNachLadenVomProgrammZuVorrichtungWechseln.Text = .Einstellungen(70)
                chkNachProgrammStartRemotePanelAktivierenEinfachlauf.Text = .Einstellungen(71)
                chkNachProgrammStartRemotePanelAktivierenMehrfachlauf.Text = .Einstellungen(71)
                chkNachProgrammStartRemotePanelAktivierenPalettenlauf.Text = .Einstellungen(71)
                chkZuletztVerwendeteVariablenwertFuerJedesProgrammVorschlagen.Text = .Einstellungen(72)
                rbtImmer.Text = .Einstellungen(73)
                rbtNurEinmal.Text = .Einstellungen(74)
                chkReadBarcodeFromFile.Text = .Einstellungen(76)
                butSetFile.Text = .Einstellungen(77)
                chkStartBarcodeReadingByHand.Text = .Einstellungen(78)
                chkSaveCloseProgramOptionEverytime.Text = .Einstellungen(79)
                chkNachEinscannenImmerEinProgrammStartenEinfachlauf.Text = .Einstellungen(80)
                chkNachEinscannenImmerEinProgrammStartenPalettenlauf.Text = .Einstellungen(80)

                lblShutDownCounter.Text = .Einstellungen(82)
                lblTimes.Text = .Einstellungen(83)
                ' This unit suffix is fixed text and does not come from Languege.
                lblTimes2.Text = "(s)"
                lblWaitTimeOnStartPCDMIS.Text = .Einstellungen(84)

                GrpUseAddOns.Text = .Einstellungen(88)
                TabAddOns.Text = .Einstellungen(89)
                chkUseAddOnBeforeProgramStart.Text = .Einstellungen(90)
                chkUseAddOnBeforeProgramClose.Text = .Einstellungen(91)
                chkUseAddOnIfProgramClosed.Text = .Einstellungen(92)
                chkUseAddOnAfterReceivedDataFromBarCodeReader.Text = .Einstellungen(93)
                chkUseAddOnAfterReceivedDataFromBarCodeReaderForTheTextBox.Text = .Einstellungen(94)
                chkActivateLastStatus.Text = .Einstellungen(95)
                LblProgrammeFilternNach.Text = .Einstellungen(96)
                chkUseAddOnAfterCreatingFileForSettingsByPalletRun.Text = .Einstellungen(97)
                butApplikationPfadSetzen.Text = .Einstellungen(98)
                chkAplicationRun.Text = .Einstellungen(99)
                chkUseAddOnStartOfOperatorInterface.Text = .Einstellungen(100)
                chkUseAddOnAfterPartProgramWasOpen.Text = .Einstellungen(101)
                ChkUseAddOnAfterClosingOfPictureForm.Text = .Einstellungen(106)

                lblWarningLimit.Text = .Einstellungen(103)
                lbl_PPMessungAbgeschlossenMasseCrit.Text = .Einstellungen(104)
                lbl_PPMessungAbgeschlossenMasseCritEinzel.Text = .Einstellungen(104)
                Chk_PcdAutoStart.Text = .Einstellungen(105)

                ChkMsgMoveWristMulti.Text = .Einstellungen(115)
                ChkMsgMoveWristPallet.Text = .Einstellungen(115)
                LblAttentionMoveWristMulti.Text = .Einstellungen(116)
                LblAttentionMoveWristPallet.Text = .Einstellungen(116)

                ChkLoadDefaultValPallet.Text = .Einstellungen(117)

            End With

            '1.17 Zeile 
            With LblProgrammeFilternNach
                ' Runs after the captions so the label's width reflects its new text if it sizes
                ' itself. The combo box then sits the label's right margin plus its own left
                ' margin past the label's right edge. For example, X 12, width 90 and margins 3
                ' and 3 give 108. Only X moves; Y is kept.
                Dim X As Integer = .Location.X + .Width + .Margin.Right + CbxProgrammeFilternNach.Margin.Left
                CbxProgrammeFilternNach.Location = New Point(X, CbxProgrammeFilternNach.Location.Y)
            End With

            'Show/hide AttentionLabels bei Änderung nicht notwendig, da label invisible
            With ChkMsgMoveWristMulti
                With LblAttentionMoveWristMulti
                    ' Visibility follows the check box only when Labeling runs; nothing here shows
                    ' or hides the label when the box is toggled later.
                    .Visible = ChkMsgMoveWristMulti.Checked
                    ' Places the label after the check box using both of the check box's own
                    ' margins; for example, X 20, width 150 and margins 3 and 3 give 176.
                    Dim X As Integer = ChkMsgMoveWristMulti.Location.X + ChkMsgMoveWristMulti.Width + ChkMsgMoveWristMulti.Margin.Right + ChkMsgMoveWristMulti.Margin.Left
                    .Location = New Point(X, .Location.Y)
                End With
            End With
            With ChkMsgMoveWristPallet
                With LblAttentionMoveWristPallet
                    ' Same visibility and placement rule as for the multi-run pair, applied to the
                    ' pallet-run controls.
                    .Visible = ChkMsgMoveWristPallet.Checked
                    Dim X As Integer = ChkMsgMoveWristPallet.Location.X + ChkMsgMoveWristPallet.Width + ChkMsgMoveWristPallet.Margin.Right + ChkMsgMoveWristPallet.Margin.Left
                    .Location = New Point(X, .Location.Y)
                End With
            End With

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Styles a toggled check box: checked gets white bold text, unchecked gets light gray regular
    ''' text. No Handles clause wires it, so it acts only on controls it is attached to. If the
    ''' sender is not a CheckBox, DirectCast throws, the empty Catch swallows it, and the box stays
    ''' unchanged.
    ''' </summary>
    Private Sub ChkAddOns_CheckedChanged(sender As Object, e As EventArgs)
        Const checkedChkBox As Boolean = True

        Try
            Dim CurrentChkBox = DirectCast(sender, CheckBox)

            ' Kept so the replaced font can be disposed once the new one is in place.
            Dim OldFont As Drawing.Font = CurrentChkBox.Font

            ' Selects on a Boolean against the constant True, so the first case is the checked
            ' state and Case Else the unchecked one.
            Select Case CurrentChkBox.Checked
                Case checkedChkBox
                    CurrentChkBox.ForeColor = Drawing.Color.White
                    ' Each toggle builds a new Font from the current one, which is why the old one
                    ' is released below.
                    CurrentChkBox.Font = New Drawing.Font(CurrentChkBox.Font, FontStyle.Bold)
                Case Else
                    CurrentChkBox.ForeColor = Drawing.Color.LightGray
                    CurrentChkBox.Font = New Drawing.Font(CurrentChkBox.Font, FontStyle.Regular)
            End Select

            ' A font inherited from the parent or the default font is still in use elsewhere and
            ' is kept.
            If CurrentChkBox.Parent IsNot Nothing AndAlso Not ReferenceEquals(OldFont, CurrentChkBox.Parent.Font) AndAlso Not ReferenceEquals(OldFont, Control.DefaultFont) Then
                ' Without a parent the condition fails and the old font is left undisposed.
                OldFont.Dispose()
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Val reads the longest leading number and ignores the rest. So "45s" becomes 45, "abc" or an
    ''' empty box becomes 0, and "1,5" becomes 1 because only a period counts as the decimal
    ''' separator. The Double result is converted back to text implicitly.
    ''' </summary>
    Private Sub TbxShutDownCounter_LostFocus(sender As Object, e As EventArgs) Handles tbxShutDownCounter.LostFocus
        Try
            tbxShutDownCounter.Text = Val(tbxShutDownCounter.Text)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    Private Sub But_ListenpfadLoeschen_Click(sender As Object, e As EventArgs) Handles but_ListenpfadLoeschen.Click
        Try
            ' Only flags the list path as cleared and shows the placeholder caption
            ' Einstellungen(16); the path value itself is not changed in this handler.
            ListenpfadGeloescht = True
            lbl_Listenpfad.Text = Languege.Einstellungen(16)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' If the settings-path flag no longer matches EinstellungenAktuelleQuelle, the settings are
    ''' reread and the flag is inverted before the form closes; otherwise the form simply closes.
    ''' </summary>
    Private Sub But_Abbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_Abbrechen.Click
        Const UsingAPPEinstellungenPfadWaehlbar As Boolean = True

        Try
            If EinstellungenAktuelleQuelle <> APPSetting.APPEinstellungenPfadWaehlbar Then
                ' Runs first, while the flag still holds the value the user left.
                LokaleVariableLesen()
                APPSetting.APPEinstellungenPfadWaehlbar = Not APPSetting.APPEinstellungenPfadWaehlbar

                ' Case Not UsingAPPEinstellungenPfadWaehlbar amounts to Case False. With the flag
                ' off, SubKey is reset to the local settings key before the local read; with it
                ' on, both ini readers run in this order.
                Select Case APPSetting.APPEinstellungenPfadWaehlbar
                    Case Not UsingAPPEinstellungenPfadWaehlbar
                        SubKey = "\Settings\"

                        LesenEinstellungenLokal()

                    Case UsingAPPEinstellungenPfadWaehlbar
                        APP_Ini_Lesen_WennEinstellungenGlobalSpeichern()

                        PCDOIINILesen()
                End Select
            End If

            ' Reached on both paths, including when the flag already matched and nothing was
            ' reread. An exception in a reader skips it, so the form stays open.
            FormBeenden()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Closes this form, then shows and repaints FrmHaupt; the statements after Close still run
    ''' because Close does not end the method.
    ''' </summary>
    Private Sub FormBeenden()
        Me.Close()

        With FrmHaupt
            .Show()
            .Refresh()
        End With
    End Sub

End Class
