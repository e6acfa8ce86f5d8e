' Main-form handlers for switching between list and settings views, showing feedback while a
' barcode box has focus, and loading programs or run lists from the pallet and multiple-run grids.
' They also save edited lists and shut the application down. Grid clicks look up a path by
' GewaehlteZeile, load it, then check a radio button; that button's CheckedChanged handler sets
' which menus are visible and calls HauptleisteAnzeige. The GeladeneListe…Geaendert flags are set
' when a list is edited, cleared when it is saved, and read by APPSchliessen. FormClosing, the
' exit menu and the QuitOI.dat poll all lead to APPSchliessen, which ends the process with End.
' Every handler catches exceptions and passes the stack trace to DebugdateiSchreibenUndSchliessen.
#Region "Imports"

Option Explicit On
Option Infer Off

Imports System.IO
Imports Microsoft.Office.Interop
Imports PCDMIS_OI.mdlGlobaleVariablen.APPSetting
Imports PCDMIS_OI.mdlGlobaleVariablen
Imports PCDMIS_OI.mdlKommentareFuerMSGBOX
Imports PCDMIS_OI.frmPalettenlaufAnsicht
Imports PCDMIS_OI.mdlPalettenLauf
Imports PCDMIS_OI.mdlMehrfacherLauf
Imports PCDMIS_OI.mdlEinzelllauf
Imports PCDMIS_OI.mdlFunktionenBerechnungen
Imports System.Drawing
Imports PCD


#End Region

Partial Public Class frmHaupt
    Inherits System.Windows.Forms.Form

#Region "Deklarationen"

    ''' <summary>
    ''' Set from MenuLeiste's background in BarkodeStartGotFocus, after that background has been
    ''' reset to LeisteFarben1, so it holds the plain bar image from before blinking starts.
    ''' </summary>
    Private StartPic As Bitmap  'Bild zur übertragung auf  den Background beim Maximieren und ändern der Fenstergröße

#End Region

#Region "Neustartfunktionen"
    ''' <summary>
    ''' Polls for a QuitOI.dat marker in the application folder, so another process can ask this
    ''' instance to quit just by creating that file.
    ''' </summary>
    Private Sub TimerOIMitArgumentGestartet_Tick(sender As Object, e As EventArgs) Handles TimerOIMitArgumentGestartet.Tick
        Try
            If File.Exists(APPAdresse & "QuitOI.dat") = True Then
                ' The marker is deleted before Close, so it is used only once. Close raises
                ' FormClosing, which runs APPSchliessen and its full shutdown sequence.
                Kill(APPAdresse & "QuitOI.dat")
                Me.Close()
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Grid sizes are set by the single-run module first, and only then are the fixture-assignment
    ''' rows and columns sized, so the second step works from the updated dimensions.
    ''' </summary>
    Private Sub GridBreiteSetzen() 'Für Einzellauf und mehrfachlauf anpassung
        Try
            mdlEinzelllauf.GridBreiteHoeheSetzen()
            'Benutzung Formname.Height oder Width = Pixelhöhe oder -breit (beim erzeugen der Listen wird 1 Pixel mehr benötigt)
            'Formname.Size.Width (120,115) Deshalb den *, da nur die höhe oder die breite angepasst wird!
            SizeRowsColsFictureAssignment()

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

#End Region

#Region "Palettenlauf "
    Private Sub pic_Teil_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pic_Teil.Click
        Try
            ' The main form hides while the pallet picture form is shown, so only one of the two
            ' windows is visible at a time.
            Me.Hide()
            frmAnzeigeBildPalette.Show()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub
#End Region

