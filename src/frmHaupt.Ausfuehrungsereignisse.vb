' Responds to PCDLRN part-program execution events and finishes single, list and multi-program
' measurement runs. OnStartExecution sets IsAfterOnStartEvent, records the result-output count and
' disables the start buttons. While it is set, the per-command handlers advance the progress bar,
' adjust for loops and switch window visibility around marked hyper commands. OnEndExecution
' clears the flag, stores 1 (success) or 2 (cancel) in PartTerminationType and starts a timer. The
' timer Tick handlers detach the event sinks, close the part, colour results, reset state and, for
' multi-runs, start the next program through TimerMessAblaufStart.
#Region " Imports "

Imports System.IO
Imports System.Threading

#End Region

Partial Public Class frmHaupt
    Inherits System.Windows.Forms.Form

#Region "Globale Deklarationen"

#End Region

#Region "Datagrid Veränderungen - Laufende Nummer"


#End Region

#Region "Programm abgebrochen Einzell"

    ''' <summary>
    ''' The timer stops itself first so the Tick runs only once. It then tears down a cancelled
    ''' single run and leaves the form showing the interrupted status.
    ''' </summary>
    Private Sub TimerProgrammAngehaltenEinfachlauf_Tick(sender As Object, e As EventArgs) Handles TimerProgrammAngehaltenEinfachlauf.Tick
        Try
            If Me.InvokeRequired Then
                Me.Invoke(New MethodInvoker(Sub() TimerProgrammAngehaltenEinfachlauf.Stop()))
            Else
                TimerProgrammAngehaltenEinfachlauf.Stop()
            End If
            ' Setting the WithEvents fields to Nothing unhooks their Handles-bound methods, so no
            ' more PCDLRN callbacks reach this form during teardown.
            PCD_Events = Nothing
            Pcd_EventsMaschine = Nothing
            If IsNothing(PCD.Part) = False Then
                ' The previous visibility is saved because the application is forced visible for
                ' the Close call and then set back after a 200 ms pause.
                Dim APPVisibility As Boolean = PCD.App.Visible
                If APPVisibility = False Then PCD.App.Visible = True
                PCD.Part.Close()
                Thread.Sleep(200)
                PCD.App.Visible = APPVisibility
                ' Clearing the reference makes later IsNothing(PCD.Part) checks skip closing or
                ' querying the same part again.
                PCD.Part = Nothing
            End If
            ' Zeit_ProgrammEnde is passed to Thread.Sleep, so it is a delay in milliseconds that
            ' blocks the thread running this handler.
            Thread.Sleep(APPSetting.Zeit_ProgrammEnde)
            ProgrammSchließenMenu.Enabled = False
            Fortschritt = 0
            ProgrammVerzeichnis = ""
            PP_Geöffnet = False
            Me.WindowState = APPSetting.curAPP_WindowState
            APPSetting.WirdGemessen = False
            StatusText.Text = MessauftragWurdeUnterbrochen
            StatusText.BackColor = Color.LightCoral
            tooStatus.BackColor = Color.LightCoral
            ' ProgressBar.Value throws when it is set outside Minimum..Maximum. Every Fortschritt
            ' update in this class is therefore wrapped in an empty Try, and marshalled through
            ' Invoke when called off the UI thread.
            If Me.InvokeRequired Then
                Me.Invoke(New MethodInvoker(Sub()
                                                Try
                                                    PP_Fortschritt.Value = Fortschritt
                                                Catch ex As Exception
                                                End Try
                                            End Sub))
            Else
                Try
                    PP_Fortschritt.Value = Fortschritt
                Catch ex As Exception
                End Try
            End If
            ' A run started from the command line closes the whole application after a cancel.
            ' TimerProzesseGeschlossenEinfachlauf clears this flag, so only the first single run
            ' is affected.
            If GestartetMitCommandZeile = True Then APPSchliessen()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Clearing IsAfterOnStartEvent makes OnObjectAboutToExecute and OnObjectExecuted ignore any
    ''' further commands. Only TerminationType 1 and 2 start a follow-up timer.
    ''' </summary>
    Private Sub PCD_Events_OnEndExecution(ByVal PartProg As PCDLRN.PartProgram, ByVal TerminationType As Integer) Handles PCD_Events.OnEndExecution
        Try
            IsAfterOnStartEvent = False
            ' -1 means no known outcome. For example, TerminationType 3 leaves -1, so no timer
            ' starts, no short report is prepared and no status branch matches later.
            PartTerminationType = -1
            APPSetting.FirstFicturePlace = False
            Select Case TerminationType
                Case 1
                    Fortschritt = 0
                    LogProrammSchreiben("Successful")
                    ProgrammAbgebrochenManuellGeschlossen = False
                    PartTerminationType = 1
                    ' The event may arrive on a thread other than the one that owns the form.
                    ' Timers are therefore started through Invoke when InvokeRequired is true.
                    If Me.InvokeRequired Then
                        Me.Invoke(New MethodInvoker(Sub() TimerProgrammLaufEnde.Start()))
                    Else
                        TimerProgrammLaufEnde.Start()
                    End If
                Case 2
                    LogProrammSchreiben("Canceled")
                    ProgrammAbgebrochenManuellGeschlossen = True
                    PartTerminationType = 2
                    If Me.InvokeRequired Then
                        Me.Invoke(New MethodInvoker(Sub() TimerProgrammAngehalten.Start()))
                    Else
                        TimerProgrammAngehalten.Start()
                    End If
            End Select
            ' The message label and the comment box are reset whatever the termination type.
            If Me.InvokeRequired Then
                Me.Invoke(New MethodInvoker(Sub()
                                                lblPCDMISMessageBox.Text = Nothing
                                                tbxMeinKommentar.Text = Nothing
                                                tbxMeinKommentar.Visible = False
                                            End Sub))
            Else
                lblPCDMISMessageBox.Text = Nothing
                tbxMeinKommentar.Text = Nothing
                tbxMeinKommentar.Visible = False
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' The group picture form opens only when a group image exists. The main form is hidden while
    ''' it is shown.
    ''' </summary>
    Private Sub Pic_Gruppe_Click(sender As Object, e As EventArgs) Handles Pic_Gruppe.Click
        Try
            If IsNothing(BildGruppe) = False Then
                Me.Hide()
                frmAnzeigeBildGruppe.Show()
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

