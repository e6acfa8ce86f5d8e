' Runs the end of a measurement program and locks or unlocks the main form around a run. A timer
' tick after a halt restores the window and then branches on APPSetting.Lauftyp: it frees the UI,
' closes the loaded part or shows frmBeimPPAbbruch. BereicheVorMessungSperren and
' BereicheNachMessungFreigeben are a matched pair: the first disables tabs 0 to 2 and the menus
' and enables tab 3, and the second reverses this and resets the run counters. Grid mouse handlers
' start a program from the "Grafik_Einzell" column, add entries or show a picture, and share the
' MessauftragAusgeloest flag. Each handler catches every exception and only writes its stack trace
' to the debug file.
Option Explicit On
Imports Microsoft.Win32
Imports PCDLRN
Imports System.IO
Imports System.Threading
Imports System.Security.Permissions

Partial Public Class frmHaupt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles one halt of the running program; the timer is switched off through TimerSetzen
    ''' first, so the rest of the handler acts as a single reaction to the halt rather than a
    ''' repeating poll.
    ''' </summary>
    Private Sub TimerProgrammAngehalten_Tick(sender As Object, e As EventArgs) Handles TimerProgrammAngehalten.Tick
        Try
            TimerSetzen(TimerProgrammAngehalten, False)
            ' The close-program menu is only re-enabled when Freigabe is True; without Freigabe
            ' its current state is left untouched.
            If ProgrammSchließenMenu.Enabled = False And Freigabe = True Then ProgrammSchließenMenu.Enabled = True
            'Fenstergrösse automatisch einstellen
            Me.WindowState = APPSetting.curAPP_WindowState

            ' Mechanismus nach dem defenieren des Lauftyps einleiten
            Select Case APPSetting.Lauftyp

                ' A single run frees the form, may arm a second timer for closing the window, and
                ' hides the on-screen keyboard as control returns.
                Case "Einfachlauf"
                    'Die Bereiche die vor der Messung gesperrt waren, werden freigegeben.
                    BereicheNachMessungFreigeben()
                    'Timer zum Schliessen der Windows-Oberfläche wenn das Programm fertig ist
                    If APPSetting.ProgrammAmEndeSchliessen = True Then
                        ' Only starts TimerProgrammAngehaltenEinfachlauf; that timer's own tick
                        ' handler does the closing.
                        TimerSetzen(TimerProgrammAngehaltenEinfachlauf, True)
                    End If
                    'Bildschirm-Tastatur verbergen, wenn Kontrolle zurück an OI
                    APPSetting.RemotePanelEnabled = False

                ' With Freigabe the user decides whether the part is closed; without Freigabe it
                ' is closed unconditionally by the Else branch below.
                Case "Mehrfachlauf"
                    If Freigabe = True Then
                        ' The events reference is released before the part is closed, in both
                        ' branches of the multiple run.
                        PCD_Events = Nothing
                        ' Only vbYes closes the part; any other answer leaves it loaded and, when
                        ' PC-DMIS runs invisible, leaves Datei and close-program as the only
                        ' enabled menus among those set here.
                        Select Case AbfrageSollProgrammGeschlossenWerden()
                            Case vbYes
                                If IsNothing(PCD.Part) = False Then
                                    ' Close is always called with the application visible; the
                                    ' previous visibility is stored here and put back after a 200
                                    ' ms pause.
                                    Dim VisFlag As Boolean = PCD.App.Visible
                                    If VisFlag = False Then
                                        PCD.App.Visible = True
                                    End If
                                    PCD.Part.Close()
                                    System.Threading.Thread.Sleep(200)
                                    PCD.App.Visible = VisFlag
                                    PCD.Part = Nothing
                                    ' Thread.Sleep takes milliseconds, so the UI thread blocks for
                                    ' Zeit_ProgrammEnde ms after the part is released.
                                    System.Threading.Thread.Sleep(APPSetting.Zeit_ProgrammEnde)
                                    ' The manual-close flag is reset before the abort timer is
                                    ' armed, so one manual abort starts the abort timer once; its
                                    ' tick then shows frmBeimPPAbbruch.
                                    If ProgrammAbgebrochenManuellGeschlossen = True Then
                                        ProgrammAbgebrochenManuellGeschlossen = False
                                        TimerSetzen(TimerProgrammAbbruchStarten, True)
                                    End If
                                End If
                                'Fortschrittsanzeige auf Null
                                ValueSetzen(PP_Fortschritt, 0)
                                ' The form is shown again and, with barcode start active, the
                                ' barcode box gets focus, ready for the next scan.
                                Show()
                                If APPSetting.StartMitBarCodeActiv = True Then tbxBarkodeStart.Focus()
                            Case Else
                                ' Declining leaves the part open, and with PC-DMIS invisible these
                                ' menus are the only way left to close it.
                                If APPSetting.PCDMIS_Unsichtbar = True Then
                                    DateiMenu.Enabled = True
                                    ProgrammSchließenMenu.Enabled = True
                                    KonfigurierenMenu.Enabled = False
                                    SpracheMenu.Enabled = False
                                    BeendenMenu.Enabled = False
                                End If
                        End Select
                    Else
                        ' Same close sequence as the vbYes branch, without asking the user and
                        ' without showing the form again.
                        If IsNothing(PCD.Part) = False Then
                            PCD_Events = Nothing
                            Dim VisFlag As Boolean = PCD.App.Visible
                            If VisFlag = False Then
                                PCD.App.Visible = True
                            End If
                            PCD.Part.Close()
                            System.Threading.Thread.Sleep(200)
                            PCD.App.Visible = VisFlag
                            PCD.Part = Nothing
                            System.Threading.Thread.Sleep(APPSetting.Zeit_ProgrammEnde)
                            If ProgrammAbgebrochenManuellGeschlossen = True Then
                                ProgrammAbgebrochenManuellGeschlossen = False
                                TimerSetzen(TimerProgrammAbbruchStarten, True)
                            End If
                        End If
                        'Fortschrittsanzeige auf Null
                        ValueSetzen(PP_Fortschritt, 0)
                    End If
                    ' Runs after both Freigabe branches, so the remote panel buttons are reset for
                    ' every multiple run.
                    RemotePanelButtonsDefaultValues()

                ' A pallet run does not unlock the form here; it only opens frmBeimPPAbbruch.
                Case "Palettenlauf"
                    frmBeimPPAbbruch.Show()

            End Select
            ' Invoke runs Stop on the UI thread; it is reached for every run type, including a
            ' Lauftyp value that matches no Case.
            Me.Invoke(Sub() TimerTasteranzeigeMonitor.Stop())

        Catch ex As Exception
            ' A failure in any earlier step skips the remaining steps, including stopping
            ' TimerTasteranzeigeMonitor.
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' One-shot delayed opening of frmBeimPPAbbruch, armed by the halt handler after a manual
    ''' abort.
    ''' </summary>
    Private Sub TimerProgrammAbbruchStarten_Tick(sender As Object, e As EventArgs) Handles TimerProgrammAbbruchStarten.Tick
        Try
            TimerSetzen(TimerProgrammAbbruchStarten, False)
            frmBeimPPAbbruch.Show()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Each time the menu opens, close-program is enabled only when at least one part is open
    ''' (Parts.Count &gt; 0).
    ''' </summary>
    Private Sub DateiMenu_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DateiMenu.Click
        Try
            If PCD.Parts.Count > 0 Then
                ProgrammSchließenMenu.Enabled = True
            Else
                ProgrammSchließenMenu.Enabled = False
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

#Region "GUI ansteuern"

    ' Menu und Buttons Freigeben oder Sperren
    Public Sub BereicheVorMessungSperren()
        ' Tab indexes 0, 1 and 2 are the pages that BereicheNachMessungFreigeben selects for
        ' single, multiple and pallet runs, so the setup pages are locked while tab 3 stays usable
        ' during a measurement.
        Try
            'Bereiche die vor einer Messung temporär gesperrt werden sollen.
            RegisterKarten.TabPages(0).Enabled = False
            RegisterKarten.TabPages(1).Enabled = False
            RegisterKarten.TabPages(2).Enabled = False
            ' Tab 3 is the only page enabled during a run; the release method disables it again.
            RegisterKarten.TabPages(3).Enabled = True
            'Mechanismus nach dem defenieren des Lauftyps einleiten
            Select Case APPSetting.Lauftyp
                ' A single run leaves MessauftragMenu enabled; the other two run types lock it as
                ' well.
                Case "Einfachlauf"
                    ObjectEnabled(DateiMenu, False)
                    ObjectEnabled(ListeMenu, False)
                    ObjectEnabled(ExtrasMenu, False)
                    ObjectEnabled(InfoMenu, False)
                    ValueSetzen(PP_Fortschritt, 0)

                Case "Mehrfachlauf"
                    ObjectEnabled(DateiMenu, False)
                    ObjectEnabled(ListeMenu, False)
                    ObjectEnabled(MessauftragMenu, False)
                    ObjectEnabled(ExtrasMenu, False)
                    ObjectEnabled(InfoMenu, False)
                    ValueSetzen(PP_Fortschritt, 0)
                    ' AktuellerLauf is set to 0 at the start of a run and to -1 on release, so -1
                    ' marks the idle state.
                    AktuellerLauf = 0 'Setzen
                Case "Palettenlauf"
                    ObjectEnabled(DateiMenu, False)
                    ObjectEnabled(ListeMenu, False)
                    ObjectEnabled(MessauftragMenu, False)
                    ObjectEnabled(ExtrasMenu, False)
                    ObjectEnabled(InfoMenu, False)
                    ValueSetzen(PP_Fortschritt, 0)
                    ' The current-run and part-count boxes cannot be edited during a pallet run;
                    ' the release method enables them again.
                    tbx_AktuellerLauf.Enabled = False
                    tbx_AnzahlDerTeile.Enabled = False
            End Select
            'Waitcursor aktivieren
            WaitCursorAktivieren()

        Catch ex As Exception
            ' If a step above throws, the remaining locks and the wait cursor are not applied.
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try


    End Sub

    ''' <summary>
    ''' Reverses BereicheVorMessungSperren, clears ProgrammVerzeichnis and resets the remote panel;
    ''' every known run type also sets WirdGemessen to False and PartTerminationType to -1 before
    ''' the wait cursor is removed.
    ''' </summary>
    Public Sub BereicheNachMessungFreigeben()
        Try
            'Manuelle Hebel der Maschine wieder fuer den Anwender freigeben (Ja/Nein)
            RemotePanelButtonsDefaultValues()
            ' Programm-Verzeichnis löschen
            ProgrammVerzeichnis = ""
            'Bereiche die vor dem Messen gesperrt waren werden freigegeben
            RegisterKarten.TabPages(0).Enabled = True
            RegisterKarten.TabPages(1).Enabled = True
            RegisterKarten.TabPages(2).Enabled = True
            ' The run-time tab 3 is disabled again while tabs 0 to 2 come back.
            RegisterKarten.TabPages(3).Enabled = False
            'Mechanismus nach dem defenieren des Lauftyps einleiten
            Select Case APPSetting.Lauftyp
                Case "Einfachlauf"
                    ObjectEnabled(DateiMenu, True)
                    ObjectEnabled(ListeMenu, True)
                    ObjectEnabled(ExtrasMenu, True)
                    ObjectEnabled(InfoMenu, True)
                    ValueSetzen(PP_Fortschritt, 0)
                    'TAB-Seite Einzelteile-Automat anwählen
                    RegisterKarten.SelectTab(0)
                    ' Clearing WirdGemessen together with PartTerminationType = -1 leaves no
                    ' measurement and no pending interruption recorded.
                    APPSetting.WirdGemessen = False
                    'Zurücksetzen der Programmunterbrechung durch Messraum-Ueberwachung
                    PartTerminationType = -1
                    'Zurücksetzen, loeschen der Selektierung einer Zeile
                    dgvMessauftragEinzell.ClearSelection()

                Case "Mehrfachlauf"
                    ObjectEnabled(DateiMenu, True)
                    ObjectEnabled(ListeMenu, True)
                    ObjectEnabled(MessauftragMenu, True)
                    ObjectEnabled(ExtrasMenu, True)
                    ObjectEnabled(InfoMenu, True)
                    ValueSetzen(PP_Fortschritt, 0)
                    'TAB-Seite Mehrfachlauf anwählen
                    RegisterKarten.SelectTab(1)
                    APPSetting.WirdGemessen = False
                    'Zurücksetzen der Programmunterbrechung durch Messraum-Ueberwachung
                    PartTerminationType = -1
                    ' The internal counter goes back to the idle value -1 while the box shows 1;
                    ' the Integer is converted implicitly to the text "1".
                    AktuellerLauf = -1
                    tbx_AktuellerLauf.Text = 1
                    ' Each multiple run starts again from clamping position 1.
                    StartSpannplatz = 1  ' da nur ein Einlauf
                Case "Palettenlauf"
                    ObjectEnabled(DateiMenu, True)
                    ObjectEnabled(ListeMenu, True)
                    ObjectEnabled(MessauftragMenu, True)
                    ObjectEnabled(ExtrasMenu, True)
                    ObjectEnabled(InfoMenu, True)
                    ValueSetzen(PP_Fortschritt, 0)
                    tbx_AktuellerLauf.Enabled = True
                    tbx_AnzahlDerTeile.Enabled = True
                    'TAB-Seite Paletten-Setups anwählen
                    RegisterKarten.SelectTab(2)
                    APPSetting.WirdGemessen = False
                    'Zurücksetzen der Programmunterbrechung durch Messraum-Ueberwachung
                    PartTerminationType = -1
                    ' A pallet run keeps its counter in APPSetting.AktuellerLaufPalette rather
                    ' than in AktuellerLauf; -1 again marks idle.
                    APPSetting.AktuellerLaufPalette = -1
            End Select
            'Waitcursor deaktivieren
            WaitCursorDeAktivieren()

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

