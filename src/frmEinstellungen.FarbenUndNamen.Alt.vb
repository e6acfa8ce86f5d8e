' Event handlers for a settings form: they keep groups of controls shown or hidden according to
' checkboxes, and let the user pick status colours in one shared ColorDialog and folders in
' frmHaupt.Ordnerauswahl. They also fill four chained name dropdowns, where each pick narrows the
' lists below it. The shared flag ListeWirdGeladen changes what the handlers do while the form is
' being filled: dropdowns then take their stored APPSetting indexes instead of 0, and toggling the
' settings-path checkbox does not reload settings. Every handler catches any exception and passes
' only its stack trace to DebugdateiSchreibenUndSchliessen, so failures never reach the user.
Partial Public Class frmEinstellungen
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' This handler also handles txtVerzoegerungszeitBeiBCStart.TextChanged and corrects the
    ''' textbox that raised the event. Each assignment to .Text raises TextChanged again, so the
    ''' handler re-enters on the corrected text. It stops because "0" and a string without a minus
    ''' pass both checks unchanged.
    ''' </summary>
    Private Sub tbx_AnzeigeDauerBeiBarcodestart_TextChanged(sender As Object, e As EventArgs) Handles tbx_AnzeigeDauerBeiBarcodestart.TextChanged, txtVerzoegerungszeitBeiBCStart.TextChanged
        Try
            With DirectCast(sender, System.Windows.Forms.Control)
                ' Assigning the integer 0 becomes the text "0", so empty or non-numeric input such
                ' as "1a" turns into "0". A numeric value such as "-12" passes this check, and the
                ' next line then drops its leading minus to give "12".
                If IsNumeric(.Text) = False Then .Text = 0
                If Strings.Left(.Text, 1) = "-" Then .Text = Strings.Right(.Text, .Text.Length - 1)
            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub anz_Markiert_Click(sender As Object, e As EventArgs) Handles anz_Markiert.Click
        Try
            ' The dialog starts from the stored APPSetting colour, not from the swatch's current
            ' BackColor, so a colour picked earlier but not yet stored is not shown when the
            ' dialog opens again.
            With ColorDialog
                .Color = APPSetting.FarbeMessen
                .AnyColor = False
                .SolidColorOnly = True
            End With
            ' The dialog result is not checked. On Cancel, Color keeps the value set above, so the
            ' swatch takes the stored colour.
            ColorDialog.ShowDialog()

            ' Only the swatch changes here; APPSetting.FarbeMessen is not written by this handler.
            anz_Markiert.BackColor = ColorDialog.Color
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub anz_Demarkiert_Click(sender As Object, e As EventArgs) Handles anz_Demarkiert.Click
        Try
            ' Same flow as anz_Markiert_Click, seeded from FarbeNichtMessen and shown on the
            ' anz_Demarkiert swatch.
            With ColorDialog
                .Color = APPSetting.FarbeNichtMessen
                .AnyColor = False
                .SolidColorOnly = True
            End With
            ColorDialog.ShowDialog()

            anz_Demarkiert.BackColor = ColorDialog.Color
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub anz_Abgeschlossen_Click(sender As Object, e As EventArgs) Handles anz_Abgeschlossen.Click
        Try
            ' Same flow, seeded from FarbeGemessen_IO.
            With ColorDialog
                .Color = APPSetting.FarbeGemessen_IO
                .AnyColor = False
                .SolidColorOnly = True
            End With
            ColorDialog.ShowDialog()

            anz_Abgeschlossen.BackColor = ColorDialog.Color
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub
    Private Sub anz_AbgeschlossenMasseOOT_Click(sender As Object, e As EventArgs) Handles anz_AbgeschlossenMasseOOT.Click
        Try
            ' Same flow, seeded from FarbeGemessen_NIO.
            With ColorDialog
                .Color = APPSetting.FarbeGemessen_NIO
                .AnyColor = False
                .SolidColorOnly = True
            End With
            ColorDialog.ShowDialog()

            anz_AbgeschlossenMasseOOT.BackColor = ColorDialog.Color
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub
    Private Sub anz_MessungLaeuft_Click(sender As Object, e As EventArgs) Handles anz_MessungLaeuft.Click
        Try
            ' Same flow, seeded from FarbeInMessung.
            With ColorDialog
                .Color = APPSetting.FarbeInMessung
                .AnyColor = False
                .SolidColorOnly = True
            End With
            ColorDialog.ShowDialog()

            anz_MessungLaeuft.BackColor = ColorDialog.Color
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub chk_ProgrammkopieAnlegen_CheckedChanged(sender As Object, e As EventArgs) Handles chk_ProgrammkopieAnlegen.CheckedChanged
        Try
            ' The path label, the path-choice checkbox, three labels and all four name dropdowns
            ' are shown or hidden together with this checkbox.
            If chk_ProgrammkopieAnlegen.Checked = True Then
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
            ' The folder button needs both this checkbox and chk_ProgrammHauptAuswaehlen to be
            ' checked. chk_ProgrammHauptAuswaehlen_CheckedChanged sets the button from its own
            ' state alone.
            If chk_ProgrammkopieAnlegen.Checked = True Then
                but_PfadSaetzen.Visible = chk_ProgrammHauptAuswaehlen.Checked
            Else
                but_PfadSaetzen.Visible = False
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub cbx_Name_1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbx_Name_1.SelectedIndexChanged
        Try
            cbx_Name_2.Items.Clear()
            cbx_Name_3.Items.Clear()
            cbx_Name_4.Items.Clear()

            ' Each lower list gets every item of cbx_Name_1 except the selected one, and empty
            ' entries are always kept. Example: items "", "A", "B", "C" with index 2 selected give
            ' "", "A", "C". Selecting the empty entry keeps all four items.
            For i As Int32 = 0 To cbx_Name_1.Items.Count - 1
                If cbx_Name_1.SelectedIndex <> i Or cbx_Name_1.Items(i) = "" Then
                    cbx_Name_2.Items.Add(cbx_Name_1.Items(i))
                    cbx_Name_3.Items.Add(cbx_Name_1.Items(i))
                    cbx_Name_4.Items.Add(cbx_Name_1.Items(i))
                End If
            Next

            ' Setting SelectedIndex raises cbx_Name_2_SelectedIndexChanged, which in turn sets
            ' cbx_Name_3 and then cbx_Name_4, so one change here rebuilds the whole chain. The
            ' stored index counts positions in the filtered list. If it is out of range, the
            ' assignment throws, the error is logged, and the lower dropdowns are not rebuilt.
            If ListeWirdGeladen = True Then
                cbx_Name_2.SelectedIndex = APPSetting.Name_2
            Else
                cbx_Name_2.SelectedIndex = 0
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub cbx_Name_2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbx_Name_2.SelectedIndexChanged
        Try

            ' cbx_Name_4 is filled here but cleared again when setting cbx_Name_3's index raises
            ' cbx_Name_3_SelectedIndexChanged, so its final items come from cbx_Name_3.
            cbx_Name_3.Items.Clear()
            cbx_Name_4.Items.Clear()

            For i As Int32 = 0 To cbx_Name_2.Items.Count - 1
                If cbx_Name_2.SelectedIndex <> i Or cbx_Name_2.Items(i) = "" Then
                    cbx_Name_3.Items.Add(cbx_Name_2.Items(i))
                    cbx_Name_4.Items.Add(cbx_Name_2.Items(i))
                End If
            Next

            If ListeWirdGeladen = True Then
                cbx_Name_3.SelectedIndex = APPSetting.Name_3
            Else
                cbx_Name_3.SelectedIndex = 0
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub cbx_Name_3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbx_Name_3.SelectedIndexChanged
        Try
            cbx_Name_4.Items.Clear()
            ' Last link of the chain. It applies the same exclusion rule, so cbx_Name_4 lacks the
            ' non-empty picks of the three dropdowns above it.
            For i As Int32 = 0 To cbx_Name_3.Items.Count - 1
                If cbx_Name_3.SelectedIndex <> i Or cbx_Name_3.Items(i) = "" Then
                    cbx_Name_4.Items.Add(cbx_Name_3.Items(i))
                End If
            Next

            If ListeWirdGeladen = True Then
                cbx_Name_4.SelectedIndex = APPSetting.Name_4
            Else
                cbx_Name_4.SelectedIndex = 0
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub but_PfadSaetzen_Click(sender As Object, e As EventArgs) Handles but_PfadSaetzen.Click
        Try
            ' The dialog result is ignored, so only an empty SelectedPath stops the handler.
            frmHaupt.Ordnerauswahl.SelectedPath = APPSetting.ProgrammkopiePfad
            frmHaupt.Ordnerauswahl.ShowDialog()

            If frmHaupt.Ordnerauswahl.SelectedPath = "" Then
                Exit Sub
            End If

            Dim P As New IO.DirectoryInfo(frmHaupt.Ordnerauswahl.SelectedPath)

            ' The chosen folder lands only in lbl_Pfad's text; APPSetting.ProgrammkopiePfad is not
            ' changed in this handler.
            lbl_Pfad.Text = frmHaupt.Ordnerauswahl.SelectedPath
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub chk_ProgrammHauptAuswaehlen_CheckedChanged(sender As Object, e As EventArgs) Handles chk_ProgrammHauptAuswaehlen.CheckedChanged
        Try
            ' When checked, the label shows the stored copy path. When unchecked, it shows entry
            ' 23 of Languege.Einstellungen in place of a path.
            If chk_ProgrammHauptAuswaehlen.Checked = True Then
                but_PfadSaetzen.Visible = True
                lbl_Pfad.Text = APPSetting.ProgrammkopiePfad
            Else
                but_PfadSaetzen.Visible = False
                lbl_Pfad.Text = Languege.Einstellungen(23)
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub chk_BestaetigungBeiPPStartMitBCOhneBestaetigung_CheckedChanged(sender As Object, e As EventArgs) Handles chk_BestaetigungBeiPPStartMitBCOhneBestaetigungMehrfachlauf.CheckedChanged
        Try
            ' The delay label, the delay textbox and lbl_s are visible only when this checkbox is
            ' unchecked and chk_BildBeiBCAnzeigen is checked. chk_BildBeiBCAnzeigen_CheckedChanged
            ' applies the same rule from the other side.
            If chk_BestaetigungBeiPPStartMitBCOhneBestaetigungMehrfachlauf.Checked = True Then
                lbl_VerzuegerungszeitStartBarcode.Visible = False
                tbx_AnzeigeDauerBeiBarcodestart.Visible = False
                lbl_s.Visible = False
            Else
                If chk_BildBeiBCAnzeigen.Checked = False Then
                    lbl_VerzuegerungszeitStartBarcode.Visible = False
                    tbx_AnzeigeDauerBeiBarcodestart.Visible = False
                    lbl_s.Visible = False
                ElseIf chk_BildBeiBCAnzeigen.Checked = True Then
                    lbl_VerzuegerungszeitStartBarcode.Visible = True
                    tbx_AnzeigeDauerBeiBarcodestart.Visible = True
                    lbl_s.Visible = True
                End If
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub chk_BildBeiBCAnzeigen_CheckedChanged(sender As Object, e As EventArgs) Handles chk_BildBeiBCAnzeigen.CheckedChanged
        Try
            ' Mirrors the rule in chk_BestaetigungBeiPPStartMitBCOhneBestaetigung_CheckedChanged:
            ' checking this box shows the delay controls only while the other checkbox is
            ' unchecked.
            If chk_BildBeiBCAnzeigen.Checked = True Then
                If chk_BestaetigungBeiPPStartMitBCOhneBestaetigungMehrfachlauf.Checked = False Then
                    lbl_VerzuegerungszeitStartBarcode.Visible = True
                    tbx_AnzeigeDauerBeiBarcodestart.Visible = True
                    lbl_s.Visible = True
                End If
            Else
                lbl_VerzuegerungszeitStartBarcode.Visible = False
                tbx_AnzeigeDauerBeiBarcodestart.Visible = False
                lbl_s.Visible = False
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub but_APPEinstellungenPfadSetzen_Click(sender As Object, e As EventArgs) Handles but_APPEinstellungenPfadSetzen.Click
        Try
            With frmHaupt.Ordnerauswahl
                .SelectedPath = APPSetting.FolderAlleEinstellungen
                ' Unlike but_PfadSaetzen_Click, this handler acts only on OK, and it writes the
                ' new folder to APPSetting.FolderAlleEinstellungen at once as well as to the
                ' label.
                Dim i As DialogResult = .ShowDialog()
                If i = Windows.Forms.DialogResult.OK Then
                    Dim P As New IO.DirectoryInfo(frmHaupt.Ordnerauswahl.SelectedPath)
                    lbl_Einstellungenpfad.Text = frmHaupt.Ordnerauswahl.SelectedPath
                    APPSetting.FolderAlleEinstellungen = frmHaupt.Ordnerauswahl.SelectedPath
                End If
            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub chk_APPEinstellungenPfadWaehlbar_CheckedChanged(sender As Object, e As EventArgs) Handles chk_APPEinstellungenPfadWaehlbar.CheckedChanged
        Try
            ' Visibility always follows the checkbox, even while the form is being filled.
            lbl_Einstellungenpfad.Visible = chk_APPEinstellungenPfadWaehlbar.Checked
            but_APPEinstellungenPfadSetzen.Visible = chk_APPEinstellungenPfadWaehlbar.Checked

            ' The reload runs only when the user toggles the box, not while ListeWirdGeladen is
            ' set during filling. The new choice is stored first, then LokaleVariableLesen runs.
            ' After that either the local branch sets SubKey and calls LesenEinstellungenLokal, or
            ' the global INI readers run. AktiviereEinstellungen comes last in both cases.
            If ListeWirdGeladen = False Then
                APPSetting.APPEinstellungenPfadWaehlbar = chk_APPEinstellungenPfadWaehlbar.Checked
                LokaleVariableLesen()
                If APPSetting.APPEinstellungenPfadWaehlbar = False Then
                    SubKey = "\Settings\"
                    LesenEinstellungenLokal()
                ElseIf APPSetting.APPEinstellungenPfadWaehlbar = True Then
                    APP_Ini_Lesen_WennEinstellungenGlobalSpeichern()
                    PCDOIINILesen()
                End If
                AktiviereEinstellungen()
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub
    Private Sub chkMessungMitLokalerProgrammKopie_CheckedChanged(sender As Object, e As EventArgs) Handles chkMessungMitLokalerProgrammKopie.CheckedChanged
        Try
            ' The temp-folder label and its button are shown only while local program-copy
            ' measurement is checked.
            lblTempOrdnerFuerMessablauf.Visible = chkMessungMitLokalerProgrammKopie.Checked
            butTempOrdnerFuerMessablauf.Visible = chkMessungMitLokalerProgrammKopie.Checked
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

End Class
