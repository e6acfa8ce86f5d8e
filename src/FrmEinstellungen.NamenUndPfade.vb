' Handles the settings form's events for name choices and folder paths. Four name combo boxes form
' a cascade: a choice in one rebuilds the lists below it without the chosen entry, and the
' selection made there raises the next box's handler, so one change ripples down to box 4. The
' flag ListeWirdGeladen decides whether selections come from stored APPSetting values or default
' to the first entry, and whether a settings reload runs. Folder buttons make sure the chosen path
' ends in a backslash, and the checkboxes toggle visibility, text colour or where settings are
' read from. Every handler catches any exception and passes its stack trace to
' DebugdateiSchreibenUndSchliessen.
Option Explicit On
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Runtime.InteropServices.Marshal

Partial Public Class FrmEinstellungen
    Inherits System.Windows.Forms.Form

#Region "Eigene Variable"

#End Region

#Region "FehlerEvents und Fertig Button"
    ''' <summary>
    ''' Rebuilds boxes 2 to 4 from box 1, leaving out the entry selected in box 1 but keeping blank
    ''' entries. Example: box 1 holds A, B, C, D with B selected, so boxes 2 to 4 then hold A, C, D.
    ''' </summary>
    Private Sub Cbx_Name_1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbx_Name_1.SelectedIndexChanged
        Try
            cbx_Name_2.Items.Clear()
            cbx_Name_3.Items.Clear()
            cbx_Name_4.Items.Clear()
            For i As Integer = 0 To cbx_Name_1.Items.Count - 1
                ' VB evaluates the comparison before Not, so an item is copied when it is not the
                ' selected one or when it is blank.
                If Not cbx_Name_1.SelectedIndex = i Or cbx_Name_1.Items.Item(i) = "" Then
                    cbx_Name_2.Items.Add(cbx_Name_1.Items.Item(i))
                    cbx_Name_3.Items.Add(cbx_Name_1.Items.Item(i))
                    cbx_Name_4.Items.Add(cbx_Name_1.Items.Item(i))
                End If
            Next
            ' While the form is being filled the stored index is restored; otherwise the first
            ' entry is taken. Clear has reset box 2's selection, so assigning an index here raises
            ' box 2's handler, which continues the cascade. An index outside the rebuilt list
            ' throws and lands in the Catch.
            If ListeWirdGeladen Then
                cbx_Name_2.SelectedIndex = APPSetting.Name_2
            Else
                cbx_Name_2.SelectedIndex = 0
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Same rule one level down: boxes 3 and 4 get box 2's list minus its selection. Continuing the
    ''' example with A selected in box 2, boxes 3 and 4 hold C, D.
    ''' </summary>
    Private Sub Cbx_Name_2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbx_Name_2.SelectedIndexChanged
        Try
            cbx_Name_3.Items.Clear()
            cbx_Name_4.Items.Clear()
            For i As Integer = 0 To cbx_Name_2.Items.Count - 1
                If Not cbx_Name_2.SelectedIndex = i Or cbx_Name_2.Items.Item(i) = "" Then
                    cbx_Name_3.Items.Add(cbx_Name_2.Items.Item(i))
                    cbx_Name_4.Items.Add(cbx_Name_2.Items.Item(i))
                End If
            Next
            ' Selecting here raises box 3's handler, the last step of the cascade.
            If ListeWirdGeladen Then
                cbx_Name_3.SelectedIndex = APPSetting.Name_3
            Else
                cbx_Name_3.SelectedIndex = 0
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub
    ''' <summary>
    ''' Final step: box 4 gets box 3's list minus its selection, so with C chosen in box 3, box 4
    ''' holds only D.
    ''' </summary>
    Private Sub Cbx_Name_3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbx_Name_3.SelectedIndexChanged
        Try
            cbx_Name_4.Items.Clear()
            For i As Integer = 0 To cbx_Name_3.Items.Count - 1
                If Not cbx_Name_3.SelectedIndex = i Or cbx_Name_3.Items.Item(i) = "" Then
                    cbx_Name_4.Items.Add(cbx_Name_3.Items.Item(i))
                End If
            Next
            If ListeWirdGeladen Then
                cbx_Name_4.SelectedIndex = APPSetting.Name_4
            Else
                cbx_Name_4.SelectedIndex = 0
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Lets the user pick the program copy folder, starting at the stored one; only the label is
    ''' updated here, APPSetting is not written.
    ''' </summary>
    Private Sub But_PfadSaetzen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_PfadSaetzen.Click
        Try
            Dim dlg As New Engine.OpenFolderDialog
            dlg.InitialDirectory = APPSetting.ProgrammkopiePfad
            If dlg.ShowDialog() = DialogResult.OK Then
                ' A backslash is appended only when missing, so a path ending in a folder name
                ' gains one and a drive root that already ends in one is left alone.
                Select Case dlg.SelectedPath.EndsWith(value:="\")
                    Case True
                        lbl_Pfad.Text = dlg.SelectedPath
                    Case False
                        lbl_Pfad.Text = dlg.SelectedPath & "\"
                End Select
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub
    ''' <summary>
    ''' When ticked, the folder button appears and the label shows the stored path; when cleared,
    ''' the button hides and the label shows language entry 23.
    ''' </summary>
    Private Sub Chk_ProgrammHauptAuswaehlen_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_ProgrammHauptAuswaehlen.CheckedChanged
        Try
            If chk_ProgrammHauptAuswaehlen.Checked Then
                but_PfadSaetzen.Visible = True
                lbl_Pfad.Text = APPSetting.ProgrammkopiePfad
            Else
                but_PfadSaetzen.Visible = False
                lbl_Pfad.Text = Languege.Einstellungen(23)
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub
    Private Sub Chk_BestaetigungBeiPPStartMitBCOhneBestaetigung_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_BestaetigungBeiPPStartMitBCOhneBestaetigungMehrfachlauf.CheckedChanged
        Try
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub
    ''' <summary>
    ''' Only the text colour of the two confirmation checkboxes follows the sender's state, white
    ''' when ticked and gray when not; their Enabled state is not changed.
    ''' </summary>
    Private Sub Chk_BildBeiBCAnzeigen_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_BildBeiBCAnzeigen.CheckedChanged
        Try
            Dim chkB As CheckBox = CType(sender, CheckBox)
            Select Case chkB.Checked
                Case True

                    chkBestaetigungBeiPPStartMitBCOhneBestaetigungEinfachlauf.ForeColor = Color.White
                    chk_BestaetigungBeiPPStartMitBCOhneBestaetigungPalettenlauf.ForeColor = Color.White
                Case False

                    chkBestaetigungBeiPPStartMitBCOhneBestaetigungEinfachlauf.ForeColor = Color.Gray
                    chk_BestaetigungBeiPPStartMitBCOhneBestaetigungPalettenlauf.ForeColor = Color.Gray
            End Select
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub


    ''' <summary>
    ''' Unlike the program copy path, the chosen folder is written straight into
    ''' APPSetting.FolderAlleEinstellungen, already ending in a backslash.
    ''' </summary>
    Private Sub But_APPEinstellungenPfadSetzen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_APPEinstellungenPfadSetzen.Click
        Try
            Dim dlg As New Engine.OpenFolderDialog
            dlg.InitialDirectory = APPSetting.FolderAlleEinstellungen
            If dlg.ShowDialog() = DialogResult.OK Then
                Select Case dlg.SelectedPath.EndsWith(value:="\")
                    Case True
                        lbl_Einstellungenpfad.Text = dlg.SelectedPath
                    Case False
                        lbl_Einstellungenpfad.Text = dlg.SelectedPath & "\"
                End Select
                APPSetting.FolderAlleEinstellungen = lbl_Einstellungenpfad.Text
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub
    ''' <summary>
    ''' Label and button visibility always follow the checkbox; the reload below runs only when the
    ''' form is not being filled, so loading the list does not trigger it.
    ''' </summary>
    Private Sub Chk_APPEinstellungenPfadWaehlbar_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_APPEinstellungenPfadWaehlbar.CheckedChanged
        Try
            lbl_Einstellungenpfad.Visible = chk_APPEinstellungenPfadWaehlbar.Checked
            but_APPEinstellungenPfadSetzen.Visible = chk_APPEinstellungenPfadWaehlbar.Checked
            If ListeWirdGeladen = False Then
                ' Order matters: the flag is stored first, local variables are read, then settings
                ' come either from SubKey "\Settings\" through LesenEinstellungenLokal or through
                ' APP_Ini_Lesen_WennEinstellungenGlobalSpeichern and PCDOIINILesen, and
                ' AktiviereEinstellungen finally applies what was loaded.
                APPSetting.APPEinstellungenPfadWaehlbar = chk_APPEinstellungenPfadWaehlbar.Checked
                LokaleVariableLesen()
                Select Case APPSetting.APPEinstellungenPfadWaehlbar
                    Case False
                        SubKey = "\Settings\"
                        LesenEinstellungenLokal()
                    Case True
                        APP_Ini_Lesen_WennEinstellungenGlobalSpeichern()
                        PCDOIINILesen()
                End Select
                AktiviereEinstellungen()
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub
    ''' <summary>
    ''' Shows the temp folder label and button only while measuring with a local program copy is
    ''' ticked.
    ''' </summary>
    Private Sub ChkMessungMitLokalerProgrammKopie_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMessungMitLokalerProgrammKopie.CheckedChanged
        Try
            lblTempOrdnerFuerMessablauf.Visible = chkMessungMitLokalerProgrammKopie.Checked
            butTempOrdnerFuerMessablauf.Visible = chkMessungMitLokalerProgrammKopie.Checked
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

#End Region


End Class