#Region "Barcodeeinlese Timer"

    ''' <summary>
    ''' When any of the three barcode boxes loses focus, the blinking is stopped and the bar is
    ''' reset to its normal state. Without this, the bar could stay on the Augen image.
    ''' </summary>
    Private Sub tbx_BarkodeStart_Leave(sender As Object, e As EventArgs) Handles tbxBarkodeStart.Leave, tbxBarkodeProgrammListePalettenlauf.Leave, _
        tbxBarkodeListenListe.Leave 'in allen drei lst_BarkodeArt handeln wir gleich ab
        Try
            TimerBarcodeActiviert.Stop()
            ' Resetting Pic to 0 lets the next GotFocus start blinking from a known phase.
            Pic = 0
            MenuLeiste.BackgroundImage = My.Resources.LeisteFarben1
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Each tick swaps the menu bar background between the Augen image and the normal image, so the
    ''' bar blinks while a barcode box has focus. With Pic = 0 the tick shows Augen and sets Pic to
    ''' 1; the next tick shows LeisteFarben1 and sets Pic back to 0. Any other Pic value leaves the
    ''' image unchanged.
    ''' </summary>
    Private Sub TimerBarcodeActiviert_Tick(sender As Object, e As EventArgs) Handles TimerBarcodeActiviert.Tick
        Try 'Das Augensymbol wird anzeigeäquivalent gewechselt bei eingabe des Barcodes
            Select Case Pic
                Case 0
                    Pic = 1
                    MenuLeiste.BackgroundImage = My.Resources.Augen

                Case 1
                    Pic = 0
                    MenuLeiste.BackgroundImage = My.Resources.LeisteFarben1

            End Select

        Catch ex As Exception
            ' The timer is stopped first, so a failing tick logs once instead of on every
            ' interval.
            TimerBarcodeActiviert.Stop()
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Checks on every tick whether the message window titled with message text 84 is present and
    ''' stores the result in ProbeDialogExists for the rest of the application.
    ''' </summary>
    Private Sub TimerTasteranzeigeMonitor_Tick(sender As Object, e As EventArgs) Handles TimerTasteranzeigeMonitor.Tick
        ' Select Case here compares against a variable holding True, so the first case matches
        ' only when the flag is True.
        Dim p As Boolean = True  'Damit bei Select Case nur True konstanten eingesetzt werden können
        Try '---------------------------------------------  
            '%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%
            'Bei Loopautomatik
            'Mahnung, PCDmis zuerstb zu schließen, Anzeigen,wenn PCDmis MeldungsFenster noch nach oben anzeigt
            '%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%
            APPSetting.ProbeDialogExists = FensterInDenVordergrund(Languege.KommentareFuerMSGBOX(84))
            Select Case APPSetting.ProbeDialogExists
                Case p
                    ' The main form is minimized so that the message window is not hidden behind
                    ' it. Nothing here restores the form when the window goes away.
                    Me.WindowState = FormWindowState.Minimized

                Case Else

            End Select 'Statusmeldung

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub
#End Region