#End Region

#Region "Mehrfachpfad/Programm"

    ''' <summary>
    ''' Concatenates the folder cell and the list-file cell of the given row with no separator, so
    ''' Pfad_Liste must end with one. An invalid row index is logged and yields "".
    ''' </summary>
    Private Function ListenPfad(ByVal Zeilen As Integer) As String
        Try
            With dgvMessauftragListen.Rows(Zeilen)
                Return .Cells("Pfad_Liste").Value & .Cells("Liste_Liste").Value
            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' Same as ListenPfad but reads the pallet grid, joining Pfad_Liste with Programm_Liste.
    ''' </summary>
    Private Function ProgrammPfad(ByVal Zeilen As Integer) As String
        Try
            With dgvMessauftragListenPalettenlauf.Rows(Zeilen)
                Return .Cells("Pfad_Liste").Value & .Cells("Programm_Liste").Value
            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
        Return ""
    End Function

#End Region

#Region "Datagrid Veränderungen - Laufende Nummer Mehrfachlauf/ListenLauf"

    ''' <summary>
    ''' Only records the latest pointer coordinates in curMausPosX/curMausPosY. Nothing here reads
    ''' them.
    ''' </summary>
    Private Sub grt_MessauftragListen_MouseMove(sender As Object, e As MouseEventArgs) Handles dgvMessauftragListen.MouseMove
        Try
            curMausPosY = e.Y
            curMausPosX = e.X
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Requires Freigabe and ignores the grid's last row. With RowCount 5, a double-click on row 4
    ''' does nothing and rows 0 to 3 are added.
    ''' </summary>
    Private Sub grt_MessauftragListen_RowHeaderMouseDoubleClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dgvMessauftragListen.RowHeaderMouseDoubleClick
        Try
            If Freigabe = True Then
                If dgvMessauftragListen.RowCount - 1 <> e.RowIndex Then
                    ZeileListenListelaufHinzufügen(e.RowIndex)
                End If
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Rows added while the application is closing or a list is loading are ignored. Otherwise,
    ''' with Freigabe or an empty settings password, the list is renumbered and marked changed once
    ''' APP_Open is set.
    ''' </summary>
    Private Sub grt_MessauftragListen_RowsAdded(sender As Object, e As DataGridViewRowsAddedEventArgs) Handles dgvMessauftragListen.RowsAdded
        Try
            If APP_WirdGeschlossen = False And ListeWirdGeladen = False Then
                If Freigabe = True Or APPSetting.EinstellungenPasswort = "" Then
                    If APPSetting.APP_Open = True Then GeladeneListeListeGeaendert = True
                    AktualisierenLaufendeNummer(dgvMessauftragListen)
                End If
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Unlike RowsAdded, removal marks the list changed even before APP_Open, and it renumbers
    ''' through AktualisierenLaufendeListenNummer.
    ''' </summary>
    Private Sub grt_MessauftragListen_RowsRemoved(sender As Object, e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles dgvMessauftragListen.RowsRemoved
        Try
            If APP_WirdGeschlossen = False And ListeWirdGeladen = False Then
                If Freigabe = True Or APPSetting.EinstellungenPasswort = "" Then
                    GeladeneListeListeGeaendert = True
                    AktualisierenLaufendeListenNummer(dgvMessauftragListen)
                End If
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

#End Region

#Region "Ende der Messung"

    ''' <summary>
    ''' Writes a placeholder block for LastRunFile.dat when the run produced no new evaluation
    ''' output, then shows the short report after a successful run. It reads PCD.Part.PartName, so
    ''' callers run it before the part is closed.
    ''' </summary>
    Private Sub AnzeigeVorbereiten()
        Dim Ok As Boolean = True
        Try
            Call frmAnzeigeKurzReport.Close()
            Dim MyFileInfo As New Engine.UserAccessRights(APPSetting.FolderForErgebnisKonverterInfos & "LastRunFile.dat")
            ' The file is only touched when read permission exists for the settings folder.
            ' Without it, nothing is written and no report is shown.
            Dim DirPermissionsExist As Boolean = MyFileInfo.DirectoryPermissionsExist(APPSetting.FolderAlleUserEinstellungen, APPSetting.FolderForErgebnisKonverterInfos & "LastRunFile.dat", "FileRead")
            If DirPermissionsExist = True Then
                ' FileExt is captured before the file may be created. A freshly created file
                ' therefore gets one block and is not appended to again in the same call.
                Dim FileExt As Boolean = File.Exists(APPSetting.FolderForErgebnisKonverterInfos & "LastRunFile.dat")
                If FileExt = False Then
                    ' File number 1 is fixed. OpenMode.Output creates or overwrites the file, and
                    ' every block starts with a "New Part" line followed by zero counts and "no
                    ' file" entries.
                    FileOpen(1, APPSetting.FolderForErgebnisKonverterInfos & "LastRunFile.dat", OpenMode.Output)
                    PrintLine(1, "New Part")
                    PrintLine(1, "Name=" & PCD.Part.PartName & " (" & Languege.Einstellungen(44) & ")")
                    PrintLine(1, "OOT=" & "0")
                    PrintLine(1, "OK=" & "0")
                    PrintLine(1, "Critical=" & "0")
                    PrintLine(1, "File OK=no file")
                    PrintLine(1, "File OOT=no file")
                    FileClose(1)
                End If
                ' Ok is True, so this branch runs only when the file already existed before this
                ' call.
                If FileExt = Ok Then
                    ' The count taken in OnStartExecution is compared with the current one. Start
                    ' 3 and now 3 appends a placeholder block; now 4 means the converter produced
                    ' output and nothing is written.
                    Select Case AnzahlDerAuswertungenInEKDatei = CounnerOutputs()
                        Case True
                            FileOpen(1, APPSetting.FolderForErgebnisKonverterInfos & "LastRunFile.dat", OpenMode.Append)
                            PrintLine(1, "New Part")
                            PrintLine(1, "Name=" & PCD.Part.PartName & " (" & Languege.Einstellungen(44) & ")")
                            PrintLine(1, "OOT=" & "0")
                            PrintLine(1, "OK=" & "0")
                            PrintLine(1, "Critical=" & "0")
                            PrintLine(1, "File OK=no file")
                            PrintLine(1, "File OOT=no file")
                            FileClose(1)
                        Case False
                    End Select
                End If
                If PartTerminationType = 1 Then frmAnzeigeKurzReport.Show()
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Finishes a completed single run. It disables its timer, optionally prepares the short report
    ''' and saves a program copy, reads the out-of-tolerance count, colours the started row, deletes
    ''' temporary files, restores the window and status and re-enables the form.
    ''' </summary>
    Private Sub TimerProzesseGeschlossenEinfachlauf_Tick(sender As Object, e As EventArgs) Handles TimerProzesseGeschlossenEinfachlauf.Tick
        Dim Ok As Boolean = True
        Try
            ' Invoke is called without an InvokeRequired check. On the owning thread it runs the
            ' delegate synchronously.
            Invoke(New MethodInvoker(Sub() TimerProzesseGeschlossenEinfachlauf.Enabled = False))
            PCD_Events = Nothing
            Pcd_EventsMaschine = Nothing
            ' AnzeigeVorbereiten runs before any Close below because it needs PCD.Part.PartName.
            If APPSetting.KurzberichtAnzeigen = True And PartTerminationType = 1 Then AnzeigeVorbereiten()
            If APPSetting.ProgrammkopieAnlegen = True Then ProgrammkopieSpeichern()
            FolderPCDMISSpracheEinstellungen = Nothing
            ' Case Ok means True: the part is closed and PP_Geöffnet cleared. With False the part
            ' stays open and only the OOT count is read.
            Select Case APPSetting.ProgrammAmEndeSchliessen
                Case False
                    ' If no part is open, AnzahlDerOOTMerkmale keeps the value from an earlier
                    ' run, and the row colour follows that value.
                    If IsNothing(PCD.Part) = False Then AnzahlDerOOTMerkmale = PCD.Part.OldBasic.GetDimOutTol()
                Case Ok
                    If IsNothing(PCD.Part) = False Then
                        ' The count is read before Close because GetDimOutTol is called on the
                        ' open part.
                        AnzahlDerOOTMerkmale = PCD.Part.OldBasic.GetDimOutTol()
                        Dim APPVisibility As Boolean = PCD.App.Visible
                        If APPVisibility = False Then PCD.App.Visible = True
                        PCD.Part.Close()
                        Thread.Sleep(200)
                        PCD.App.Visible = APPVisibility
                    End If
                    Thread.Sleep(APPSetting.Zeit_ProgrammEnde)
                    PP_Geöffnet = False
            End Select
            'Ergebnisse Färben

            If AnzahlDerOOTMerkmale > 0 Then
                ' Any count above 0 colours the row with the NIO colour. Exactly 0 gives the IO
                ' colour.
                dgvMessauftragEinzell.Rows(StartRowSingleType).DefaultCellStyle.BackColor = APPSetting.FarbeGemessen_NIOEinzell
            Else
                dgvMessauftragEinzell.Rows(StartRowSingleType).DefaultCellStyle.BackColor = APPSetting.FarbeGemessen_IOEinzell
            End If
            DeletePartProgramAndFiles()
            ProgrammVerzeichnis = ""

            HauptleisteAnzeige()
            Me.Show()
            Me.WindowState = APPSetting.curAPP_WindowState
            ' A PartTerminationType of -1 matches neither case and leaves the status text
            ' unchanged.
            Select Case PartTerminationType
                Case 1
                    StatusText.Text = MessauftragErgfolgreich
                    StatusText.BackColor = Color.LightGreen
                    tooStatus.BackColor = Color.LightGreen
                Case 2
                    StatusText.Text = MessauftragWurdeUnterbrochen
                    StatusText.BackColor = Color.LightCoral
                    tooStatus.BackColor = Color.LightCoral
            End Select
            Me.Refresh()
            ' After the first finished single run, a later cancel no longer triggers APPSchliessen
            ' in TimerProgrammAngehaltenEinfachlauf.
            If GestartetMitCommandZeile = True Then GestartetMitCommandZeile = False
            BereicheNachMessungFreigeben()
            ' Focus goes to the barcode input when configured, otherwise to the single-run grid.
            If APPSetting.AufBarCodeFokusSetzen = True Then
                BCAktivieren()
            Else
                dgvMessauftragEinzell.Focus()
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Returns False when any later row repeats the current row's path plus program. With rows A,
    ''' B, A, run 0 gives False and run 2 gives True. Errors are logged and also return True.
    ''' </summary>
    Private Function LetzterAufrufInDerListe() As Boolean
        Try
            With dgvMessauftragMehrfachlauf
                For i As Integer = AktuellerLauf + 1 To .RowCount - 1
                    If .Rows(AktuellerLauf).Cells("Pfad_Mehrfach").Value & .Rows(AktuellerLauf).Cells("Programm_Mehrfach").Value = .Rows(i).Cells("Pfad_Mehrfach").Value & .Rows(i).Cells("Programm_Mehrfach").Value Then
                        Return False
                    End If
                Next
            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Advances a multi-program run after each program. The current program is finished only while
    ''' WirdGemessen is set. AktuellerLauf is then incremented, and the next program starts or the
    ''' whole job is completed.
    ''' </summary>
    Private Sub TimerProzesseGeschlossenMehrfachlauf_Tick(sender As Object, e As EventArgs) Handles TimerProzesseGeschlossenMehrfachlauf.Tick
        Try
            If Me.InvokeRequired Then
                Me.Invoke(New MethodInvoker(Sub() TimerProzesseGeschlossenMehrfachlauf.Stop()))
            Else
                TimerProzesseGeschlossenMehrfachlauf.Stop()
            End If
            PCD_Events = Nothing
            Pcd_EventsMaschine = Nothing
            If APPSetting.KurzberichtAnzeigen = True And PartTerminationType = 1 Then AnzeigeVorbereiten()
            If APPSetting.WirdGemessen = True Then
                If APPSetting.ProgrammkopieAnlegen = True Then ProgrammkopieSpeichern()
                If IsNothing(PCD.Part) = False Then
                    AnzahlDerOOTMerkmale = PCD.Part.OldBasic.GetDimOutTol()
                    ' Val returns 0 for non-numeric text. With WarnGrenze "2", 1 or 2 OOT features
                    ' give index 2 and 3 give index 3. An unparsable limit sends any OOT count
                    ' straight to 3.
                    APPSetting.ResultColorIndex = If(AnzahlDerOOTMerkmale = 0, 1, If(AnzahlDerOOTMerkmale <= Val(APPSetting.WarnGrenze), 2, 3)) ' good, critical (up to the warning limit), bad
                    Dim APPVisibility As Boolean = PCD.App.Visible
                    If APPVisibility = False Then PCD.App.Visible = True
                    PCD.Part.Close()
                    Thread.Sleep(200)
                    PCD.App.Visible = APPVisibility
                    ' Nothing is cleared so the next program's start finds no stale part.
                    PCD.Part = Nothing
                End If
                Thread.Sleep(APPSetting.Zeit_ProgrammEnde)
                DeletePartProgramAndFiles()
                If APPSetting.Lauftyp = "Mehrfachlauf" Then
                    'ProgrammVerzeichnis umändern
                    Try
                        ' Replaces the last four characters with "_" plus the run index and
                        ' ".val". For example, "job.prg" in run 2 becomes "job_2.val". A path
                        ' shorter than four characters makes Strings.Left throw, which is
                        ' swallowed here.
                        ProgrammVerzeichnis = Strings.Left(ProgrammVerzeichnis, ProgrammVerzeichnis.Length - 4) & "_" & AktuellerLauf & ".val"
                        If File.Exists(ProgrammVerzeichnis) Then Kill(ProgrammVerzeichnis)
                    Catch ex As Exception
                    End Try
                End If
                ProgrammVerzeichnis = ""
                HauptleisteAnzeige()
            Else
                ' When WirdGemessen was False, no cleanup happens. The flag is set so that the
                ' following tick cleans up, and AktuellerLauf still advances below.
                APPSetting.WirdGemessen = True
            End If
            AktuellerLauf = AktuellerLauf + 1
            ' AktuellerLauf is zero-based. With AnzahlProgramme 3, runs 0, 1 and 2 restart
            ' TimerMessAblaufStart, and the increment after run 2 reaches 3 and completes the job.
            If AktuellerLauf < AnzahlProgramme Then
                LaufStatusFarbeEinschalten()
                If Me.InvokeRequired Then
                    Me.Invoke(New MethodInvoker(Sub() TimerMessAblaufStart.Start()))
                Else
                    TimerMessAblaufStart.Start()
                End If
            Else
                ' Final pass: the success status is shown, the measuring flags are reset and the
                ' form is re-enabled for a new job.
                Me.WindowState = APPSetting.curAPP_WindowState
                StatusText.Text = MessauftragErgfolgreich
                StatusText.BackColor = Color.LightGreen
                tooStatus.BackColor = Color.LightGreen
                LaufStatusFarbeEinschalten()
                BereicheNachMessungFreigeben()
                APPSetting.WirdGemessen = False
                MessauftragLaeuft = False
                If APPSetting.AufBarCodeFokusSetzen = True Then
                    BCAktivieren()
                Else
                    cbx_VariableCurRunImPPAktuallisieren.Focus()
                End If
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

#End Region

    Private Sub PCD_Events_OnStartExecution(ByVal PartProg As PCDLRN.PartProgram) Handles PCD_Events.OnStartExecution

        Try
            ' This flag gates the per-command handlers, so commands reported before the start
            ' event are not counted.
            IsAfterOnStartEvent = True

            ' This snapshot is what AnzeigeVorbereiten compares against to detect whether the run
            ' produced new evaluation output.
            AnzahlDerAuswertungenInEKDatei = CounnerOutputs()

            ' Only the buttons of the active run type are disabled. Each sits in its own Try, so
            ' an exception on one does not stop the other.
            Select Case APPSetting.Lauftyp
                Case "Mehrfachlauf"
                    Try
                        If but_MessungStarten.Enabled = True Then but_MessungStarten.Enabled = False
                    Catch ex As Exception

                    End Try
                    Try
                        If but_PPHinzu.Enabled = True Then but_PPHinzu.Enabled = False
                    Catch ex As Exception

                    End Try

                Case "Palettenlauf"
                    Try
                        If but_Palettenprogramm_Start.Enabled = True Then but_Palettenprogramm_Start.Enabled = False
                    Catch ex As Exception

                    End Try
                    Try
                        If but_Palettenprogramm_Auswahl.Enabled = True Then but_Palettenprogramm_Auswahl.Enabled = False
                    Catch ex As Exception

                    End Try
            End Select
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Before a marked hyper form, report, custom or legacy command runs, the current window state
    ''' and application visibility are saved in OnOpenForm. This form is then minimised and the
    ''' application shown. OnObjectExecuted restores both for the same command types.
    ''' </summary>
    Private Sub PCD_Events_OnObjectAboutToExecute(ByVal PartProg As PCDLRN.PartProgram, ByVal Cmmd As PCDLRN.Command) Handles PCD_Events.OnObjectAboutToExecute
        Try
            If IsAfterOnStartEvent = True Then
                If (Cmmd.Type = PCDLRN.OBTYPE.HYPER_FORM) Or (Cmmd.Type = PCDLRN.OBTYPE.HYPER_REPORT) Or (Cmmd.Type = PCDLRN.OBTYPE.HYPER_CUSTOM) Or (Cmmd.Type = PCDLRN.OBTYPE.HYPER_LEGACY) Then
                    If Cmmd.Marked = True Then
                        With OnOpenForm
                            .PCD_Visible = PCD.App.Visible
                            .OI_WindowState = Me.WindowState
                            .FormIsOpen = True
                        End With

                        If Me.InvokeRequired Then
                            Me.Invoke(New Threading.ThreadStart(
                                      Sub()
                                          Me.WindowState = System.Windows.Forms.FormWindowState.Minimized
                                          PCD.App.Visible = True

                                      End Sub))
                        Else
                            Me.WindowState = System.Windows.Forms.FormWindowState.Minimized
                            PCD.App.Visible = True
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub PCD_Events_OnObjectExecuted(ByVal PartProg As PCDLRN.PartProgram, ByVal Cmmd As PCDLRN.Command) Handles PCD_Events.OnObjectExecuted
        Try
            If IsAfterOnStartEvent = True Then
                'Zählt die Zeilen ding
                StepCounter += 1
                ' The executed command is kept in PCD.Cmd, and the loop checks below read it.
                PCD.Cmd = Cmmd
                '-------------------------------------------------------------------------------
                ' ### Ermitteln der Anzahl laeufen
                '-------------------------------------------------------------------------------
                If PCD.Cmd.Type = PCDLRN.OBTYPE.LOOP_START Then
                    LoopStatus = "LoopLaeuft"
                    StartLoop = StepCounter

                    ' LoopAnfangBei is START_NUM minus 1. The For loop finds the first empty
                    ' SKIP_NUM entry and steps back one, so i becomes the number of skip entries.
                    ' For example, entries at 1 and 2 with 3 empty give i = 2.
                    LoopAnfangBei = PCD.Cmd.GetText(PCDLRN.ENUM_FIELD_TYPES.START_NUM, 0) - 1
                    Dim i As Integer
                    For i = 1 To 10000000
                        If PCD.Cmd.GetText(PCDLRN.ENUM_FIELD_TYPES.SKIP_NUM, i) = "" Then
                            i -= 1
                            Exit For
                        End If
                    Next
                    ' Runs = END_NUM - (START_NUM - 1) - skips. Start 1, end 5 and two skips give
                    ' 5 - 0 - 2 = 3.
                    AnzahlDerLaeufe = PCD.Cmd.GetText(PCDLRN.ENUM_FIELD_TYPES.END_NUM, 0) - LoopAnfangBei - i
                End If
                If PCD.Cmd.Type = PCDLRN.OBTYPE.LOOP_END Then

                    StartLaufLoop += 1
                    ' The body length is measured once, at the first LOOP_END, as the steps
                    ' counted since LOOP_START.
                    If StartLaufLoop = 1 Then AnzahlLoopSteps = StepCounter - StartLoop

                    '---------------------------------------------------------------------------
                    If StartLaufLoop / 2 = AnzahlDerLaeufe Then
                        LoopStatus = "LoopBeendet"
                        AnzahlLoopSteps = 0
                        AnzahlDerLaeufe = 0
                        StartLoop = 0
                        StartLaufLoop = 0
                        LoopAnfangBei = 0
                    End If
                    ' Each LOOP_END removes half the body length, so every two LOOP_END events
                    ' take back one full body. The progress count then advances by the body's
                    ' length only once. For example, a 5-step body loses 2.5 per event.
                    StepCounter -= (AnzahlLoopSteps / 2)
                End If



                'Fortschrittsbalken wird Updated
                Fortschritt = StepCounter

                If Me.InvokeRequired Then
                    Me.Invoke(New Threading.ThreadStart(
                                  Sub()
                                      Try
                                          PP_Fortschritt.Value = Fortschritt

                                      Catch ex As Exception

                                      End Try

                                  End Sub))
                Else
                    Try
                        PP_Fortschritt.Value = Fortschritt

                    Catch ex As Exception

                    End Try
                End If
                '------------------------------------------------------------------------------
                'Stoppt den Timer
                If Cmmd.Type = PCDLRN.OBTYPE.GET_PROBE_DATA Then
                    If Me.InvokeRequired Then
                        Me.Invoke(New Threading.ThreadStart(
                                  Sub()
                                      TimerTasteranzeigeMonitor.Stop()

                                  End Sub))
                    Else
                        TimerTasteranzeigeMonitor.Stop()
                    End If
                End If

                ' The state saved in OnObjectAboutToExecute is restored, then OnOpenForm is
                ' cleared.
                If (Cmmd.Type = PCDLRN.OBTYPE.HYPER_FORM) Or (Cmmd.Type = PCDLRN.OBTYPE.HYPER_REPORT) Or (Cmmd.Type = PCDLRN.OBTYPE.HYPER_CUSTOM) Or (Cmmd.Type = PCDLRN.OBTYPE.HYPER_LEGACY) Then
                    If Cmmd.Marked = True Then


                        If Me.InvokeRequired Then
                            Me.Invoke(New Threading.ThreadStart(
                                      Sub()
                                          Me.WindowState = OnOpenForm.OI_WindowState
                                          PCD.App.Visible = OnOpenForm.PCD_Visible
                                          OnOpenForm = Nothing

                                      End Sub))
                        Else
                            Me.WindowState = OnOpenForm.OI_WindowState
                            PCD.App.Visible = OnOpenForm.PCD_Visible
                            OnOpenForm = Nothing
                        End If

                    End If
                End If

            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

End Class
