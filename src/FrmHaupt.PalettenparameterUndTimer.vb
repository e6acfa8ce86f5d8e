' These are the event handlers behind the pallet-run input fields, the timers and the remote panel
' of the main form. Each TextChanged handler checks its text box. When it replaces the text with a
' corrected number, TextChanged fires again and the handler runs once more on the clean value,
' which is why every rewrite is followed by Exit Sub. The row count, the current run and the part
' count depend on each other through PartsCount, so changing one can rewrite the others.
' Restarting the measuring program is a chain: TimerCloseProcess closes the process and starts
' AsyncWorker, and AsyncWorker starts the process again and arms TimerAfterPCDMISStart. The
' System.Timers handlers stop themselves on each elapse, so they act as one-shots that other code
' must start again.
Imports System.ComponentModel
Imports System.IO
Imports System.Threading
Imports Excel = Microsoft.Office.Interop.Excel
Imports Engine_PCDLRN
Imports System.Linq

Partial Public Class FrmHaupt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Armed by AsyncWorker_DoWork once the measuring program has been started, with an interval of
    ''' WaitTimeOnStartPCDMIS seconds.
    ''' </summary>
    Public WithEvents TimerAfterPCDMISStart As System.Windows.Forms.Timer
    ''' <summary>
    ''' A one-shot timer: its Tick handler stops it at once, closes the running measuring program
    ''' and starts AsyncWorker to launch it again.
    ''' </summary>
    Public WithEvents TimerCloseProcess As System.Windows.Forms.Timer

    ''' <summary>
    ''' Changing the row count rebuilds everything that depends on it: the part count, the run
    ''' number, the setting and either the fixture assignment grid or the RowCount entry in the ini
    ''' file.
    ''' </summary>
    Private Sub Tbx_ReihenRichtungAnzahlDerVersaetze_TextChanged(sender As Object, e As System.EventArgs) Handles tbx_ReihenRichtungAnzahlDerVersaetze.TextChanged
        Try
            ' While LaufvariablenPalettenlauf holds entries, a set WennPrueffungAus makes the
            ' handler skip exactly one change and clear the flag. This lets other code write the
            ' box without starting the rebuild below.
            If LaufvariablenPalettenlauf IsNot Nothing Then
                If LaufvariablenPalettenlauf.Length > 0 Then
                    If WennPrueffungAus = True Then
                        WennPrueffungAus = False
                        Exit Sub
                    End If
                End If
            End If

            With tbx_ReihenRichtungAnzahlDerVersaetze
                'Nur Zahlen, keine Buchstaben, Sonderzeichen, etc.
                If IsNumeric(.Text) = False Then
                    ' Setting "1" raises TextChanged again, so the handler runs once more with a
                    ' valid number; empty input ends up here too.
                    .Text = 1
                    Exit Sub
                Else
                    TextDurchsuchen(tbx_ReihenRichtungAnzahlDerVersaetze)
                    ' This rounds decimal input to a whole number. Example: "3.7" gives CLng 4,
                    ' and 4 differs from 3.7, so the text becomes "4" and the handler runs again.
                    If CLng(.Text) / 1 <> .Text Then
                        .Text = CLng(.Text) / 1
                        Exit Sub
                    End If

                    ' Only when the selected program label holds a path with a backslash does the
                    ' row count decide whether the row offset box is offered.
                    If lbl_AusgewaehltesProgramm.Text.Contains("\") = True Then

                        Select Case CInt(sender.text)
                            Case 0
                                ' A row count of 0 is raised to 1, and the new text runs this
                                ' handler again, where it reaches the case for 1.
                                .Text = 1
                            Case 1 'Bei Einzelprogrammen in Plätze je Spannplatz 1 (Reihe) =  Offset Reihe muss 0 sein
                                tbx_ReihenRichtungOffset.Visible = False
                            Case Else
                                tbx_ReihenRichtungOffset.Visible = True
                        End Select

                    End If
                    .Refresh()

                End If
            End With
            ' Replacing the array with an empty one disarms the skip guard above until other code
            ' fills LaufvariablenPalettenlauf again.
            LaufvariablenPalettenlauf = New String(, ) {}

            If APPSetting.APP_Open = True Then
                'Anzahl der Teile muss angezeigt werden
                tbx_AnzahlDerTeile.Text = PartsCount()
                ' Resetting the run raises Tbx_AktuellerLauf_TextChanged, which recomputes the
                ' part count and StartPlatz from run 1.
                tbx_AktuellerLauf.Text = 1

                APPSetting.ReihenRichtungAnzahlDerVersaetze = CInt(tbx_ReihenRichtungAnzahlDerVersaetze.Text)
                tbx_ReihenRichtungAnzahlDerVersaetze.Focus()

                ' A visible grid is hidden while it is rebuilt. The ini file is deleted and
                ' written fresh by SetSettings("New"), so it matches the new row count.
                With dgvFictureAssignment
                    If .Visible = True Then
                        .Visible = False
                        CreateFictureAssignmentDGV()
                        If System.IO.File.Exists(APPSetting.FolderAlleUserEinstellungen & "ForTestReleasedList.ini") Then
                            Kill(APPSetting.FolderAlleUserEinstellungen & "ForTestReleasedList.ini")
                        End If
                        SetSettings("New")
                        SizeRowsColsFictureAssignment()
                        .Visible = True
                    Else
                        'Anzahl Reihen schreiben 
                        If System.IO.File.Exists(APPSetting.FolderAlleUserEinstellungen & "ForTestReleasedList.ini") Then
                            ' With the grid hidden, only the row count in an existing ini file is
                            ' updated; no new file is created here.
                            IniWrite("Settings", "RowCount", tbx_ReihenRichtungAnzahlDerVersaetze.Text, APPSetting.FolderAlleUserEinstellungen & "ForTestReleasedList.ini")
                        End If
                    End If
                End With

            End If

        Catch ex As Exception
            ' Every handler in this file reports a failure the same way, by writing the stack
            ' trace with DebugdateiSchreibenUndSchliessen instead of letting the exception reach
            ' the form.
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Only checks the text; the value reaches the settings through AktuelleWerteUebernahme when
    ''' the mouse leaves the box.
    ''' </summary>
    Private Sub Tbx_SpannplatzRichtungOffset_TextChanged(sender As Object, e As EventArgs) Handles tbx_SpannplatzRichtungOffset.TextChanged
        Try
            With tbx_SpannplatzRichtungOffset
                If IsNumeric(.Text) = False Then
                    ' Non-numeric or empty input becomes "0", which passes the check when the
                    ' handler runs again.
                    .Text = 0
                    Exit Sub
                Else
                    TextDurchsuchen(tbx_SpannplatzRichtungOffset)
                    tbx_SpannplatzRichtungOffset.Focus()
                End If
            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' The current run is kept between 1 and places times rows. The part count and StartPlatz
    ''' follow the value that remains.
    ''' </summary>
    Private Sub Tbx_AktuellerLauf_TextChanged(sender As Object, e As EventArgs) Handles tbx_AktuellerLauf.TextChanged
        Try
            With tbx_AktuellerLauf

                'Nur Zahlen, keine Buchstaben, Sonderzeichen, etc.
                If IsNumeric(.Text) = False Then
                    .Text = 1
                    Exit Sub
                Else
                    TextDurchsuchen(tbx_AktuellerLauf)
                    If CLng(.Text) / 1 <> .Text Then
                        .Text = CLng(.Text) / 1
                        Exit Sub
                    End If

                    If APPSetting.APP_Open = True Then
                        ' Both texts are converted to numbers for the product. Example: "3" and
                        ' "4" give 12 possible runs.
                        Dim Anzahl As Integer = CInt(tbx_SpannplatzRichtungAnzahlDerVersaetze.Text * tbx_ReihenRichtungAnzahlDerVersaetze.Text)
                        ' The late-bound text is compared as a number. Example: with 12 places, 15
                        ' goes to the ElseIf branch and 8 stays.
                        If Not sender.text > Anzahl Then
                            ' The part count handler is detached while its box is rewritten, so it
                            ' does not clamp the value against a half-updated run.
                            RemoveHandler tbx_AnzahlDerTeile.TextChanged, AddressOf Tbx_AnzahlDerTeile_TextChanged

                            'Anzahl der Teile muss angezeigt werden
                            tbx_AnzahlDerTeile.Text = PartsCount()

                            AddHandler tbx_AnzahlDerTeile.TextChanged, AddressOf Tbx_AnzahlDerTeile_TextChanged
                        ElseIf Anzahl >= 1 Then
                            ' Without places the run stays, or the run 0 reset below would undo
                            ' the cap for ever.
                            tbx_AktuellerLauf.Text = Anzahl
                        End If

                        ' A run of 0 becomes 1. This assignment runs the handler again with 1.
                        If sender.text = 0 Then
                            tbx_AktuellerLauf.Text = 1
                        End If
                        If MessauftragLaeuft = False Then
                            StatusFixturePlaces()
                        End If

                        ' StartPlatz takes the text as it stands after capping. When the text was
                        ' rewritten above, the nested run has already stored the corrected value.
                        APPSetting.StartPlatz = tbx_AktuellerLauf.Text
                        .Refresh()
                        .Focus()
                    End If
                End If
            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' The part count is limited to what PartsCount allows from the current run, and 0 means all
    ''' remaining parts.
    ''' </summary>
    Private Sub Tbx_AnzahlDerTeile_TextChanged(sender As Object, e As EventArgs) Handles tbx_AnzahlDerTeile.TextChanged
        Try
            With tbx_AnzahlDerTeile

                'Nur Zahlen, keine Buchstaben, Sonderzeichen, etc.
                If IsNumeric(.Text) = False Then
                    .Text = 1
                    Exit Sub
                Else
                    TextDurchsuchen(tbx_AnzahlDerTeile)
                    If CLng(.Text) / 1 <> .Text Then
                        .Text = CLng(.Text) / 1
                        Exit Sub
                    End If


                    If APPSetting.APP_Open = True Then

                        Dim AnzahlTeile As Integer = PartsCount()

                        ' Example: 3 places, 4 rows and run 5 allow 8 parts, so an entry of 10
                        ' becomes 8. When PartsCount is below 1, the text is assigned unchanged
                        ' and no new event follows.
                        If sender.text > AnzahlTeile Then
                            If AnzahlTeile >= 1 Then
                                .Text = AnzahlTeile
                            Else
                                .Text = sender.text
                            End If
                        End If


                        ' An entry of 0 is replaced by the full remaining count, 8 in the example
                        ' above.
                        If sender.text = 0 Then
                            tbx_AnzahlDerTeile.Text = AnzahlTeile
                        End If

                        If MessauftragLaeuft = False Then
                            StatusFixturePlaces()
                        End If

                        tbx_AnzahlDerTeile.Refresh()
                        tbx_AnzahlDerTeile.Focus()
                    End If
                End If
            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)

        End Try
    End Sub

    ''' <summary>
    ''' Val reads the leading number of each text and gives 0 for text that does not start with one.
    ''' Any exception, such as an overflow on the Integer conversion, leads to a result of 0.
    ''' </summary>
    Private Function PartsCount() As Integer
        Try
            Dim Platzes As Integer = Val(tbx_SpannplatzRichtungAnzahlDerVersaetze.Text)
            Dim Reihen As Integer = Val(tbx_ReihenRichtungAnzahlDerVersaetze.Text)
            Dim aktLaeuft As Integer = Val(tbx_AktuellerLauf.Text)
            'aktueller Lauf wird nicht abgezogen, also ist es immer mindestens 1 ( oder 0)
            Dim PartsCounter As Integer = Platzes * Reihen - aktLaeuft + 1

            Return PartsCounter
        Catch

        End Try
        Return 0
    End Function

    ''' <summary>
    ''' Like the clamping place offset, this only checks the text; AktuelleWerteUebernahme takes the
    ''' value over on MouseLeave.
    ''' </summary>
    Private Sub Tbx_ReihenRichtungOffset_TextChanged(sender As Object, e As EventArgs) Handles tbx_ReihenRichtungOffset.TextChanged
        Try
            With tbx_ReihenRichtungOffset
                If IsNumeric(.Text) = False Then
                    .Text = 0
                    Exit Sub
                Else
                    TextDurchsuchen(tbx_ReihenRichtungOffset)
                    .Focus()
                End If
            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub
    ''' <summary>
    ''' A lone "-" is allowed so that a negative offset can be typed; only a complete number is
    ''' stored in APPSetting.StartOffsetX.
    ''' </summary>
    Private Sub Tbx_StartOffsetX_TextChanged(sender As Object, e As EventArgs) Handles tbx_StartOffsetX.TextChanged
        Try
            With tbx_StartOffsetX
                Select Case True
                    Case .Text = "-"
                        .Focus()
                    Case IsNumeric(.Text) = True
                        APPSetting.StartOffsetX = CDbl(.Text)
                        .Focus()
                    Case IsNumeric(.Text) = False
                        ' Invalid or empty text becomes "0", and the run that follows stores 0 as
                        ' the offset.
                        .Text = 0
                End Select
            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)

        End Try

    End Sub
    ''' <summary>
    ''' Same rule as the X offset, stored in APPSetting.StartOffsetY.
    ''' </summary>
    Private Sub Tbx_StartOffsetY_TextChanged(sender As Object, e As EventArgs) Handles tbx_StartOffsetY.TextChanged
        Try
            With tbx_StartOffsetY
                Select Case True
                    Case .Text = "-"
                        .Focus()
                    Case IsNumeric(.Text) = True
                        APPSetting.StartOffsetY = CDbl(.Text)
                        .Focus()
                    Case IsNumeric(.Text) = False
                        .Text = 0
                End Select
            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)

        End Try
    End Sub
    ''' <summary>
    ''' Same rule as the X offset, stored in APPSetting.StartOffsetZ.
    ''' </summary>
    Private Sub Tbx_StartOffsetZ_TextChanged(sender As Object, e As EventArgs) Handles tbx_StartOffsetZ.TextChanged
        Try
            With tbx_StartOffsetZ
                Select Case True
                    Case .Text = "-"
                        .Focus()
                    Case IsNumeric(.Text) = True
                        APPSetting.StartOffsetZ = CDbl(.Text)
                        .Focus()
                    Case IsNumeric(.Text) = False
                        .Text = 0
                End Select
            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)

        End Try
    End Sub

    Private Sub TimerCloseProcess_Tick(sender As Object, e As EventArgs) Handles TimerCloseProcess.Tick
        Try
            ' The timer is stopped before the slow close, so it fires only once per start.
            If Me.InvokeRequired = True Then
                Me.Invoke(Sub() TimerCloseProcess.Stop())
            Else
                TimerCloseProcess.Stop()
            End If
            Dim p As New Engine_PCDLRN.PCDMIS
            Dim t As Boolean = p.ClosePCDMISProces(APPSetting.FolderAlleUserEinstellungen, PCD.App)
            ' AsyncWorker_DoWork starts the program again on a worker thread. If the worker is
            ' still busy, RunWorkerAsync throws, and the catch below stops the timer and logs the
            ' failure.
            AsyncWorker.RunWorkerAsync()
        Catch ex As Exception
            TimerCloseProcess.Stop()
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub
    ''' <summary>
    ''' Runs on a thread-pool thread. It starts the last used version of the measuring program and
    ''' then hands control back to the UI thread for the waiting dialog and the follow-up timer.
    ''' </summary>
    Private Sub AsyncWorker_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles AsyncWorker.DoWork
        Try
            AsyncWorker.CancelAsync()

            Dim m As New Engine_PCDLRN.PCDMIS
            ' The version string is read from the last used version and converted before the start
            ' call, which expects the converted form.
            Dim Version As String = m.ConvertPCDMISVersionStringToVersion(APPSetting.FolderAlleUserEinstellungen, m.GetLastUsedPCDMISVersion(APPSetting.FolderAlleEinstellungen, True))
            PCD.App = m.StartPCDMISProces(APPSetting.FolderAlleUserEinstellungen, Not APPSetting.PCDMIS_Unsichtbar, Version, True)

            ' If the start returns no application object, PCD.Parts and visibility are left as
            ' they are, but the follow-up timer is still armed.
            If Not PCD.App Is Nothing Then
                PCD.App.WaitUntilReady(300)
                PCD.Parts = PCD.App.PartPrograms
                PCD.App.Visible = Not APPSetting.PCDMIS_Unsichtbar
            End If

            ' The wait time is at least 1 second, because a Forms timer does not accept an
            ' interval below 1. Example: 5 seconds gives an interval of 5000 ms.
            If APPSetting.WaitTimeOnStartPCDMIS <= 0 Then
                APPSetting.WaitTimeOnStartPCDMIS = 1
            End If

            ' The waiting dialog and the Forms timer belong to the UI thread, so they are reached
            ' through Invoke from the worker.
            If Me.InvokeRequired Then
                Me.Invoke(Sub()
                              FrmWarten.Close()
                              TimerAfterPCDMISStart.Interval = APPSetting.WaitTimeOnStartPCDMIS * 1000
                              TimerAfterPCDMISStart.Start()
                          End Sub)
            Else
                FrmWarten.Close()
                TimerAfterPCDMISStart.Interval = APPSetting.WaitTimeOnStartPCDMIS * 1000
                TimerAfterPCDMISStart.Start()

            End If

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub


    ''' <summary>
    ''' PalletPlaces is not cleared here, so the places found are added to what the list already
    ''' holds.
    ''' </summary>
    Private Sub GetPalletPlaces()
        Try
            ' Missing keys count as 1 row, 1 column and released, so places without a status entry
            ' are added. Only the places of this run (StartSpannplatz to AnzahlProgramme, at most
            ' rows x columns) are taken. An exception ends the loop and keeps the places added so far.
            Dim Rows As Integer = IniRead("Settings", "RowCount", "1", APPSetting.FolderAlleUserEinstellungen & "ForTestReleasedList.ini")
            Dim Cols As Integer = IniRead("Settings", "ColumnCount", "1", APPSetting.FolderAlleUserEinstellungen & "ForTestReleasedList.ini")
            Dim Places As Integer = Rows * Cols

            ' Example: 2 rows and 3 columns give 6 places. With AnzahlProgramme 4 and
            ' StartSpannplatz 2, places 2, 3 and 4 are checked. The loop is empty when
            ' StartSpannplatz is above that limit.
            For i As Integer = StartSpannplatz To Math.Min(Places, AnzahlProgramme)
                Dim Status As String = IniRead("ReleaseStatus", i, True, APPSetting.FolderAlleUserEinstellungen & "ForTestReleasedList.ini")
                If CBool(Status) Then
                    PalletPlaces.Add(i)
                End If
            Next

        Catch

        End Try
    End Sub

#Region "Ereignisse der Steuerelemente des Hauptfensters"

    ''' <summary>
    ''' Startet die Messung des zuletzt vorbereiteten Programms noch einmal. AddOns erhalten den
    ''' Menüpunkt in ihrer Steuerelementliste und lösen ihn über PerformClick aus.
    ''' </summary>
    Private Sub MenuStartMessungErneut_Click(sender As Object, e As EventArgs) Handles MenuStartMessungErneut.Click
        ' The measurement is prepared again from scratch through MessungVorbereiten, just as the
        ' normal start does.
        Try
            MessungVorbereiten()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Ein Klick auf die Barcode-Lampe in der Menüleiste setzt den Cursor in das Barcodefeld,
    ''' wenn mit Barcode gestartet wird.
    ''' </summary>
    Private Sub MenueBarcodeFileReadingActivate_MouseDown(sender As Object, e As MouseEventArgs) Handles MenueBarcodeFileReadingActivate.MouseDown
        Try
            ' Only the left button acts, and only while starting by barcode is switched on.
            If e.Button = MouseButtons.Left AndAlso APPSetting.StartMitBarCodeActiv Then tbxBarkodeStart.Focus()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Die Reiter werden selbst gezeichnet (DrawMode OwnerDrawFixed), in den Farben der Anwendung.
    ''' </summary>
    Private Sub RegisterKarten_DrawItem(sender As Object, e As DrawItemEventArgs) Handles RegisterKarten.DrawItem
        Try
            Dim tabfarbe As Boolean = TabControllFormat(sender, e)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Während einer Messung bleiben nur die Registerkarte des laufenden Lauftyps (0 Einfachlauf,
    ''' 1 Mehrfachlauf, 2 Palettenlauf) und das RemotePanel (3) wählbar. Ohne Messung ist das
    ''' RemotePanel nur wählbar, wenn es in den Einstellungen freigegeben ist.
    ''' </summary>
    Private Sub RegisterKarten_Selecting(sender As Object, e As TabControlCancelEventArgs) Handles RegisterKarten.Selecting
        Try
            If APPSetting.WirdGemessen Then
                ' The RemotePanel page is always reachable during a measurement, so its index is
                ' let through before the check of the run type.
                If e.TabPageIndex = 3 Then Exit Sub
                ' Example: during a Palettenlauf, a click on page 0 sets Cancel and the pallet
                ' page stays selected. A run type other than these three cancels nothing.
                Select Case APPSetting.Lauftyp
                    Case "Einfachlauf"
                        e.Cancel = e.TabPageIndex <> 0
                    Case "Mehrfachlauf"
                        e.Cancel = e.TabPageIndex <> 1
                    Case "Palettenlauf"
                        e.Cancel = e.TabPageIndex <> 2
                End Select
            Else
                ' Without a measurement, only the RemotePanel page can be refused; all other pages
                ' are free.
                If e.TabPageIndex = 3 AndAlso Not APPSetting.RemotePanelEnabled Then e.Cancel = True
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Mit jedem neuen Status (wartet, läuft, beendet) wird der Start-Knopf des Palettenlaufs in der
    ''' Statusleiste neu bewertet.
    ''' </summary>
    Private Sub StatusText_TextChanged(sender As Object, e As EventArgs) Handles StatusText.TextChanged
        Try
            ' ShowPlayButton decides visibility each time the status text changes, so the button
            ' follows the status.
            butStartPalletRun.Visible = ShowPlayButton()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Der Start-Knopf der Statusleiste startet den gewählten Palettenlauf wie
    ''' but_Palettenprogramm_Start.
    ''' </summary>
    Private Sub ButStartPalletRun_Click(sender As Object, e As EventArgs) Handles butStartPalletRun.Click
        Try
            But_Palettenprogramm_Start_Click(sender, e)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

#Region "System.Timers (Elapsed läuft auf einem Thread-Pool-Thread, Steuerelemente nur über Invoke)"

    ''' <summary>
    ''' Zeigt den Meldungstext des Messprogramms (PcdMsgText) im RemotePanel an; ein leerer Text
    ''' blendet die Meldung aus.
    ''' </summary>
    Private Sub TimerPcdMessage_Elapsed(sender As Object, e As System.Timers.ElapsedEventArgs) Handles TimerPcdMessage.Elapsed
        Try
            ' Stopping first makes each start show the message once; TimerGrabPcdExecuteWindow
            ' starts this timer again.
            TimerPcdMessage.Stop()
            Invoke(Sub()
                       LblPcdMsg.Text = PcdMsgText
                       PanPcdMsg.Visible = PcdMsgText <> ""
                   End Sub)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Quittiert eine Meldung, die automatisch weiterlaufen soll, mit dem Weiter-Knopf des
    ''' Ausführungsdialogs (BM_CLICK an myBtnContinue).
    ''' </summary>
    Private Sub TimerPcdAutoContinueMsg_Elapsed(sender As Object, e As System.Timers.ElapsedEventArgs) Handles TimerPcdAutoContinueMsg.Elapsed
        Try
            TimerPcdAutoContinueMsg.Stop()
            ' The flag is cleared before the click is sent, so a later elapse does not confirm the
            ' same message a second time.
            If PcdAutoContinueMsg Then
                PcdAutoContinueMsg = False
                ' BM_CLICK acts like a click on the Continue button inside the dialog of the other
                ' process.
                SendDlgItemMessage(pcdMsgBoxHWnd, myBtnContinue, BM_CLICK, 0, 0)
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Blendet die Restzeit im RemotePanel ein, solange gemessen wird.
    ''' </summary>
    Private Sub TimerShowLblTimeRemaining_Elapsed(sender As Object, e As System.Timers.ElapsedEventArgs) Handles TimerShowLblTimeRemaining.Elapsed
        Try
            TimerShowLblTimeRemaining.Stop()
            Invoke(Sub() LblTimeRemaining.Visible = APPSetting.WirdGemessen)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Liest den Ausführungsdialog (pcdMsgBoxHWnd): sein Titel wird als Meldung angezeigt, und nur
    ''' die Knöpfe, die der Dialog hat (GetDlgItem &lt;&gt; 0), bleiben im RemotePanel sichtbar.
    ''' </summary>
    Private Sub TimerGrabPcdExecuteWindow_Elapsed(sender As Object, e As System.Timers.ElapsedEventArgs) Handles TimerGrabPcdExecuteWindow.Elapsed
        Try
            TimerGrabPcdExecuteWindow.Stop()
            ' Without a dialog handle, the timer stays stopped and nothing is read.
            If pcdMsgBoxHWnd = 0 Then Exit Sub

            Dim Laenge As Long = GetWindowTextLength(pcdMsgBoxHWnd)
            ' The buffer holds one more character than the title, for the terminating null.
            ' Example: a 12-character title gives 13 places, GetWindowText reports 12, and
            ' Substring keeps those 12.
            Dim Puffer As New String(" "c, CInt(Laenge) + 1)
            Dim Anzahl As Long = GetWindowText(pcdMsgBoxHWnd, Puffer, Laenge + 1)
            PcdMsgText = Puffer.Substring(0, CInt(Anzahl))

            Invoke(Sub()
                       ' Each remote button is shown only when the dialog has a control with the
                       ' matching ID.
                       butCancel.Visible = GetDlgItem(pcdMsgBoxHWnd, myBtnCancel) <> 0
                       butContinue.Visible = GetDlgItem(pcdMsgBoxHWnd, myBtnContinue) <> 0
                       butStop.Visible = GetDlgItem(pcdMsgBoxHWnd, myBtnStop) <> 0
                       butEraseHit.Visible = GetDlgItem(pcdMsgBoxHWnd, myBtnEraseHit) <> 0
                   End Sub)
            ' The title has just been stored in PcdMsgText, and TimerPcdMessage shows it on its
            ' next elapse.
            TimerPcdMessage.Start()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Verbindet die Maschinen-Ereignisse (Pcd_EventsMaschine) mit der Maschine des geöffneten
    ''' Messprogramms, sobald es bereitsteht.
    ''' </summary>
    Private Sub TimerActivateMachineEvents_Elapsed(sender As Object, e As System.Timers.ElapsedEventArgs) Handles TimerActivateMachineEvents.Elapsed
        Try
            TimerActivateMachineEvents.Stop()
            ' The machine is taken only once, while no object is assigned yet and a part program
            ' is open; if none is open, the timer stays stopped.
            If IsNothing(Pcd_EventsMaschine) AndAlso PCD.Part IsNot Nothing Then
                Pcd_EventsMaschine = PCD.Part.ActiveMachine
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

#End Region

#Region "RemotePanel: die Beschriftung folgt ihrem Knopf"

    Private Sub ButCancel_VisibleChanged(sender As Object, e As EventArgs) Handles butCancel.VisibleChanged
        ' Each label is shown or hidden together with its button, whenever
        ' TimerGrabPcdExecuteWindow or other code changes the button.
        LblCancel.Visible = butCancel.Visible
    End Sub

    Private Sub ButEraseHit_VisibleChanged(sender As Object, e As EventArgs) Handles butEraseHit.VisibleChanged
        LblEraseHit.Visible = butEraseHit.Visible
    End Sub

    Private Sub ButStop_VisibleChanged(sender As Object, e As EventArgs) Handles butStop.VisibleChanged
        LblStop.Visible = butStop.Visible
    End Sub

    Private Sub ButPause_VisibleChanged(sender As Object, e As EventArgs) Handles butPause.VisibleChanged
        LblPause.Visible = butPause.Visible
    End Sub

    ''' <summary>
    ''' Jeder Klick schaltet die Pause des Palettenlaufs um; TimerLaufFreigabePalettenlauf liest das
    ''' Flag beim nächsten Platz. Das Bild zeigt, was der nächste Klick bewirkt.
    ''' </summary>
    Private Sub ButPause_Click(sender As Object, e As EventArgs) Handles butPause.Click
        Try
            ' Showing Nothing removes the old tooltip, whose text would be wrong after the toggle.
            myToolTip.Show(Nothing, butPause, 10, -10)
            APPSetting.MessungImPalettenlaufAngehalten = Not APPSetting.MessungImPalettenlaufAngehalten
            If APPSetting.MessungImPalettenlaufAngehalten Then
                butPause.BackgroundImage = My.Resources.Weiter
            Else
                butPause.BackgroundImage = My.Resources.Anhalten
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Tooltip-Text 44 während der Lauf weitergeht, 43 während er angehalten ist.
    ''' </summary>
    Private Sub ButPause_MouseHover(sender As Object, e As EventArgs) Handles butPause.MouseHover
        Try
            If APPSetting.MessungImPalettenlaufAngehalten Then
                myToolTip.Show(Languege.Registerkarten(43), butPause, 10, -10)
            Else
                myToolTip.Show(Languege.Registerkarten(44), butPause, 10, -10)
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    Private Sub ButPause_MouseLeave(sender As Object, e As EventArgs) Handles butPause.MouseLeave
        Try
            ' Showing Nothing hides the tooltip as the mouse leaves.
            myToolTip.Show(Nothing, butPause, 10, -10)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

#End Region

#Region "Barcodefeld in der Menüleiste"

    ''' <summary>
    ''' Die Barcode-Lampe wird nur zusammen mit dem Barcodefeld angeboten.
    ''' </summary>
    Private Sub TbxBarkodeStart_VisibleChanged(sender As Object, e As EventArgs) Handles tbxBarkodeStart.VisibleChanged
        ' Available is used on both sides, so the lamp takes part in the menu bar layout only when
        ' the barcode field does.
        MenueBarcodeFileReadingActivate.Available = tbxBarkodeStart.Available
    End Sub

#End Region

    ''' <summary>
    ''' Verlässt die Maus ein Eingabefeld des Palettenlaufs, werden die Werte übernommen.
    ''' </summary>
    Private Sub PalettenlaufParameter_MouseLeave(sender As Object, e As EventArgs) Handles tbx_ReihenRichtungAnzahlDerVersaetze.MouseLeave,
        tbx_ReihenRichtungOffset.MouseLeave, tbx_SpannplatzRichtungAnzahlDerVersaetze.MouseLeave, tbx_SpannplatzRichtungOffset.MouseLeave,
        tbx_StartOffsetX.MouseLeave, tbx_StartOffsetY.MouseLeave, tbx_StartOffsetZ.MouseLeave
        ' tbx_AktuellerLauf and tbx_AnzahlDerTeile are not in this list; their values are stored
        ' by their own TextChanged handlers.
        AktuelleWerteUebernahme()
    End Sub

#End Region


End Class