#Region "Funktionen zum Starten und Beenden"
    ''' <summary>
    ''' Runs the shutdown sequence for both exit paths and for the quit-marker timer. The first part
    ''' depends on how the application was started. After that, shared cleanup runs and End stops
    ''' the process, so code that follows a call to this method does not run.
    ''' </summary>
    Public Sub APPSchliessen()

        Try

            'Geladende Einstellungen in ini-Datei speichern
            If GestartetMitCommandZeile = False Then  '//////////////////// Die Datei wird normal geschlossen
                ' Set before anything is saved, so other code can read that shutdown is in
                ' progress.
                APP_WirdGeschlossen = True
                EinstellungenSchreiben() 'Applikationseinstellungen abspeichern

                If GeladeneListeGeaendert Then 'Wenn Einzellauf geändert, muss gespeichert werden
                    If InfoListeSpeichern(RegisterKarten.TabPages.Item(0).Text) Then SchaltflaecheEinzelllaufSpeichern()
                End If

                If GeladeneListeListeGeaendert Then 'Wenn Listenliste geändert, muss gespeichert werden
                    If InfoListeListeSpeichern(RegisterKarten.TabPages.Item(1).Text) Then SchaltflaecheListenListeSpeichern()
                End If

                If GeladenePalettenlaufProgrammListeGeaendert Then
                    If InfoListeSpeichern(RegisterKarten.TabPages.Item(2).Text) Then SchaltflaechePalettenprogrammListeSpeichern()
                End If
            Else    '///////////////////////// DIe Dati wird mit einem Commandzeile geschlossen
        ' In a command-line start, only the argument ALLLISTS (any letter case, because of
        ' ToUpper) triggers work. Any other argument skips straight to the shared cleanup.
        Select Case Command.ToString.ToUpper
            Case "ALLLISTS" '////////Alle Listen importieren
                        '2) Rückspeicherungsdateien umbennenen zu Ins Dateien
                        'Wenn die Rückspeicherungsdateien in Originaldateien umbenennen, sodass sie beim nächsten Aufruf wieder präsent sind
                        If (File.Exists(APPSetting.FolderAlleUserEinstellungen & "EinzellaufEinrichtung.copy") = True) Then
                            FileCopy(APPSetting.FolderAlleUserEinstellungen & "EinzellaufEinrichtung.copy", APPSetting.FolderAlleUserEinstellungen & "EinzellaufEinrichtung.ini")  'Datei beim Einzellauf wiederherstellen
                            Kill(APPSetting.FolderAlleUserEinstellungen & "EinzellaufEinrichtung.copy")   'Sichrungskopie löschen
                        End If
                        If (File.Exists(APPSetting.FolderAlleUserEinstellungen & "ListenListe.copy") = True) Then
                            FileCopy(APPSetting.FolderAlleUserEinstellungen & "ListenListe.copy", APPSetting.FolderAlleUserEinstellungen & "ListenListe.ini")  'Datei beim Einzellauf wiederherstellen
                            Kill(APPSetting.FolderAlleUserEinstellungen & "ListenListe.copy")   'Sichrungskopie löschen
                        End If
                        If (File.Exists(APPSetting.FolderAlleUserEinstellungen & "PalettenprogrammeListe.copy") = True) Then
                            FileCopy(APPSetting.FolderAlleUserEinstellungen & "PalettenprogrammeListe.copy", APPSetting.FolderAlleUserEinstellungen & "PalettenprogrammeListe.ini")  'Datei beim Einzellauf wiederherstellen
                            Kill(APPSetting.FolderAlleUserEinstellungen & "PalettenprogrammeListe.copy")   'Sichrungskopie löschen
                        End If
        End Select
            End If


            ' The temporary language DLL is removed on every exit, so it does not carry over to
            ' the next start.
            If File.Exists(APPAdresse & "Sprachen\Temp.dll") = True Then 'Tempsprachendllöschung
                Kill(APPAdresse & "Sprachen\Temp.dll")
            End If
            'VOR PCDMIS SCHLIEßEN!!!!!
            Threading.Thread.Sleep(SchliessenZeit)
            ' If the application had hidden the PCD.App window, it is made visible again while the
            ' reference still exists. After PCD.App is set to Nothing below, it could no longer be
            ' reached from here.
            If APPSetting.PCDMIS_Unsichtbar = True Then  'PCDMIS wieder sichtbar machen beim Schließen, wenn unsichbar
                If IsNothing(PCD.App) = False Then PCD.App.Visible = True
            End If

            ' LastRunFile.dat is removed so that the next start does not find a result-handling
            ' file from this session.
            If File.Exists(APPSetting.FolderForErgebnisKonverterInfos & "LastRunFile.dat") = True Then 'Ergebnishandlingdatei löschen
                Kill(APPSetting.FolderForErgebnisKonverterInfos & "LastRunFile.dat")
            End If
            PCD.App = Nothing
            ' Writes "False" to the Ready value under the PCDMIS-OI/Status key of the per-user
            ' application settings. If an exception occurs earlier in the sequence, this line and
            ' End are skipped.
            SaveSetting("PCDMIS-OI", "Status", "Ready", CStr(False))
            End
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub
#End Region

#Region "Weitere Menüs und Progamml classenaufruf"

#Region "Speichern Laden"
    ''' <summary>
    ''' Saves the list on the active tab. The tab is found by comparing its caption with language
    ''' texts 1, 2 and 17, so a caption that matches none of them saves nothing. The changed flag is
    ''' cleared before saving, which stops the close-time question from appearing for that list.
    ''' </summary>
    Private Sub ListeSpeichern_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListeSpeichernMenu.Click
        Try
            Select Case RegisterKarten.TabPages.Item(RegisterKarten.SelectedIndex).Text
                Case Languege.Registerkarten(1) 'Registerkarte 1
                    GeladeneListeGeaendert = False
                    ListeSpeichernEinzell() 'Hauptprogramm_Einzellauf
                    SchaltflaecheEinzelllaufSpeichern()
                Case Languege.Registerkarten(2) 'Registerkarte 2
                    GeladeneListeListeGeaendert = False
                    ListenListeSpeichernMehrfachlauf()
                    SchaltflaecheListenListeSpeichern()
                Case Languege.Registerkarten(17) 'Registerkarte 3
                    GeladenePalettenlaufProgrammListeGeaendert = False
                    ListeSpeichernPalettenlauf()
                    SchaltflaechePalettenprogrammListeSpeichern()
            End Select
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub
#End Region

