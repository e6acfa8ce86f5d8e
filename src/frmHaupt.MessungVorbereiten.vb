#Region " Imports "

Imports System.Threading

#End Region

Partial Public Class frmHaupt
    Inherits System.Windows.Forms.Form


#Region "PalettenLauf Start - es werden probehalber Einstellungen zur optimalen Geschwindikeit ausprobiert"




    ''' <summary>
    ''' Prepares and starts the next run for the current Lauftyp. Each prepared run counts toward
    ''' ShutDownCounter. Once that count is reached, the timer states are saved, all timers are
    ''' stopped and TimerCloseProcess is started. TimerAfterPCDMISStart_Tick later restores the
    ''' timers and calls this method again.
    ''' </summary>
    Public Sub MessungVorbereiten()
        Dim ProgrammAngehalten As Boolean = True

        Try

            PCD.Parts = PCD.App.PartPrograms

            ' The run proceeds while PartProgramStartCounter is below ShutDownCounter or a restart
            ' flag is pending. Otherwise the measurement software is restarted first. With
            ' ShutDownCounter = 20, calls that find the counter at 0 to 19 run and count up, and
            ' the call that finds 20 triggers the restart. ShutDownCounter must be above 0,
            ' because TimerAfterPCDMISStart_Tick resets the counter to 0 and calls back here. With
            ' 0 or less, every call would restart again.
            Select Case (APPSetting.PartProgramStartCounter < APPSetting.ShutDownCounter Or APPSetting.PCDLRNProcessRestart)

                Case False

                    ' Every timer's Enabled state is saved before all timers are stopped.
                    ' TimerAfterPCDMISStart_Tick writes these values back after the restart. A
                    ' timer added to the form must also be added here, to both stop lists below
                    ' and to both restore lists there, or its state is lost across the restart.
                    Timer.Starttimer = TimerStarttimer.Enabled
                    Timer.ProgrammAbbruchStarten = TimerProgrammAbbruchStarten.Enabled
                    Timer.MsgBoxUpdate = TimerMsgBoxUpdate.Enabled
                    Timer.OIMitArgumentGestartet = TimerOIMitArgumentGestartet.Enabled
                    Timer.EingabeFeldTimer = TimerEingabeFeldTimer.Enabled
                    Timer.RahmenFarbeProzesseUmschalten = TimerRahmenFarbeProzesseUmschalten.Enabled

                    Timer.MessAblaufStart = TimerMessAblaufStart.Enabled
                    Timer.EventsStarter = TimerEventsStarter.Enabled
                    Timer.ProgrammAngehaltenEinfachlauf = TimerProgrammAngehaltenEinfachlauf.Enabled
                    Timer.ProgrammEndeEinfachlauf = TimerProgrammEndeEinfachlauf.Enabled
                    Timer.ProzesseGeschlossenEinfachlauf = TimerProzesseGeschlossenEinfachlauf.Enabled
                    Timer.BCProgrammStart = TimerBCProgrammStart.Enabled
                    Timer.BCMessung = TimerBCMessung.Enabled
                    Timer.BCFokus = TimerBCFokus.Enabled

                    Timer.ProgrammEndeMehrfachlauf = TimerProgrammEndeMehrfachlauf.Enabled
                    Timer.ProzesseGeschlossenMehrfachlauf = TimerProzesseGeschlossenMehrfachlauf.Enabled
                    Timer.CopyBarcodeFromFile = TimerCopyBarcodeFromFile.Enabled

                    Timer.ProgrammEndePalettenlauf = TimerProgrammEndePalettenlauf.Enabled
                    Timer.ProzesseGeschlossenPalettenlauf = TimerProzesseGeschlossenPalettenlauf.Enabled
                    Timer.LaufFreigabePalettenlauf = TimerLaufFreigabePalettenlauf.Enabled

                    Timer.ProgrammAngehalten = TimerProgrammAngehalten.Enabled
                    Timer.MonitoringBarcodeFileExists = TimerMonitoringBarcodeFileExists.Enabled
                    Timer.ProgrammLaufEnde = TimerProgrammLaufEnde.Enabled

                    Timer.TasteranzeigeMonitor = TimerTasteranzeigeMonitor.Enabled
                    Timer.SetFilter = TimerSetFilter.Enabled
                    Timer.BarcodeActiviert = TimerBarcodeActiviert.Enabled
                    Timer.RunPartProgram = TimerRunPartProgram.Enabled

                    ' Both branches do the same work; the Invoke path only moves it onto the
                    ' form's thread. Any change must be made in both.
                    If InvokeRequired Then

                        Invoke(Sub()

                                   TimerStarttimer.Stop()
                                   TimerProgrammAbbruchStarten.Stop()
                                   TimerMsgBoxUpdate.Stop()
                                   TimerOIMitArgumentGestartet.Stop()
                                   TimerEingabeFeldTimer.Stop()
                                   TimerRahmenFarbeProzesseUmschalten.Stop()
                                   TimerMessAblaufStart.Stop()
                                   TimerEventsStarter.Stop()
                                   TimerProgrammAngehaltenEinfachlauf.Stop()
                                   TimerProgrammEndeEinfachlauf.Stop()
                                   TimerProzesseGeschlossenEinfachlauf.Stop()
                                   TimerBCProgrammStart.Stop()
                                   TimerBCMessung.Stop()
                                   TimerBCFokus.Stop()
                                   TimerProgrammEndeMehrfachlauf.Stop()
                                   TimerProzesseGeschlossenMehrfachlauf.Stop()
                                   TimerCopyBarcodeFromFile.Stop()
                                   TimerProgrammEndePalettenlauf.Stop()
                                   TimerProzesseGeschlossenPalettenlauf.Stop()
                                   TimerLaufFreigabePalettenlauf.Stop()
                                   TimerProgrammAngehalten.Stop()
                                   TimerMonitoringBarcodeFileExists.Stop()
                                   TimerProgrammLaufEnde.Stop()
                                   TimerTasteranzeigeMonitor.Stop()
                                   TimerSetFilter.Stop()
                                   TimerBarcodeActiviert.Stop()
                                   TimerRunPartProgram.Stop()

                                   Select Case APPSetting.Lauftyp

                                       Case "Palettenlauf"

                                           ' The path is kept so that TimerAfterPCDMISStart_Tick
                                           ' can reopen the same pallet program after the restart.
                                           ' PCD_Part must be open here in a Palettenlauf. If it
                                           ' is Nothing, the exception skips TimerCloseProcess and
                                           ' all timers stay stopped.
                                           TempPalettenProgramm = PCD.Part.FullName

                                           PCD.Part.Close()
                                           Thread.Sleep(1000)

                                           ' Cleared after closing, so nothing after this point
                                           ' uses the closed program object.
                                           PCD.Part = Nothing

                                   End Select

                                   TimerCloseProcess.Start()

                               End Sub)

                    Else

                        TimerStarttimer.Stop()
                        TimerProgrammAbbruchStarten.Stop()
                        TimerMsgBoxUpdate.Stop()
                        TimerOIMitArgumentGestartet.Stop()
                        TimerEingabeFeldTimer.Stop()
                        TimerRahmenFarbeProzesseUmschalten.Stop()
                        TimerMessAblaufStart.Stop()
                        TimerEventsStarter.Stop()
                        TimerProgrammAngehaltenEinfachlauf.Stop()
                        TimerProgrammEndeEinfachlauf.Stop()
                        TimerProzesseGeschlossenEinfachlauf.Stop()
                        TimerBCProgrammStart.Stop()
                        TimerBCMessung.Stop()
                        TimerBCFokus.Stop()
                        TimerProgrammEndeMehrfachlauf.Stop()
                        TimerProzesseGeschlossenMehrfachlauf.Stop()
                        TimerCopyBarcodeFromFile.Stop()
                        TimerProgrammEndePalettenlauf.Stop()
                        TimerProzesseGeschlossenPalettenlauf.Stop()
                        TimerLaufFreigabePalettenlauf.Stop()
                        TimerProgrammAngehalten.Stop()
                        TimerMonitoringBarcodeFileExists.Stop()
                        TimerProgrammLaufEnde.Stop()
                        TimerTasteranzeigeMonitor.Stop()
                        TimerSetFilter.Stop()
                        TimerBarcodeActiviert.Stop()
                        TimerRunPartProgram.Stop()

                        Select Case APPSetting.Lauftyp

                            Case "Palettenlauf"

                                ' As in the Invoke branch, the path is saved for the reopen after
                                ' the restart, and PCD_Part must be open here.
                                TempPalettenProgramm = PCD.Part.FullName

                                PCD.Part.Close()
                                Thread.Sleep(1000)

                                PCD.Part = Nothing

                        End Select

                        TimerCloseProcess.Start()

                    End If

                ' ProgrammAngehalten is set to True above and never changed, so this is the True
                ' branch of the restart check.
                Case ProgrammAngehalten

                    ' This clears a pending restart flag and counts the run toward
                    ' ShutDownCounter, so the flag lets exactly one run through.
                    APPSetting.PCDLRNProcessRestart = False
                    APPSetting.PartProgramStartCounter += 1
                    SetTimerBarcodeActiviertFalse()
                    Select Case APPSetting.Lauftyp

                        Case "Einfachlauf"

                            ' Fehlerabsicherung - müssen bei Neustart auf den Wert 0 stehen
                            AnzahlDerOOTMerkmale = 0

                            BereicheVorMessungSperren()

                            StatusText.Text = MessauftragWirdAusgefuehrt
                            StatusText.BackColor = Color.LightYellow
                            tooStatus.BackColor = Color.LightYellow

                        Case "Mehrfachlauf"

                            ' Fehlerabsicherung - müssen bei Neustart auf den Wert 0 stehen
                            AnzahlDerOOTMerkmale = 0

                            AktuellesProgrammLesen()

                            ' Keeps the current run in view. With AktuellerLauf = 12 the list
                            ' starts at row 3, nine rows above the current one. Runs 0 to 9 leave
                            ' the list at the top.
                            If AktuellerLauf > 9 Then

                                dgvMessauftragMehrfachlauf.FirstDisplayedScrollingRowIndex = AktuellerLauf - 9

                            Else

                                dgvMessauftragMehrfachlauf.FirstDisplayedScrollingRowIndex = 0

                            End If

                            StatusText.Text = MessauftragWirdAusgefuehrt
                            StatusText.BackColor = Color.LightYellow
                            tooStatus.BackColor = Color.LightYellow

                        Case "Palettenlauf"
                            ' Fehlerabsicherung - müssen bei Neustart auf den Wert 0 stehen
                            AnzahlDerOOTMerkmale = 0

                            AktuellesProgrammUndFreigabeLesenPalettenlauf(dgvFictureAssignment)

                            StatusText.Text = MessauftragWirdAusgefuehrt
                            StatusText.BackColor = Color.LightYellow
                            tooStatus.BackColor = Color.LightYellow

                            If PalettenLaufErstesProgramm = True Then

                                butPause.Visible = True

                            End If

                    End Select

                    FensterStatus = ""

                    ' Weil OI immer und nur im Vollbildmodus ausgeführt werden soll kann der Mode geändert werden
                    Select Case PCDMIS_WindowState()

                        Case PCDMIS_OI.mdlWindowState_PCDMIS.EnumWindowState_PCDMIS.WindowState_PCDMIS_Normal

                            FensterStatus = "Normal"

                        Case PCDMIS_OI.mdlWindowState_PCDMIS.EnumWindowState_PCDMIS.WindowState_PCDMIS_Minimized

                            FensterStatus = "Minimiert"
                            ' Only a minimized window is maximized; a normal window is left as it
                            ' is.
                            PCD.App.Maximize()

                        Case PCDMIS_OI.mdlWindowState_PCDMIS.EnumWindowState_PCDMIS.WindowState_PCDMIS_Maximized

                            FensterStatus = "Maximiert"

                    End Select

                    If APPSetting.WirdGemessen = True Then

                        Select Case ProgrammVerzeichnis
                            ' With an empty path, nothing is opened or started.
                            Case "" 'für den Fall, dass pc_dmis von einem anderen programm aufgerufen wird

                            Case Else

                                Select Case System.IO.File.Exists(ProgrammVerzeichnis)

                                    ' A missing program file ends the preparation. The run is
                                    ' marked as not measuring, the locked areas are released again
                                    ' and nothing is opened.
                                    Case False

                                        APPSetting.WirdGemessen = False

                                        PCDMIS_OI.mdlKommentareFuerMSGBOX.InfoProgrammNichtGefunden(ProgrammVerzeichnis)

                                        StatusText.Text = MessauftragWurdeUnterbrochen
                                        StatusText.BackColor = Color.LightCoral
                                        tooStatus.BackColor = Color.LightCoral

                                        BereicheNachMessungFreigeben()

                                        Exit Sub

                                End Select

                                ' ************************************************************
                                ' Einfachlauf
                                ' ************************************************************
                                Select Case APPSetting.Lauftyp

                                    Case "Einfachlauf"

                                        APPSetting.ProgrammQuelle = ProgrammVerzeichnis

                                        Dim PcdAppVisible As Boolean

                                        ' Wenn PCD_Part mit PartProgram verknüpft ist muss dieses Programm erst geschlossen werden
                                        If PCD.Parts.Count > 0 Then

                                            'Falls die PCDMIS-Oberfläche im Hintergrund geöffnet ist (alle Programmschritte sind in PCD_Part noch sichtbar)
                                            'kann ein Umschalten der ShowProgramStepsInEditWindow-Eigenschaft die laufenden Programmschritte zurücksetzen.
                                            'Deshalb muss die PCDMIS-Oberfläche kurzzeitig sichtbar gemacht werden bevor diese wieder in den Hintergrund verschwindet.

                                            PcdAppVisible = PCD.App.Visible

                                            If PcdAppVisible = False Then

                                                PCD.App.Visible = True

                                            End If

                                            PCD.Parts.CloseAll()

                                            Thread.Sleep(200)       'Falls die OI viele schnelle Durchläufe ausführen soll - immer ein kleines Zeitfenster offen lassen

                                            PCD.App.Visible = PcdAppVisible

                                            ' Zeit_ProgrammEnde is in milliseconds and is only
                                            ' waited for when a program had to be closed.
                                            Thread.Sleep(APPSetting.Zeit_ProgrammEnde)

                                        End If  'Ende Programmkopie schließen

                                        ' Im Messauftrag muss ein Programm angegeben werden.
                                        ' Nach dem Öffnen ist das neue PartProgramm die aktuell aktive CMM (PCD_Part) - modProcess wertet das später aus.
                                        ' Zeit wird benötigt um von pc_dmis die Programmdefinition einzulesen
                                        '   - falls Programm nicht in Maske eingetragen wurde oder nicht gefunden wird. Dann soll abgebrochen werden

                                        If APPSetting.MessungMitLokalerProgrammKopie = True Then

                                            ' Kopie vom Programm unter C:\PROGRAMME\GARNOTIX\PCDOI\tmp
                                            ProgrammKopieBereitstellen()

                                        End If

                                        ' PCD_Part als das CMM-Object in pc_dmis aufrufen
                                        PCD.Part = PCD.Parts.Open(ProgrammVerzeichnis, "CMM1")
                                        ' Zeit_ProgrammStart is in milliseconds. PCD_Part.FullName
                                        ' below is read only after this wait.
                                        Thread.Sleep(APPSetting.Zeit_ProgrammStart)

                                        ' Replaces the last four characters, meaning a
                                        ' three-letter extension with its dot: "Teil.PRG" becomes
                                        ' "Teil.cfg". A name shorter than four characters makes
                                        ' Strings.Left throw, which ends in the Catch below.
                                        CFGDateiname = Strings.Left(PCD.Part.FullName, PCD.Part.FullName.Length - 4) & ".cfg"

                                        ' Wenn CFG-Datei zum Einfachprogramm übernommen werden soll.
                                        Select Case APPSetting.UebergebenImEinzelllauf = True And System.IO.File.Exists(CFGDateiname)

                                            ' With no takeover or no CFG file, the variables are
                                            ' written and the run starts at once. And evaluates
                                            ' both sides, so File.Exists is always checked.
                                            Case False

                                                ' Type des Programms etc. in pc_dmis schreiben - uLauftyp, uProgrammStatus, Barcode_String (falls BC activiert ist - sig_Barcoder_Activ ist ein Bool
                                                ' mittels PCD_VariablenSetzen, ist abhängig vom Programmnamen und von den Eigenschaften, ob es als Programm überhaubt messen soll (ohne HR;nur Thermo) steht drinnen
                                                LaufTypUndBarcodeStringVariableschreiben()

                                                ' Wird Einfachlauf gestartet gleich auch die Messung starten
                                                ' Soll nach jedem Messprogramm eine Abfrage kommen steht die Variable (Sig_afterProgramstart_activ = True) drinnen und
                                                ' mittels PCD_VariablenSetzen wurde diese schon in pc_dmis geschrieben. In CfgVariablenAuslesen kann sie dann eingelesen werden.
                                                ProgrammStart()

                                            ' With takeover on and an existing CFG file, the run
                                            ' is not started here. The setup dialog opens modally,
                                            ' and this method waits until it closes.
                                            Case True

                                                frmVariableEinzelUndMehrfachlaufEinrichten.ShowDialog()

                                        End Select

                                    Case "Mehrfachlauf"

                                        Dim PcdAppVisible As Boolean

                                        ' Wenn PCD_Part mit PartProgram verknüpft ist muss dieses Programm erst geschlossen werden.
                                        If PCD.Parts.Count > 0 Then

                                            'Falls die PCDMIS-Oberfläche im Hintergrund geöffnet ist (alle Programmschritte sind in PCD_Part noch sichtbar)
                                            'kann ein Umschalten der ShowProgramStepsInEditWindow-Eigenschaft die laufenden Programmschritte zurücksetzen.
                                            'Deshalb muss die PCDMIS-Oberfläche kurzzeitig sichtbar gemacht werden bevor diese wieder in den Hintergrund verschwindet.

                                            PcdAppVisible = PCD.App.Visible

                                            If PcdAppVisible = False Then

                                                PCD.App.Visible = True

                                            End If

                                            PCD.Parts.CloseAll()

                                            Thread.Sleep(200)       'Falls die OI viele schnelle Durchläufe ausführen soll - immer ein kleines Zeitfenster offen lassen

                                            PCD.App.Visible = PcdAppVisible

                                            ' Same wait as in the Einfachlauf, only after closing
                                            ' programs.
                                            Thread.Sleep(APPSetting.Zeit_ProgrammEnde)

                                        End If  'Ende Programmkopie schließen

                                        ' Im Messauftrag muss ein Programm angegeben werden.
                                        ' Nach dem Öffnen ist das neue PartProgramm die aktuell aktive CMM (PCD_Part) - modProcess wertet das später aus.
                                        ' Zeit wird benötigt um von pc_dmis die Programmdefinition einzulesen
                                        '   - falls Programm nicht in Maske eingetragen wurde oder nicht gefunden wird. Dann soll abgebrochen werden

                                        APPSetting.ProgrammQuelle = ProgrammVerzeichnis

                                        If APPSetting.MessungMitLokalerProgrammKopie = True Then

                                            ' Kopie vom Programm unter C:\PROGRAMME\GARNOTIX\PCDOI\tmp
                                            ProgrammKopieBereitstellen()

                                        End If

                                        ' PCD_Part als das CMM-Object in pc_dmis aufrufen
                                        PCD.Part = PCD.Parts.Open(ProgrammVerzeichnis, "CMM1")

                                        ' Same start wait as in the Einfachlauf.
                                        Thread.Sleep(APPSetting.Zeit_ProgrammStart)

                                        LesenUm = "Uebernehmen"

                                        'Werte für den Einzelllauf aus CFG-Datei lesen
                                        'Der Einzellauf muss in jedem Durchlauf erfolgen, um die ID-Nummer sowie die anderen
                                        'Bauteileigenschaften des zu messenden prg zu bekommen


                                        ' Ermittelt aus welchem Programm gemessen wird (falls das passende CFG-File vorhanden ist). Es werden die GesetztVariablen sowie die Pfade
                                        ' für in PCD_OI_Reports_Definitions gespeicherte Pfade ausgelesen
                                        ' Wird für die Protokollausgabe benötigt.
                                        VariablenUndEinstellungenEinfachlauf(ProgrammVerzeichnis, APPSetting.ProgrammQuelle)

                                        ' Ohne Reports-Definitions muss kein solcher Schritt unternommen werden - nur Zeitverlust

                                        ' Ermittelt die Bauteil-ID aus einer Datei die in PCD_OI_Reports_Definitions gespeichert ist.

                                        CFGDateiname = Strings.Left(APPSetting.ProgrammQuelle, APPSetting.ProgrammQuelle.Length - 4) & ".cfg"

                                        ' Here the CFG name is built from ProgrammQuelle, while
                                        ' the Einfachlauf builds it from PCD_Part.FullName.
                                        If APPSetting.UebergebenImMehrfachlauf = True And System.IO.File.Exists(CFGDateiname) = True Then

                                            '*****************************************************************************
                                            ReDim LaufvariablenPalettenlauf(0, AnzahlDerVariablen - 1)

                                            ' A single row holds column 0 of GesetztVariablen, one
                                            ' entry per variable. With AnzahlDerVariablen = 0, the
                                            ' ReDim gives an empty dimension and the loop does
                                            ' nothing.
                                            For n = 0 To AnzahlDerVariablen - 1

                                                LaufvariablenPalettenlauf(0, n) = GesetztVariablen(n, 0)

                                            Next

                                            ' Copies GesetztBereiche into a fresh array of the
                                            ' same length. An empty list gives an empty array.
                                            ReDim AuflistungDerAuswahlDerChckBoxen(GesetztBereiche.Count - 1)

                                            For n = 0 To GesetztBereiche.Count - 1

                                                AuflistungDerAuswahlDerChckBoxen(n) = GesetztBereiche(n)

                                            Next

                                            ' Runs only after both arrays above are filled.
                                            VariablenImProgrammErsetzen()
                                            '*****************************************************************************

                                        End If

                                        Show()

                                        ' Type des Programms etc. in pc_dmis schreiben - uLauftyp, uProgrammStatus, Barcode_String (falls BC activiert ist - sig_Barcoder_Activ ist ein Bool
                                        ' mittels PCD_VariablenSetzen ist abhängig vom Programmnamen und von den Eigenschaften, ob es als Programm überhaubt messen soll (ohne HR;nur Thermo) steht drinnen
                                        ' wurde schon pc_dmis geschrieben. In CfgVariablenAuslesen kann sie dann eingelesen werden.
                                        LaufTypUndBarcodeStringVariableschreiben()

                                        ' Both variable writes come before ProgrammStart, so the
                                        ' values are already in the program when the run begins.
                                        VariableInsProgrammSchreiben()

                                        ' Wird Einfachlauf gestartet gleich auch die Messung starten
                                        ' Soll nach jedem Messprogramm eine Abfrage kommen steht die Variable (Sig_afterProgramstart_activ = True) drinnen und
                                        ' mittels PCD_VariablenSetzen wurde diese in pc_dmis geschrieben wurde schon pc_dmis geschrieben. In CfgVariablenAuslesen kann sie dann eingelesen werden.
                                        ProgrammStart()

                                    Case "Palettenlauf"

                                        ' A pallet run opens no program here; the pallet release
                                        ' timer takes over.
                                        TimerLaufFreigabePalettenlauf.Start()

                                End Select

                        End Select

                    Else

                        ' Wenn Maschine nicht angemeldet ist -> Kein Messablauf muss gestartet weden
                        TimerSetzen(TimerProgrammLaufEnde, True)

                    End If   ' End Maschine angemeldet

            End Select

        Catch ex As Exception

            ' Only the stack trace is written. A failure midway leaves the timers and the form in
            ' whatever state had been reached.
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)

        End Try

    End Sub

    ''' <summary>
    ''' A one-shot handler that runs after the measurement software has been restarted. It waits,
    ''' resets the restart counter, restores the saved timer states and prepares the next run.
    ''' </summary>
    Private Sub TimerAfterPCDMISStart_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerAfterPCDMISStart.Tick

        Try

            If InvokeRequired Then

                Invoke(Sub()

                           ' Stopped first, so the handler runs only once per start of the timer.
                           TimerAfterPCDMISStart.Stop()

                       End Sub)

            Else

                TimerAfterPCDMISStart.Stop()

            End If

            'Werte aus APPSetting.xml lesen, die bei maximalem PartProgramStartCounter vom PCDLRN-Prozess automatisch aktualisiert werden
            'Damit OI und PCDLRN synchron bleiben, muss nach dem Neustart des PCDLRN-Prozesses die Zeile WaitTimeOnStartPCDMIS aus der
            'APPSetting.xml warten, um danach OI auszuführen

            Thread.Sleep(APPSetting.WaitTimeOnStartPCDMIS * 1000)

            ' WaitTimeOnStartPCDMIS in the wait above is in seconds, so 15 gives 15000 ms. The
            ' sleep blocks the calling thread for the whole time.
            If InvokeRequired Then

                Invoke(Sub()

                           'PartProgramStartCounter-Zähler muss immer wieder auf Null, nachdem PCD_App erzeugt wurde (Sub PCDDruchruefhren)
                           'Es wird PCDMIS geöffnet - also muss PartProgramStartCounter nach 1 Einzelmessung auf Null gesetzt werden
                           APPSetting.PartProgramStartCounter = 0
                           ' The counter goes back to 0 and the flag is cleared before
                           ' MessungVorbereiten is called again, so the next call takes the run
                           ' branch instead of restarting once more.
                           APPSetting.PCDLRNProcessRestart = False

                           ' Restores the states saved in MessungVorbereiten. This list must match
                           ' that one entry for entry.
                           TimerStarttimer.Enabled = Timer.Starttimer
                           TimerProgrammAbbruchStarten.Enabled = Timer.ProgrammAbbruchStarten
                           TimerMsgBoxUpdate.Enabled = Timer.MsgBoxUpdate
                           TimerOIMitArgumentGestartet.Enabled = Timer.OIMitArgumentGestartet
                           TimerEingabeFeldTimer.Enabled = Timer.EingabeFeldTimer
                           TimerRahmenFarbeProzesseUmschalten.Enabled = Timer.RahmenFarbeProzesseUmschalten
                           TimerMessAblaufStart.Enabled = Timer.MessAblaufStart
                           TimerEventsStarter.Enabled = Timer.EventsStarter
                           TimerProgrammAngehaltenEinfachlauf.Enabled = Timer.ProgrammAngehaltenEinfachlauf
                           TimerProgrammEndeEinfachlauf.Enabled = Timer.ProgrammEndeEinfachlauf
                           TimerProzesseGeschlossenEinfachlauf.Enabled = Timer.ProzesseGeschlossenEinfachlauf
                           TimerBCProgrammStart.Enabled = Timer.BCProgrammStart
                           TimerBCMessung.Enabled = Timer.BCMessung
                           TimerBCFokus.Enabled = Timer.BCFokus

                           TimerProgrammEndeMehrfachlauf.Enabled = Timer.ProgrammEndeMehrfachlauf
                           TimerProzesseGeschlossenMehrfachlauf.Enabled = Timer.ProzesseGeschlossenMehrfachlauf
                           TimerCopyBarcodeFromFile.Enabled = Timer.CopyBarcodeFromFile

                           TimerProgrammEndePalettenlauf.Enabled = Timer.ProgrammEndePalettenlauf
                           TimerProzesseGeschlossenPalettenlauf.Enabled = Timer.ProzesseGeschlossenPalettenlauf
                           TimerLaufFreigabePalettenlauf.Enabled = Timer.LaufFreigabePalettenlauf


                           TimerProgrammAngehalten.Enabled = Timer.ProgrammAngehalten
                           TimerMonitoringBarcodeFileExists.Enabled = Timer.MonitoringBarcodeFileExists
                           TimerProgrammLaufEnde.Enabled = Timer.ProgrammLaufEnde

                           TimerTasteranzeigeMonitor.Enabled = Timer.TasteranzeigeMonitor
                           TimerSetFilter.Enabled = Timer.SetFilter
                           TimerBarcodeActiviert.Enabled = Timer.BarcodeActiviert
                           TimerRunPartProgram.Enabled = Timer.RunPartProgram


                           Select Case APPSetting.Lauftyp

                               Case "Einfachlauf", "Mehrfachlauf"

                                   'Starten für Einfachlauf, Mehrfachlauf und Palettenlauf kann gleichzeitig gestartet werden als zu einem getrennten Timer, der in einer anderen Routine steht

                                   MessungVorbereiten()

                               Case "Palettenlauf"

                                   If APPSetting.Lauftyp = "Palettenlauf" Then

                                       ' Reopens the pallet program closed before the restart.
                                       ' MessungVorbereiten needs PCD_Part open in a pallet run,
                                       ' because its restart branch reads FullName.
                                       PCD.Part = PCD.App.PartPrograms.Open(TempPalettenProgramm, "CMM1")

                                       ' Nur geringe Wartezeit notwendig, da Programm bereits vor dem Öffnen erzeugt wurde
                                       Thread.Sleep(1000)

                                   End If

                                   MessungVorbereiten()

                           End Select

                       End Sub)

            Else

                'PartProgramStartCounter-Zähler muss immer wieder auf Null, nachdem PCD_App erzeugt wurde (Sub PCDDruchruefhren)
                'Es wird PCDMIS geöffnet - also muss PartProgramStartCounter nach 1 Einzelmessung auf Null gesetzt werden
                APPSetting.PartProgramStartCounter = 0
                ' As in the Invoke branch, the counter and flag are reset before
                ' MessungVorbereiten runs again.
                APPSetting.PCDLRNProcessRestart = False

                ' Same restore as in the Invoke branch; keep both lists identical.
                TimerStarttimer.Enabled = Timer.Starttimer
                TimerProgrammAbbruchStarten.Enabled = Timer.ProgrammAbbruchStarten
                TimerMsgBoxUpdate.Enabled = Timer.MsgBoxUpdate
                TimerOIMitArgumentGestartet.Enabled = Timer.OIMitArgumentGestartet
                TimerEingabeFeldTimer.Enabled = Timer.EingabeFeldTimer
                TimerRahmenFarbeProzesseUmschalten.Enabled = Timer.RahmenFarbeProzesseUmschalten
                TimerMessAblaufStart.Enabled = Timer.MessAblaufStart
                TimerEventsStarter.Enabled = Timer.EventsStarter
                TimerProgrammAngehaltenEinfachlauf.Enabled = Timer.ProgrammAngehaltenEinfachlauf
                TimerProgrammEndeEinfachlauf.Enabled = Timer.ProgrammEndeEinfachlauf
                TimerProzesseGeschlossenEinfachlauf.Enabled = Timer.ProzesseGeschlossenEinfachlauf
                TimerBCProgrammStart.Enabled = Timer.BCProgrammStart
                TimerBCMessung.Enabled = Timer.BCMessung
                TimerBCFokus.Enabled = Timer.BCFokus

                TimerProgrammEndeMehrfachlauf.Enabled = Timer.ProgrammEndeMehrfachlauf
                TimerProzesseGeschlossenMehrfachlauf.Enabled = Timer.ProzesseGeschlossenMehrfachlauf
                TimerCopyBarcodeFromFile.Enabled = Timer.CopyBarcodeFromFile

                TimerProgrammEndePalettenlauf.Enabled = Timer.ProgrammEndePalettenlauf
                TimerProzesseGeschlossenPalettenlauf.Enabled = Timer.ProzesseGeschlossenPalettenlauf
                TimerLaufFreigabePalettenlauf.Enabled = Timer.LaufFreigabePalettenlauf


                TimerProgrammAngehalten.Enabled = Timer.ProgrammAngehalten
                TimerMonitoringBarcodeFileExists.Enabled = Timer.MonitoringBarcodeFileExists
                TimerProgrammLaufEnde.Enabled = Timer.ProgrammLaufEnde

                TimerTasteranzeigeMonitor.Enabled = Timer.TasteranzeigeMonitor
                TimerSetFilter.Enabled = Timer.SetFilter
                TimerBarcodeActiviert.Enabled = Timer.BarcodeActiviert
                TimerRunPartProgram.Enabled = Timer.RunPartProgram


                Select Case APPSetting.Lauftyp

                    Case "Einfachlauf", "Mehrfachlauf"

                        'Starten für Einfachlauf, Mehrfachlauf und Palettenlauf kann gleichzeitig gestartet werden als zu einem getrennten Timer, der in einer anderen Routine steht

                        MessungVorbereiten()

                    Case "Palettenlauf"

                        If APPSetting.Lauftyp = "Palettenlauf" Then

                            ' Same reopen as in the Invoke branch.
                            PCD.Part = PCD.App.PartPrograms.Open(TempPalettenProgramm, "CMM1")

                            ' Nur geringe Wartezeit notwendig, da Programm bereits vor dem Öffnen erzeugt wurde
                            Thread.Sleep(1000)

                        End If

                        MessungVorbereiten()

                End Select

            End If

        Catch ex As Exception

            ' Stopped here too, so a failed attempt is not repeated on the next tick.
            TimerAfterPCDMISStart.Stop()

            DebugdateiSchreibenUndSchliessen(ex.StackTrace)

        End Try

    End Sub