#End Region

#Region "Programmstart"

    'Programmstart bei der Einzelteilliste mit Klick in die Liste
    Private Sub dgvMessauftragEinzell_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dgvMessauftragEinzell.CellMouseClick
        ' MessauftragAusgeloest is shared with the double-click handler; it is set on entry and
        ' cleared at the end, so a click that arrives while a start is in progress is ignored.
        Try
            If MessauftragAusgeloest = False Then
                MessauftragAusgeloest = True
                ' Single click only starts when the double-click setting is off, and the
                ' double-click handler checks the opposite value, so only one gesture starts a
                ' program. For example, a left click on row 3 in the "Grafik_Einzell" column with
                ' the setting False calls ProgrammMitMausStarten.
                If APPSetting.ProgrammMitDoppelklickStarten = False Then
                    If e.Button = Windows.Forms.MouseButtons.Left Then
                        ' Header cells have index -1 and are excluded, so only real cells of the
                        ' picture column start a program.
                        If (e.ColumnIndex > -1 And e.RowIndex > -1) Then
                            If dgvMessauftragEinzell.Columns(e.ColumnIndex).Name = "Grafik_Einzell" Then
                                ProgrammMitMausStarten(e)
                            End If
                        End If
                    End If
                End If
                MessauftragAusgeloest = False
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Mirror of the single-click handler, acting only when ProgrammMitDoppelklickStarten is True.
    ''' </summary>
    Private Sub grt_MessauftragEinzell_CellMouseDoubleClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dgvMessauftragEinzell.CellMouseDoubleClick
        Try
            If MessauftragAusgeloest = False Then
                MessauftragAusgeloest = True
                If APPSetting.ProgrammMitDoppelklickStarten = True Then
                    If e.Button = Windows.Forms.MouseButtons.Left Then
                        If (e.ColumnIndex > -1 And e.RowIndex > -1) Then
                            If dgvMessauftragEinzell.Columns(e.ColumnIndex).Name = "Grafik_Einzell" Then
                                ProgrammMitMausStarten(e)
                            End If
                        End If
                    End If
                End If
                MessauftragAusgeloest = False
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

#Region "Programm-Liste--------------------------------------------------------------------------------------------------------"

    'Klicken ins leere Feld der Grid-Einzellliste
    Private Sub grt_MessauftragEinzell_CellMouseDown(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs) Handles dgvMessauftragEinzell.CellMouseDown
        Try
            Dim gdgv_Data As DataGridView = dgvMessauftragEinzell

            ' Clicks on the column header row (RowIndex -1) are ignored entirely.
            If e.RowIndex <> -1 Then
                'Wird benötigt für die UP/DOWN Taste
                'Focus in die anfangszeile setzen
                GewaehlteZeile = e.RowIndex

                ' Deleting rows is switched off on every mouse-down; only a left click on the row
                ' header (ColumnIndex -1) switches it back on, and then only when Freigabe is
                ' True.
                gdgv_Data.AllowUserToDeleteRows = False
                Select Case e.Button

                    Case MouseButtons.Left  ' ist 1048576

                        Select Case e.ColumnIndex
                            ' Left clicks on ordinary cells change nothing beyond the stored row
                            ' and the disabled delete.
                            Case Is > -1
                                Exit Select
                            Case -1
                                'Sperren falls: dgvMessauftragEinzell.MultiSelect = True
                                gdgv_Data.AllowUserToDeleteRows = Freigabe
                        End Select

                    ' Right click: a column above 0 adds a program entry, the row header (-1)
                    ' shows the picture, and column 0 does nothing.
                    Case MouseButtons.Right ' ist 2097152
                        ' Hinzufügen einer Zeile
                        If e.ColumnIndex > 0 Then
                            ' Entries may be added when Freigabe is True or when
                            ' EinstellungenPasswort is empty; otherwise the locked-settings notice
                            ' is shown.
                            If (Freigabe = True Or APPSetting.EinstellungenPasswort = "") Then
                                ' Es besteht eine Berechtigung, es werden selbst definierte Zeilen erlaubt
                                GeladeneListeGeaendert = True
                                ' The list is marked as changed and tagged with the barcode source
                                ' before the entry is made; the stored loaded list is cleared
                                ' afterwards and the grid is re-shaded.
                                GestartetAus = "Barcode_Einzell"
                                'Programm eintragen
                                ProgrammEintragEinrichten(e)
                                'Delete the last loaded list, so every time bye hand a list will be created
                                APPSetting.GeladeneListe.Einzellauf = Nothing
                                'Alle DataGrid-Felder durch die definierten Farben schattieren
                                HauptleisteAnzeige()
                            Else
                                'Es besteht keine Berechtigung, es werden keine Werte aus der Liste akzeptiert
                                InfoEinstellungenImGespaertenZustand()
                            End If

                        Else
                            ' Das Bild starten Rechte Maustaste
                            If e.ColumnIndex = -1 Then
                                ' Both flags are set before Bildanzeigen is called for the clicked
                                ' row.
                                PicWithRMClick = True
                                Dim lng_Spalte As Int32 = e.ColumnIndex
                                KeineSchaltflaechen = True
                                Bildanzeigen(e)
                            End If
                        End If
                End Select

            End If

            gdgv_Data = Nothing
        Catch ex As Exception
            ' Any exception in the mouse-down handling is only logged with its stack trace.
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try

    End Sub


#End Region

#End Region


End Class