#Region "Allgemein"

#Region "Hauptleiste verstecken"
    ''' <summary>
    ''' Shows the lock-state icon while the mouse rests on the bar. When Freigabe is False the
    ''' Entsperren image is shown; when it is True the Sperren image is shown.
    ''' </summary>
    Private Sub MenuLeiste_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuLeiste.MouseHover
        Dim t As Boolean = True 'Da Select sonst nicht funktioniert
        Try
            Select Case Freigabe
                Case False
                    SicherheitMenu.Image = My.Resources.Entsperren
                Case t
                    SicherheitMenu.Image = My.Resources.Sperren
            End Select
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

#End Region

#End Region

#Region "Menüeinstellungen"

#Region "Paletten konfigurieren"

    ''' <summary>
    ''' Opens the pallet configuration for the active part program. If no program is active, the
    ''' user is first asked to open a .prg file.
    ''' </summary>
    Private Sub KonfigurierenMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KonfigurierenMenu.Click
        Dim t As Boolean = True 'Da Select sonst nicht funktioniert
        Try
            ' If PCD.App is Nothing this access throws, and the catch block only logs the error.
            PCD.Part = PCD.App.ActivePartProgram

            Select Case IsNothing(PCD.Part)
                Case False  'Wenn Programm geladen dann Palettenkonfiguration geöffnen

                    Me.Hide() 'frmPalettenlauf Konfigurieren
                    frmPalettenlaufKonfigurieren.Show()

                Case t

                    With MessauftragEinrichten
                        Dim r As DialogResult
                        .Filter = Languege.SpeichernLadenMenu(3) & " " & "(*.prg)|*.PRG|" + _
                                         "All files|*.*"
                        .FileName = ""
                        .Multiselect = False
                        'Falls ein anderes Hauptfenster dirrekt unten dran ist.
                        Me.Hide()
                        r = .ShowDialog()
                        MyBase.Show() 'Form wieder zeigen
                        If r = DialogResult.OK Then
                            ' The chosen program is opened in OFFLINE mode. The pause of 500 ms
                            ' comes before the configuration form is shown.
                            PCD.Part = PCD.App.PartPrograms.Open(.FileName, "OFFLINE")
                            Threading.Thread.Sleep(500)
                            Me.Hide() 'frmPalettenlauf Konfigurieren
                            frmPalettenlaufKonfigurieren.Show()
                        End If
                    End With

            End Select

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub
#End Region

#End Region