#End Region

#Region "Barcode starten, wenn PCDMIS bereits gestartet ist, dann wenn Meßmaschine noch in Stillstand ist"

    Private Sub TimerMonitoringBarcodeFileExists_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerMonitoringBarcodeFileExists.Tick

        Dim AnzBarCoderStatusBlink = True
        Dim BCfileexists As Boolean

        Try

            '************************************************************************************************************
            'Anzeige AnzBarCoderStatus blinkt, daher muss der Farbsichtbarkeit abwechselt und im Intervall von 500 msec
            'auf- und zu gehen
            Select Case AnzBarCoderStatusBlink

                ' AnzBarCoderStatusBlink is True, so Select Case takes the first Case whose
                ' condition holds. This swaps YellowGreen and Orange, and any other color stays
                ' unchanged.
                Case (MenueBarcodeFileReadingActivate.BackColor = Color.YellowGreen)

                    MenueBarcodeFileReadingActivate.BackColor = Color.Orange

                Case (MenueBarcodeFileReadingActivate.BackColor = Color.Orange)

                    MenueBarcodeFileReadingActivate.BackColor = Color.YellowGreen

            End Select
            '************************************************************************************************************

            BCfileexists = StartBCRunWithFile()

        Catch ex As Exception

            DebugdateiSchreibenUndSchliessen(ex.StackTrace)

        End Try

    End Sub

    ''' <summary>
    ''' Makes one attempt to take a barcode from BarcodeFileForReading into tbx_BarkodeStart.
    ''' Returns True whenever no exception escapes, including when no file was there. Returns False
    ''' only after a logged error.
    ''' </summary>
    Private Function StartBCRunWithFile() As Boolean

        Dim BarcodeWertFromcode128csv As String = Nothing
        Dim FileOrDirectoryExists As Boolean
        Dim UserAccessRights As Engine.UserAccessRights

        Try

            ' Files are ignored while a measurement is running. They stay in place and are picked
            ' up on a later call.
            If APPSetting.WirdGemessen = False AndAlso System.IO.File.Exists(APPSetting.BarcodeFileForReading) = True Then

                UserAccessRights = New Engine.UserAccessRights(APPSetting.FolderAlleUserEinstellungen)

                ' Without read permission nothing is read or deleted, so the file stays in place.
                FileOrDirectoryExists = UserAccessRights.DirectoryPermissionsExist(APPSetting.FolderAlleUserEinstellungen, APPSetting.BarcodeFileForReading, "FileRead")

                If FileOrDirectoryExists = True Then

                    Thread.Sleep(300)  ' Needed due to source file which is opened for writing while PCMDMIS tries to file open (input file)

                    Try
                        FileOpen(1, APPSetting.BarcodeFileForReading, OpenMode.Input)

                        ' Only the first line is used; any further lines are lost when the file is
                        ' deleted.
                        BarcodeWertFromcode128csv = LineInput(1)

                        FileClose(1)

                        ' Deleted right after reading, so the next call does not take the same
                        ' barcode again. Without delete permission the file stays and is read
                        ' again on every call.
                        FileOrDirectoryExists = UserAccessRights.DirectoryPermissionsExist(APPSetting.FolderAlleUserEinstellungen, APPSetting.BarcodeFileForReading, "FileDelete")

                        If FileOrDirectoryExists = True Then

                            Thread.Sleep(100)

                            Kill(APPSetting.BarcodeFileForReading)

                        End If

                        ' If a run started in the meantime, the barcode is dropped. The file is
                        ' already deleted at this point.
                        If APPSetting.WirdGemessen = True Then Exit Try

                        tbxBarkodeStart.Text = BarcodeWertFromcode128csv
                        RunAddOns(APPSetting.UseAddOns.UseAddOnAfterReceivedDataFromBarCodeReader.Use, APPSetting.UseAddOns.UseAddOnAfterReceivedDataFromBarCodeReader.ListOfUsedMethod, Languege.KommentareFuerMSGBOX(101), "After received data from barcode reader")

                    Catch ex As Exception

                        ' A file that cannot be read is deleted as well, so it is not retried on
                        ' every call. This includes an empty one, where LineInput throws at end of
                        ' file.
                        FileClose(1)

                        FileOrDirectoryExists = UserAccessRights.DirectoryPermissionsExist(APPSetting.FolderAlleUserEinstellungen, APPSetting.BarcodeFileForReading, "FileDelete")

                        If FileOrDirectoryExists = True Then

                            Thread.Sleep(100)

                            Kill(APPSetting.BarcodeFileForReading)

                        End If

                    End Try

                End If

            End If

            Return True

        Catch ex As Exception

            DebugdateiSchreibenUndSchliessen(ex.StackTrace)

        End Try

        Return False

    End Function

    ''' <summary>
    ''' Only acts when starting by barcode is active. The work happens in
    ''' TimerCopyBarcodeFromFile_Tick.
    ''' </summary>
    Private Sub Anz_BarCoderStatus_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Anz_BarCoderStatus.DoubleClick

        Try

            'Damit ein Start mit Barcode möglich ist, darf keine Gorup und kein Event gestartet sein

            '************************************************************************************************
            If APPSetting.StartMitBarCodeActiv = True Then

                TimerCopyBarcodeFromFile.Start()

            End If

        Catch ex As Exception

            DebugdateiSchreibenUndSchliessen(ex.StackTrace)

        End Try

    End Sub

    ''' <summary>
    ''' Runs once per start. With automatic reading, the double click switches file monitoring on or
    ''' off. With StartBarcodeReadingByHand, it makes a single read attempt instead.
    ''' </summary>
    Private Sub TimerCopyBarcodeFromFile_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerCopyBarcodeFromFile.Tick

        Dim AnzBarCoderStatusBlink = True
        Dim CopyBarCodeFromFile As Boolean

        Try

            TimerCopyBarcodeFromFile.Stop()

            Select Case APPSetting.StartBarcodeReadingByHand

                Case False

                    Select Case TimerMonitoringBarcodeFileExists.Enabled

                        ' Monitoring was off, so it is started. Orange is the first color of the
                        ' blinking in TimerMonitoringBarcodeFileExists_Tick.
                        Case False

                            ' TimerMonitoringBarcodeFileExists wird in einem eigenen Monitoringfenster schon aktiviert
                            ' dadurch ist es möglich Programme extern zu starten und der Programmwechsel in der OI passiert zeitgleich
                            If InvokeRequired Then

                                Invoke(Sub()

                                           TimerMonitoringBarcodeFileExists.Start()

                                       End Sub)

                            Else

                                TimerMonitoringBarcodeFileExists.Start()

                            End If
                            MenueBarcodeFileReadingActivate.BackColor = Color.Orange

                        ' AnzBarCoderStatusBlink is True, so this is the case where monitoring is
                        ' already running. It is stopped and the display stays YellowGreen.
                        Case AnzBarCoderStatusBlink

                            ' Interval für Timer ist 500 msec - alle 0,500 sec wird nach der Datei gesucht
                            ' es recht sich hier keine langen Wartezeiten zu verwenden

                            If InvokeRequired Then

                                Invoke(Sub()

                                           TimerMonitoringBarcodeFileExists.Stop()

                                       End Sub)

                            Else

                                TimerMonitoringBarcodeFileExists.Stop()

                            End If
                            MenueBarcodeFileReadingActivate.BackColor = Color.YellowGreen

                    End Select

                ' AnzBarCoderStatusBlink is True, so this matches StartBarcodeReadingByHand =
                ' True.
                Case AnzBarCoderStatusBlink

                    ' Interval für Timer ist 500 msec - alle 0,500 sec wird nach der Datei gesucht
                    ' es recht sich hier keine langen Wartezeiten zu verwenden

                    CopyBarCodeFromFile = StartBCRunWithFile()

            End Select

        Catch ex As Exception

            DebugdateiSchreibenUndSchliessen(ex.StackTrace)

        End Try

    End Sub

#End Region

    Friend WithEvents TimerShutDownPCDMISAndStartPCDMIS As System.Windows.Forms.Timer

    Private Sub TimerShutDownPCDMISAndStartPCDMIS_Tick(sender As Object, e As EventArgs) Handles TimerShutDownPCDMISAndStartPCDMIS.Tick

        Try

            ' Stopping first makes this tick one-shot. A second tick would call Quit on Nothing.
            TimerShutDownPCDMISAndStartPCDMIS.Stop()

            PCD.App.Quit()
            PCD.App = Nothing
            Dim ProzessEnde As Boolean = ProcesseGeschlossen("PCDLRN")
            ' This gives the quit process time to exit before the worker connects again.
            Thread.Sleep(1000)
            ' RunWorkerAsync throws if the worker is still busy. The Catch stops the timer in that
            ' case too.
            AsyncWorker.RunWorkerAsync()

        Catch ex As Exception
            TimerShutDownPCDMISAndStartPCDMIS.Stop()
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' This attaches to a running PCDLRN process or starts a new one. Errors inside either branch
    ''' are swallowed, so the result may be Nothing or the previous PCD_App.
    ''' </summary>
    Private Function RunningPCDMIS() As PCDLRN.Application

        Try
            Dim PCD_AppProzess As Boolean = ProcessGeoeffnet("PCDLRN")

            If Not PCD_AppProzess Then 'Wenn kein Prozess vorhanden ist, dann öffne Process

                Try
                    Thread.Sleep(1000)
                    If InvokeRequired Then
                        ' The sleeps run inside Invoke. The UI is blocked for at least 3 s plus
                        ' the WaitUntilReady time.
                        Invoke(Sub()
                                   PCD.App = CreateObject("PCDLRN.Application")
                                   Thread.Sleep(1000)
                                   PCD.App.WaitUntilReady(5000)
                                   Thread.Sleep(2000)
                                   PCD.App.Visible = True
                               End Sub)
                    Else
                        PCD.App = CreateObject("PCDLRN.Application")
                        Thread.Sleep(1000)
                        PCD.App.WaitUntilReady(5000)
                        Thread.Sleep(2000)
                        PCD.App.Visible = True
                    End If

                Catch ex As Exception
                End Try

            ElseIf PCD_AppProzess = True Then

                Try
                    Thread.Sleep(1000)
                    If InvokeRequired Then
                        Invoke(Sub()
                                   PCD.App = GetObject("", "PCDLRN.Application")
                                   ' The process already exists here, so only a short wait is
                                   ' used.
                                   PCD.App.WaitUntilReady(500)
                                   PCD.App.Visible = True
                               End Sub)
                    Else
                        PCD.App = GetObject("", "PCDLRN.Application")
                        PCD.App.WaitUntilReady(500)
                        PCD.App.Visible = True
                    End If

                Catch ex As Exception

                End Try
            End If

            Return PCD.App

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try

        Return PCD.App

    End Function

End Class