#Region "Hauptprogramm_Listenliste"

    ''' <summary>
    ''' Saves by tab index (0, 1 or 2), unlike ListeSpeichern_Click, which matches tab captions. Any
    ''' other index does nothing.
    ''' </summary>
    Private Sub ListenSpeichernMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListenSpeichernMenu.Click
        Try
            Select Case RegisterKarten.SelectedIndex
                Case 0
                    SchaltflaecheEinzelllaufSpeichern()
                    GeladeneListeGeaendert = False
                Case 1
                    SchaltflaecheListenListeSpeichern()
                    GeladeneListeListeGeaendert = False
                Case 2
                    SchaltflaechePalettenprogrammListeSpeichern()
                    GeladenePalettenlaufProgrammListeGeaendert = False
                    ' After a pallet list save, the Ctrl multi-selection is reset (Ctrl flag off,
                    ' start and end -1), so a later selection does not continue from rows chosen
                    ' before the save.
                    PressMultiselection.CTRLPresed = False
                    PressMultiselection.StartPos = -1
                    PressMultiselection.EndPos = -1
            End Select
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Applies the same fixed settings whichever way Checked changed: the pallet program list is
    ''' hidden, and the New, Load and Save menus are shown.
    ''' </summary>
    Private Sub rbtAnsichtProgrammeinstellungen_CheckedChanged(ByVal sender As System.Object,
                                                           ByVal e As System.EventArgs) Handles rbtAnsichtProgrammeinstellungen.CheckedChanged
        Try
            dgvMessauftragListenPalettenlauf.Visible = False
            ListeMenu.Visible = False
            NeuMenue.Visible = True
            ListeLadenMenu.Visible = True
            ListeSpeichernMenu.Visible = True
            ImportMenu.Visible = False
            HauptleisteAnzeige()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the pallet program list. The List, New, Load and Save menus follow this button's
    ''' Checked state, so unchecking the button hides them again. Import stays hidden in both cases.
    ''' </summary>
    Private Sub rbtAuflistungPalettenlauf_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles rbtAuflistungPalettenlauf.CheckedChanged
        Try
            dgvMessauftragListenPalettenlauf.Visible = True
            ListeMenu.Visible = rbtAuflistungPalettenlauf.Checked
            NeuMenue.Visible = rbtAuflistungPalettenlauf.Checked
            ListeLadenMenu.Visible = rbtAuflistungPalettenlauf.Checked
            ListeSpeichernMenu.Visible = rbtAuflistungPalettenlauf.Checked
            ImportMenu.Visible = False
            HauptleisteAnzeige()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    'Wählen des Programmes aus der Liste, zur Vorrichtungsanzahl und Plazierung
    Private Sub lbl_AusgehaehltesProgramm_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
        Handles lbl_AusgewaehltesProgramm.MouseDown
        ' A right-click on the selected-program label opens program selection, unless
        ' ProgrammAuswahlSperren is set. Other mouse buttons do nothing.
        Try
            If APPSetting.ProgrammAuswahlSperren = False Then 'Auf Grund eventuell fehlerhaster Freigabe nur die Function für Programmauswahl sperren 
                Select Case e.Button
                    Case MouseButtons.Right
                        ProgrammFuerPaletteAuswahl(Nothing)
                        ' When the setting is on, the view changes to the fixture assignment
                        ' straight after a program is chosen.
                        If APPSetting.NachLadenVomProgrammZuVorrichtungWechseln = True Then 'Programm geladen -> Vorrichtungsanzeige
                            Dim success As Boolean = ShowFixstureView()
                        End If
                    Case Else
                End Select
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Single-click handling for the pallet program grid. It does nothing while PP_Geöffnet is True
    ''' or when the button is not the left one.
    ''' </summary>
    Private Sub dgvMessauftragListenPalettenlauf_CellMouseClick(ByVal sender As Object, _
                                                            ByVal e As DataGridViewCellMouseEventArgs) _
        Handles dgvMessauftragListenPalettenlauf.CellMouseClick
        Try
            If e.Button = MouseButtons.Left Then
                If PP_Geöffnet = False Then
                    Select Case e.ColumnIndex
                        Case -1 'Kopfzeile, oberste zeile
                            ' A click on the row-header column (index -1) lets the Delete key
                            ' remove rows only if Freigabe is set.
                            dgvMessauftragListenPalettenlauf.AllowUserToDeleteRows = Freigabe
                        Case 1
                            ' Column 1 loads the program on a single click, but only when
                            ' double-click start is off. Double-click start is handled in the
                            ' double-click handler instead.
                            If APPSetting.ProgrammMitDoppelklickStarten = False Then 'Programm mit Doppelklick öffnen muss aus sein
                                ' The path comes from GewaehlteZeile, not e.RowIndex, so it
                                ' depends on GewaehlteZeile holding the clicked row. Nothing is
                                ' loaded if the file no longer exists.
                                If File.Exists(ProgrammPfad(GewaehlteZeile)) Then  'Pfad bei Palettenlauf vorhanden?
                                    PalettenprogrammLaden(ProgrammPfad(GewaehlteZeile))

                                    rbtAnsichtProgrammeinstellungen.Checked = True
                                    If APPSetting.NachLadenVomProgrammZuVorrichtungWechseln = True Then
                                        'Programm geladen und -> Vorrichtungsanzeige
                                        butConfigPallet.BackgroundImage = My.Resources.button_action_make_fav
                                        Dim success As Boolean = ShowFixstureView()
                                    End If
                                    ' The list is hidden after loading, because the settings radio
                                    ' button is now checked.
                                    dgvMessauftragListenPalettenlauf.Visible = False
                                End If
                            End If
                        Case Else
                    End Select
                End If
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Double-click handling for the pallet program grid, active only when double-click start is
    ''' on. The row must exist on disk, and the column is matched by its name Grafik_Liste rather
    ''' than by its index.
    ''' </summary>
    Private Sub dgvMessauftragListenPalettenlauf_CellMouseDoubleClick(ByVal sender As Object, _
                                                                  ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) _
        Handles dgvMessauftragListenPalettenlauf.CellMouseDoubleClick
        Try
            If e.Button = MouseButtons.Left Then

                If PP_Geöffnet = False Then
                    If APPSetting.ProgrammMitDoppelklickStarten = True Then
                        If e.ColumnIndex > -1 Then
                            If File.Exists(ProgrammPfad(GewaehlteZeile)) Then  'Pfad bei Palettenlauf vorhanden?
                                If dgvMessauftragListenPalettenlauf.Columns(e.ColumnIndex).Name = "Grafik_Liste" Then 'Wenn die Grafikeinstellung 
                                    PalettenprogrammLaden(ProgrammPfad(GewaehlteZeile))
                                    rbtAnsichtProgrammeinstellungen.Checked = True
                                    If APPSetting.NachLadenVomProgrammZuVorrichtungWechseln = True Then
                                        'Programm geladen und -> Vorrichtungsanzeige
                                        Dim success As Boolean = ShowFixstureView()
                                    End If
                                    dgvMessauftragListenPalettenlauf.Visible = False
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Switches to the settings view and redraws the fixture grid, then shows the tooltip at the
    ''' configure button. It returns True on success. On an exception it returns the Boolean default
    ''' False.
    ''' </summary>
    Private Function ShowFixstureView() As Boolean
        Try
            rbtAnsichtProgrammeinstellungen.Checked = True 'Umschalten zu den Einstellungen
            ' The grid is hidden before ShowFictureGrid rebuilds it, so an outdated layout is not
            ' visible in the meantime.
            dgvFictureAssignment.Visible = False 'bevor es falsch angezeigt wird in der Loop
            ShowFictureGrid()
            myToolTip.Show(Nothing, butConfigPallet) 'ToolTipbenutzerinformation anzeigen
            Return True
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Function

#End Region

#Region "Mehrfachlauf"

#Region "Wechsel zu neuem Programm oder zu einem bestehenden"
    'Wechsel zwischen zwei programmeinstellungen, Einrichten und Setup in anderes Programm in Listenliste
    Private Sub dgvMessauftragListen_CellMouseClick(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs) _
        Handles dgvMessauftragListen.CellMouseClick
        ' Single and double clicks on the run-list grid both call LoadList. The double-click
        ' setting decides which of the two handlers acts, so only one of them loads for a given
        ' setting.
        Try
            If e.Button = MouseButtons.Left Then
                If APPSetting.ProgrammMitDoppelklickStarten = False Then

                    Dim success As Boolean = LoadList(e.ColumnIndex)

                    ' Focus moves to the multiple-run grid, which LoadList has just made visible.
                    dgvMessauftragMehrfachlauf.Focus()
                End If
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub dgvMessauftragListen_CellMouseDoubleClick(ByVal sender As Object,
                                                                  ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) _
        Handles dgvMessauftragListen.CellMouseDoubleClick
        ' The double-click counterpart of the single-click handler. It loads only when
        ' ProgrammMitDoppelklickStarten is True.
        Try
            If e.Button = MouseButtons.Left Then

                If APPSetting.ProgrammMitDoppelklickStarten = True Then

                    Dim success As Boolean = LoadList(e.ColumnIndex)

                    dgvMessauftragMehrfachlauf.Focus()
                End If
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    'Tut bei beiden FunktIonen --> doppelklick und einklick
    Private Function LoadList(ByVal ColumnIndex As Integer) As Boolean
        ' Returns True whether or not a file was loaded. False comes back only when an exception
        ' is caught, because the function then ends without a Return. The code does nothing while
        ' PP_Geöffnet is True.
        Try
            If PP_Geöffnet = False Then
                Select Case ColumnIndex
                    Case -1 'Kopfzeile, oberste zeile
                        'Einstellung für Löschen des Eintrages bei Drücken der DEL-Taste
                        dgvMessauftragListen.AllowUserToDeleteRows = Freigabe
                    Case 1

                        ' The path is taken from ListenPfad at GewaehlteZeile, which the
                        ' CellMouseDown handler sets before the click events fire. If the file is
                        ' missing, nothing changes.
                        If File.Exists(ListenPfad(GewaehlteZeile)) Then  'Pfad bei Mehrfachlauf vorhanden?

                            AblaufDateiOeffnen(ListenPfad(GewaehlteZeile))

                            'Wichtig ist vorher hier die Registerkarte zuerst zu wechseln, denn später wird
                            'dann das Liste_Hoeh_Verschieben verschoben
                            'Umschalten der Ansicht zu Liste
                            rbt_AnsichtListe.Checked = True
                            ' Both radio buttons are set, and both grids' visibility is set
                            ' directly. This keeps the view consistent even if the CheckedChanged
                            ' handlers leave a different state.
                            rbt_AnsichtListen.Checked = False
                            dgvMessauftragMehrfachlauf.Visible = True
                            dgvMessauftragListen.Visible = False

                            HauptleisteAnzeige()
                        End If
                    Case Else

                End Select
            End If
            Return True

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Function

#End Region

#Region "Identifikation, Barkoderkennung"

    ''' <summary>
    ''' Blinking starts when any of the three barcode boxes gets focus. The bar is reset to its
    ''' normal image first, so the first tick (with Pic at 0) switches it to Augen.
    ''' </summary>
    Private Sub BarkodeStartGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbxBarkodeStart.GotFocus, tbxBarkodeListenListe.GotFocus, _
        tbxBarkodeProgrammListePalettenlauf.GotFocus
        Try
            TimerBarcodeActiviert.Start() 'Timer für Anzeige des Barcodelesens (User Information) wird BarkodeGet
            MenuLeiste.BackgroundImage = My.Resources.LeisteFarben1
            StartPic = CType(Me.MenuLeiste.BackgroundImage, Bitmap)
            Pic = 0
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try

    End Sub

    'Wechsel zwischen zwei Programmeinstellungen, ladender liste
    Private Sub tbxBarkodeListenListe_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles tbxBarkodeListenListe.TextChanged
        ' Arms the delayed start timer for a list barcode. The delay setting is in seconds, so a
        ' setting of 2 gives an Interval of 2000 ms.
        Try
            TimerBCProgrammStart.Interval = APPSetting.VerzoegerungsZeitBeimBCStart * 1000
            ' Any open short report is closed before a new run can start from the barcode.
            frmAnzeigeKurzReport.Close()
            ' Only non-empty text arms the timer. Clearing the box does not disable a timer that
            ' is already enabled.
            If tbxBarkodeListenListe.Text <> "" Then TimerBCProgrammStart.Enabled = True
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

#End Region

#Region "Eintrag verändern"

    ''' <summary>
    ''' Records the clicked row in GewaehlteZeile for every button, ignoring the header row (-1).
    ''' The click handlers and LoadList read this value afterwards.
    ''' </summary>
    Private Sub grt_MessauftragListen_CellMouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) _
        Handles dgvMessauftragListen.CellMouseDown
        Try
            If e.RowIndex <> -1 Then 'Colummunzeile -1 nicht abhandeln
                GewaehlteZeile = e.RowIndex
                Select Case e.Button
                    Case MouseButtons.Left
                        'Eintrag kann entfernt werden mit der Maus außerhalb der Bearbeitungsreihe
                    Case MouseButtons.Right

                        'Damit nur die zweite Spalte verändert werden kann
                        If e.ColumnIndex > 0 Then
                            ' Only a right-click in a column after the first edits an entry. It is
                            ' allowed when Freigabe is set or when no settings password is
                            ' configured; otherwise the locked-state message is shown.
                            If Freigabe = True Or APPSetting.EinstellungenPasswort = "" Then
                                ' This flag makes APPSchliessen ask whether to save the list on
                                ' exit.
                                GeladeneListeListeGeaendert = True 'Wurde die Liste verändert, wird diese dann beim Schließen der Anwendung 
                                'gefragt gespeichert zu werden.
                                GestartetAus = "Barcode_Liste"
                                ListeEintragEinrichten(e, sender)
                                ' The cached multiple-run list is cleared after the edit, so the
                                ' loaded list no longer holds an out-of-date copy.
                                APPSetting.GeladeneListe.Mehrfachlauf.Liste = Nothing

                                'Sichtbarkeit der Aktionen im Hauptmenü (nach Laden einer Leste)
                                HauptleisteAnzeige()
                            Else
                                InfoEinstellungenImGespaertenZustand()
                            End If
                        End If
                End Select
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub
#End Region

#Region "Wechseln zwischen 2 Ansichten"


    'Wechselt Mehrfachlauf-->Programmeinstellung
    Private Sub rbt_AnsichtListen_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbt_AnsichtListen.CheckedChanged
        ' The multiple-run grid and the list grid are always shown the opposite way round. The
        ' List, New, Load and Save menus follow the list view, while the measurement-job menu
        ' follows the multiple-run grid.
        Try
            dgvMessauftragMehrfachlauf.Visible = Not (rbt_AnsichtListen.Checked)
            dgvMessauftragListen.Visible = rbt_AnsichtListen.Checked
            ListeMenu.Visible = rbt_AnsichtListen.Checked
            NeuMenue.Visible = rbt_AnsichtListen.Checked
            ListeLadenMenu.Visible = rbt_AnsichtListen.Checked
            ListeSpeichernMenu.Visible = rbt_AnsichtListen.Checked
            ImportMenu.Visible = False
            MessauftragMenu.Visible = Not (rbt_AnsichtListen.Checked)
            HauptleisteAnzeige()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    'Wechselt Programmeinstellung-->Mehrfachlauf
    Private Sub rbt_AnsichtListe_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbt_AnsichtListe.CheckedChanged
        Try
            ' The mirror of rbt_AnsichtListen_CheckedChanged for the grids and the List and
            ' measurement-job menus. Here New, Load and Save follow this button's own Checked
            ' state.
            dgvMessauftragMehrfachlauf.Visible = rbt_AnsichtListe.Checked
            dgvMessauftragListen.Visible = Not (rbt_AnsichtListe.Checked)
            ListeMenu.Visible = Not (rbt_AnsichtListe.Checked)
            NeuMenue.Visible = rbt_AnsichtListe.Checked
            ListeLadenMenu.Visible = rbt_AnsichtListe.Checked
            ListeSpeichernMenu.Visible = rbt_AnsichtListe.Checked
            ImportMenu.Visible = False
            MessauftragMenu.Visible = rbt_AnsichtListe.Checked
            HauptleisteAnzeige()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

#End Region

#End Region

#End Region

#Region " Beenden"

    ''' <summary>
    ''' Every form close, including the one started by the QuitOI.dat timer, runs the full shutdown.
    ''' End inside APPSchliessen ends the process before the close finishes normally.
    ''' </summary>
    Private Sub frm_Haupt_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Try

            APPSchliessen()

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' The exit menu uses the same shutdown as closing the window, so settings and lists are
    ''' handled in the same way on both paths.
    ''' </summary>
    Private Sub Beenden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BeendenMenu.Click
        Try


            APPSchliessen()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

#End Region

   ''' <summary>
   ''' Handles a scanned barcode for the pallet run. If no program is selected yet (label "..." or
   ''' Nothing) and the setting asks for it, the configured start program is selected first.
   ''' </summary>
   Private Sub tbxBarkodeProgrammListePalettenlauf_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbxBarkodeProgrammListePalettenlauf.TextChanged
      Try
         Select Case lbl_AusgewaehltesProgramm.Text = "..." Or IsNothing(lbl_AusgewaehltesProgramm.Text)
            Case True
               Select Case APPSetting.NachEinscannenImmerEinProgrammStartenPalettenlauf
                  Case True
                     ProgrammFuerPaletteAuswahl(APPSetting.StartProgrammNamePalettenlauf)
               End Select
         End Select


         ' A barcode is accepted only while the pallet list view is showing and the box is not
         ' empty. Then the start delay is set in ms from the seconds setting, any short report is
         ' closed, and the previous LastRunFile.dat is deleted before the start timer is armed.
         Select Case rbtAuflistungPalettenlauf.Checked And Not tbxBarkodeProgrammListePalettenlauf.Text = ""
            Case True
               TimerBCProgrammStart.Interval = APPSetting.VerzoegerungsZeitBeimBCStart * 1000
               frmAnzeigeKurzReport.Close()
               If File.Exists(APPSetting.FolderForErgebnisKonverterInfos & "LastRunFile.dat") Then Kill(APPSetting.FolderForErgebnisKonverterInfos & "LastRunFile.dat")

               If Not tbxBarkodeProgrammListePalettenlauf.Text = "" Then TimerBCProgrammStart.Enabled = True

            Case False
               ' In any other state the box is cleared. This raises TextChanged once more with
               ' empty text, which comes back here; setting Text to "" again changes nothing and
               ' raises no further event, so the handler does not recurse again.
               tbxBarkodeProgrammListePalettenlauf.Text = ""
         End Select
      Catch ex As Exception
         DebugdateiSchreibenUndSchliessen(ex.StackTrace)
      End Try
   End Sub

End Class
