' Ältere Wiederholungen von Membern der Klasse FrmHaupt, aus den älteren frmHaupt.*-Dateien hierher
' verschoben. Im Build steht jedes dieser Member einmal, in der Fassung des Programms (FrmHaupt*.vb,
' frmHaupt.MehrfachlaufUndMenues.vb, frmHaupt.ProgrammkopieSpeichern.vb). Diese Datei bleibt
' außerhalb des Builds (Compile Remove in PCDMISOI.vbproj).

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmHaupt

    ' --- aus frmHaupt.Deklarationen.vb ---
    '
    'Diese Konstante stellt die Zeit dar in Milisekunden, wo die erste
    'Bildschirm nach dem Klick beim letzten OiButton geschlossen wird.
    Private Const SchliessenZeit As Integer = 1500
    ''' <summary>
    ''' The integer literal 1 converts to True, so this constant is True.
    ''' </summary>
    Private Const Entwicklungsoberflaeche As Boolean = 1

    ' --- aus frmHaupt.Deklarationen.vb ---
    ''' <summary>
    ''' Win32 button message. A button that receives it handles it as a mouse click, including the
    ''' click notification to its owning dialog. It is Public, so other classes can pass it to
    ''' SendDlgItemMessage.
    ''' </summary>
    Public Const BM_CLICK As Integer = &HF5
    ''' <summary>
    ''' Declares the ANSI entry point SendDlgItemMessageA from user32. It sends wMsg with wParam and
    ''' lParam to the child control that has the ID nIDDlgItem inside the dialog window hDlg, and it
    ''' returns that message's result. The window handle is passed as Integer.
    ''' </summary>
    Public Declare Function SendDlgItemMessage Lib "user32" Alias "SendDlgItemMessageA" (ByVal hDlg As Integer, ByVal nIDDlgItem As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer

    ' --- aus frmHaupt.ListenUndBeenden.vb ---
    Private Const SchliessenZeit As Integer = 1500

    ' --- aus frmHaupt.Strukturen.vb ---
#Region "Delegats"
    ''' <summary>
    ''' OE, TS, StrText, ValueText and bWertSchreiben each take the target as Object plus a Boolean.
    ''' MYObjektText and sWertSchreiben take the target plus a String. StrText and ValueText use a
    ''' Boolean despite their names.
    ''' </summary>
    Public Delegate Sub OE(ByVal ObjectID As Object, ByVal bEnable As Boolean)
    Public Delegate Sub MYObjektText(ByVal ObjektID As Object, ByVal sMyString As String)
    Public Delegate Sub TS(ByVal TimerID As Object, ByVal bEnable As Boolean)
    Public Delegate Sub StrText(ByVal ObjectID As Object, ByVal bEnable As Boolean)
    Public Delegate Sub ValueText(ByVal ObjectID As Object, ByVal bEnable As Boolean)
    Public Delegate Sub bWertSchreiben(ByVal ObjektID As Object, ByVal bEnable As Boolean)
    Public Delegate Sub sWertSchreiben(ByVal ObjektID As Object, ByVal sString As String)
#End Region

    ' --- aus frmHaupt.CrossThread.vb ---
    ''' <summary>
    ''' The timer is stopped first so it does not tick again while the process check and the dialog
    ''' update run. It is restarted only while a listed process is still open.
    ''' </summary>
    Private Sub TimerProgrammEndeEinfachlauf_Tick(sender As Object, e As EventArgs) Handles TimerProgrammEndeEinfachlauf.Tick
        ' The ElseIf compares the result with this True constant, so that branch runs whenever
        ' AlleProcesseGeschlossen returns True. It is the only other outcome of a Boolean.
        Const bProzesseOFF As Boolean = True
        Try
            ' When the tick runs off the UI thread, Stop is marshalled to the form's thread
            ' through Invoke. Otherwise it is called directly.
            If Me.InvokeRequired Then
                Me.Invoke(Sub() TimerProgrammEndeEinfachlauf.Stop())
            Else
                TimerProgrammEndeEinfachlauf.Stop()
            End If
            Dim bAlleProzesseGeschlossen As Boolean = AlleProcesseGeschlossen()
            If bAlleProzesseGeschlossen = False Then
                ' The process dialog is shown and refilled only on the first detection, or when
                ' the semicolon list has changed since it was last shown. For example, "A;B" on
                ' two ticks in a row fills the list once. If it then becomes "A", the list is
                ' refilled with one item.
                If MsgboxAngezeigt = False Or AlteListeDerNichtGeschlossenenProzesse <> ListeDerNichtGeschlossenenProzesse Then
                    MsgboxAngezeigt = True
                    AlteListeDerNichtGeschlossenenProzesse = ListeDerNichtGeschlossenenProzesse
                    frmAnzeigeDerProzesse.Show()
                    TimerRahmenFarbeProzesseUmschalten.Enabled = True
                    ' Strings.Split on an empty string returns one empty element, and a trailing
                    ' semicolon adds an empty last element. Both produce an empty entry in the
                    ' list box.
                    Dim Anzahl As Integer = Split(ListeDerNichtGeschlossenenProzesse, ";").Length
                    With frmAnzeigeDerProzesse.lbxProzesse
                        .Items.Clear()
                        For i = 0 To Anzahl - 1
                            .Items.Add(Split(ListeDerNichtGeschlossenenProzesse, ";")(i))
                        Next
                        .Refresh()
                    End With
                End If
                ' The timer is restarted only in this branch. Polling continues until every listed
                ' process is gone.
                If Me.InvokeRequired Then
                    Me.Invoke(Sub() TimerProgrammEndeEinfachlauf.Start())
                Else
                    TimerProgrammEndeEinfachlauf.Start()
                End If
            ElseIf bAlleProzesseGeschlossen = bProzesseOFF Then
                ' Passes localized message text 72 to NachFensterSuchenUndSchliessen once all
                ' processes are closed.
                NachFensterSuchenUndSchliessen(Languege.KommentareFuerMSGBOX(72))
                ' Clearing the list and the flag makes the next job show the dialog from scratch,
                ' even if the same processes stay open again.
                ListeDerNichtGeschlossenenProzesse = ""
                MsgboxAngezeigt = False
                ' Stops the blinking frame once nothing remains to point at.
                TimerRahmenFarbeProzesseUmschalten.Enabled = False
                If Me.InvokeRequired Then
                    ' Hands control to TimerProzesseGeschlossenEinfachlauf, which runs the steps
                    ' after the program end. It is started on the UI thread if needed, like Stop
                    ' above.
                    Me.Invoke(Sub() TimerProzesseGeschlossenEinfachlauf.Start())
                Else
                    TimerProzesseGeschlossenEinfachlauf.Start()
                End If
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub
    'TimerProgrammEndeEinfachlauf_Tick
    Private Sub TimerProgrammEndeMehrfachlauf_Tick(sender As Object, e As EventArgs) Handles TimerProgrammEndeMehrfachlauf.Tick
        Const bProzesseOFF As Boolean = True
        Try
            ' Works like the single-run handler but goes through TimerSetzen. This timer is
            ' switched off before the process check and switched on again only in the branch where
            ' processes are still open.
            TimerSetzen(TimerProgrammEndeMehrfachlauf, False)
            Dim bAlleProzesseGeschlossen As Boolean = AlleProcesseGeschlossen()
            If bAlleProzesseGeschlossen = False Then
                If MsgboxAngezeigt = False Or AlteListeDerNichtGeschlossenenProzesse <> ListeDerNichtGeschlossenenProzesse Then
                    MsgboxAngezeigt = True
                    AlteListeDerNichtGeschlossenenProzesse = ListeDerNichtGeschlossenenProzesse
                    frmAnzeigeDerProzesse.Show()
                    TimerRahmenFarbeProzesseUmschalten.Enabled = True
                    Dim Anzahl As Integer = Split(ListeDerNichtGeschlossenenProzesse, ";").Length
                    With frmAnzeigeDerProzesse.lbxProzesse
                        .Items.Clear()
                        For i = 0 To Anzahl - 1
                            .Items.Add(Split(ListeDerNichtGeschlossenenProzesse, ";")(i))
                        Next
                        .Refresh()
                    End With
                End If
                TimerSetzen(TimerProgrammEndeMehrfachlauf, True)
            ElseIf bAlleProzesseGeschlossen = bProzesseOFF Then
                NachFensterSuchenUndSchliessen(Languege.KommentareFuerMSGBOX(72))
                ListeDerNichtGeschlossenenProzesse = ""
                MsgboxAngezeigt = False
                TimerRahmenFarbeProzesseUmschalten.Enabled = False
                TimerSetzen(TimerProzesseGeschlossenMehrfachlauf, True)
                ' Unlike the single-run handler, this resets the progress bar to 0 when all
                ' processes are closed.
                ValueSetzen(PP_Fortschritt, 0)
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub
    'TimerProgrammEndeMehrfachlauf_Tick

    Private Sub TimerProgrammEndePalettenlauf_Tick(sender As Object, e As EventArgs) Handles TimerProgrammEndePalettenlauf.Tick
        Const bProzesseOFF As Boolean = True
        Try
            ' Same structure as the multi-run handler, with one difference in order. When
            ' processes are still open, the timer is re-enabled before the dialog is updated.
            TimerSetzen(TimerProgrammEndePalettenlauf, False)
            Dim bAlleProzesseGeschlossen As Boolean = AlleProcesseGeschlossen()
            If bAlleProzesseGeschlossen = False Then
                TimerSetzen(TimerProgrammEndePalettenlauf, True)
                If MsgboxAngezeigt = False Or AlteListeDerNichtGeschlossenenProzesse <> ListeDerNichtGeschlossenenProzesse Then
                    MsgboxAngezeigt = True
                    AlteListeDerNichtGeschlossenenProzesse = ListeDerNichtGeschlossenenProzesse
                    frmAnzeigeDerProzesse.Show()
                    TimerRahmenFarbeProzesseUmschalten.Enabled = True
                    Dim Anzahl As Integer = Split(ListeDerNichtGeschlossenenProzesse, ";").Length
                    With frmAnzeigeDerProzesse.lbxProzesse
                        .Items.Clear()
                        For i = 0 To Anzahl - 1
                            .Items.Add(Split(ListeDerNichtGeschlossenenProzesse, ";")(i))
                        Next
                        .Refresh()
                    End With
                End If
            ElseIf bAlleProzesseGeschlossen = bProzesseOFF Then
                NachFensterSuchenUndSchliessen(Languege.KommentareFuerMSGBOX(72))
                ListeDerNichtGeschlossenenProzesse = ""
                MsgboxAngezeigt = False
                ' The follow-up timer is started before the frame blinking is switched off. It
                ' then takes over the step to the next pallet place.
                TimerSetzen(TimerProzesseGeschlossenPalettenlauf, True)
                TimerRahmenFarbeProzesseUmschalten.Enabled = False
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub
    'TimerProgrammEndePalettenlauf_Tick

    Private Sub TimerProzesseGeschlossenPalettenlauf_Tick(sender As Object, e As EventArgs) Handles TimerProzesseGeschlossenPalettenlauf.Tick
        Try
            ' Switching the timer off first means each tick finishes exactly one pallet place. The
            ' next place is started through TimerMessAblaufStart, not by this timer.
            TimerSetzen(TimerProzesseGeschlossenPalettenlauf, False)
            ' NaechsteRunde is always True. It serves as the selector of the Select Case further
            ' down, so the first Case whose condition is True runs.
            Dim NaechsteRunde As Boolean = True
            Dim SpannplatzBereich As RowCol
            ' The short report is prepared only when it is enabled and PartTerminationType is 1.
            If APPSetting.KurzberichtAnzeigen = True And PartTerminationType = 1 Then
                AnzeigeVorbereiten()
            End If
            If WirdGemessen = True Then
                ' Results are saved and the place is marked only while
                ' FicturePlaceResetPalettenlauf is set. The progress reset and the step to the
                ' next place below run in either case.
                If FicturePlaceResetPalettenlauf = True Then
                    ' The event objects are released before the part is saved.
                    PCD_Events = Nothing
                    Pcd_EventsMaschine = Nothing
                    ' A failing Save is swallowed, so the place is still marked and the values are
                    ' still stored.
                    Try
                        PCD_Part.Save()
                    Catch ex As Exception
                    End Try
                    SpannplatzBereich = New RowCol
                    ' Maps the current pallet place number to its row and column in
                    ' dgvFictureAssignment. A value of -1 in either coordinate means the place has
                    ' no cell.
                    SpannplatzBereich = myMeasurePlaceRowCol(APPSetting.AktuellerLaufPalette)
                    ' The number of out-of-tolerance dimensions of the current part decides which
                    ' picture the place gets.
                    AnzahlDerOOTMerkmale = PCD_Part.OldBasic.GetDimOutTol
                    If SpannplatzBereich.Row > -1 And SpannplatzBereich.Col > -1 Then
                        ' Any count above zero shows MessungNOK.png, and zero shows MessungOK.png.
                        ' For example, 3 out-of-tolerance dimensions mark the place as not OK.
                        Select Case If(AnzahlDerOOTMerkmale > 0, True, False)
                            Case True
                                ShowImageFromFile(dgvFictureAssignment, SpannplatzBereich.Col, SpannplatzBereich.Row, APPSetting.FolderAlleUserEinstellungen & "Files\PalletPictures\MessungNOK.png")
                            Case False
                                ShowImageFromFile(dgvFictureAssignment, SpannplatzBereich.Col, SpannplatzBereich.Row, APPSetting.FolderAlleUserEinstellungen & "Files\PalletPictures\MessungOK.png")
                        End Select
                    End If
                    ' The program copy is written before ProgrammVerzeichnis is cleared.
                    If APPSetting.ProgrammkopieAnlegen = True Then ProgrammkopieSpeichern()
                    ProgrammVerzeichnis = ""
                    ' The current values are taken over first and then saved with
                    ' LokaleVariableSpeichern.
                    AktuelleWerteUebernahme()
                    ' IF 20140130-1

                    LokaleVariableSpeichern()
                    ' END IF 20140130-1
                End If
                ValueSetzen(PP_Fortschritt, 0)
                ' With AnzahlProgramme = 4 and the current place at 2, the first Case runs: the
                ' place becomes 3 and TimerMessAblaufStart starts it. At 4 the second Case ends
                ' the job. A current place above AnzahlProgramme matches neither Case, and nothing
                ' further happens.
                Select Case NaechsteRunde
                    Case APPSetting.AktuellerLaufPalette < AnzahlProgramme
                        APPSetting.AktuellerLaufPalette += 1
                        tbx_AktuellerLauf.Text = APPSetting.AktuellerLaufPalette
                        HauptleisteAnzeige()
                        ' Enabling TimerMessAblaufStart starts the measurement of the next place.
                        TimerMessAblaufStart.Enabled = True
                    Case APPSetting.AktuellerLaufPalette = AnzahlProgramme
                        ' After the job has been wound up, the pause button is hidden and reset to
                        ' its "pause" image. This keeps the next job from starting in the paused
                        ' state.
                        NachDemLetztenProgrammlaufPalettenlauf()
                        butMessungImPalettenlaufAnhaltenFreigeben.Visible = False
                        APPSetting.MessungImPalettenlaufAngehalten = False
                        butMessungImPalettenlaufAnhaltenFreigeben.BackgroundImage = My.Resources.Anhalten
                        ' After the last place, focus goes to the barcode input when that is
                        ' configured, otherwise to the X start offset.
                        If APPSetting.AufBarCodeFokusSetzen = True Then
                            BCAktivieren()
                        Else
                            tbx_StartOffsetX.Focus()
                        End If
                End Select
            End If
            Exit Sub
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub
    'TimerProzesseGeschlossenPalettenlauf_Tick

    ' --- aus frmHaupt.CrossThread.vb ---
    ''' <summary>
    ''' Ends a pallet job. It closes the part, restores the inputs to their values at job start,
    ''' clears the run variables, selects all areas again and deletes the program files.
    ''' </summary>
    Private Sub NachDemLetztenProgrammlaufPalettenlauf()
        ' The window state saved at job start is restored.
        Try
            WindowState = APPSetting.curAPP_WindowState
            StatusText.Text = MessauftragErgfolgreich
            StatusText.BackColor = Color.LightGreen
            tooStatus.BackColor = Color.LightGreen
            ' PCD_App is made visible only for the duration of closing the part. After a 200 ms
            ' wait its earlier visibility is restored.
            If Not IsNothing(PCD_Part) Then
                Dim SichtbarkeitVorher As Boolean = PCD_App.Visible
                If SichtbarkeitVorher = False Then PCD_App.Visible = True
                PCD_Part.Close()
                Thread.Sleep(200)
                PCD_App.Visible = SichtbarkeitVorher
            End If
            PCD_Events = Nothing
            Pcd_EventsMaschine = Nothing
            ' Waits for the configured program end time before the inputs are reset.
            Thread.Sleep(APPSetting.Zeit_ProgrammEnde)
            ' Writes back the start place and part count that were saved when the job started, for
            ' example by the barcode start on the pallet tab.
            With GesetzteParameterAmMessauftragStartPalettenlauf
                tbx_AktuellerLauf.Text = .StartPlatz
                tbx_AnzahlDerTeile.Text = .AnzahlDerTeile
            End With
            MessauftragLaeuft = False
            StartSpannplatz = 1
            AnzahlDerTeile = 0
            ' A fresh LaufParameter discards the saved start values. The next job has to set them
            ' again before it starts.
            GesetzteParameterAmMessauftragStartPalettenlauf = New LaufParameter
            With dgvMessauftragPalettenlaufVariablenShow
                ' The displayed variable values are cleared only when run variables were entered.
                If LaufvariablenPalettenlauf.Length > 0 Then
                    For i = 0 To .RowCount - 1
                        .Rows(i).Cells("VariablenWerte").Value = ""
                    Next
                End If
            End With

            ' Every area row is ticked again (value 1), but only when the pallet declares areas.
            ' The next job then starts with all areas selected.
            With dgvMessauftragPalettenlaufBereiche
                If Not IsNothing(PalettenDeklarierteBereiche) Then
                    If PalettenDeklarierteBereiche.Length > 0 Then
                        For i = 0 To .RowCount - 1
                            .Rows(i).Cells("BereicheWahl").Value = 1
                        Next
                    End If
                End If
            End With
            ' Removes the pallet program and its files after the part has been closed above.
            DeletePartProgramAndFiles()

            AktuelleWerteUebernahme()
            ' IF 20140130-1
            LokaleVariableSpeichern()
            ' END IF 20140130-1

            BereicheNachMessungFreigeben()
            ' Window state and the green success status are set again after the closing and saving
            ' steps.
            WindowState = APPSetting.curAPP_WindowState
            StatusText.Text = MessauftragErgfolgreich
            StatusText.BackColor = Color.LightGreen
            tooStatus.BackColor = Color.LightGreen
            HauptleisteAnzeige()
            ' Focus returns to the barcode input only when that option is on.
            If APPSetting.AufBarCodeFokusSetzen = True Then
                BCAktivieren()
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub
    ' NachDemLetztenProgrammlaufPalettenlauf

    ' --- aus frmHaupt.AnhaltenUndSperren.vb ---
    ''' <summary>
    ''' Returns True also when nothing was open. It returns False only if closing threw, and the
    ''' caller then starts nothing.
    ''' </summary>
    Private Function AlleProgrammeGeschlossen() As Boolean
        Try
            ' Closing is attempted only when parts are open. Otherwise the function goes straight
            ' to returning True.
            If PCD_Parts.Count > 0 Then
                ' The event object is released before CloseAll.
                If IsNothing(PCD_Events) = False Then PCD_Events = Nothing
                ' PCD_App is shown while CloseAll runs and then returned to its previous
                ' visibility after 200 ms.
                Dim VisFlag As Boolean = PCD_App.Visible
                If VisFlag = False Then
                    PCD_App.Visible = True
                End If
                PCD_Parts.CloseAll()
                System.Threading.Thread.Sleep(200)
                PCD_App.Visible = VisFlag
                ' Waits for the configured program end time so that the next start follows only
                ' after the close.
                System.Threading.Thread.Sleep(APPSetting.Zeit_ProgrammEnde)
            End If

            ' Reaching this line means no exception occurred, whether or not anything had been
            ' open.
            Return True
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
            ' False tells the caller that closing threw. BCProgrammStart_Tick then leaves without
            ' starting anything.
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Starts a single-run program from a click in the single-run list. It runs only if barcode
    ''' start is off, a cell column was clicked and all open programs could be closed.
    ''' </summary>
    Private Sub ProgrammMitMausStarten(ByVal e As DataGridViewCellMouseEventArgs)
        Try
            ' AndAlso short-circuits, so AlleProgrammeGeschlossen closes open programs only when
            ' barcode start is inactive and a column other than the row header was clicked.
            If (APPSetting.StartMitBarCodeActiv = False AndAlso e.ColumnIndex > -1 AndAlso AlleProgrammeGeschlossen() = True) Then
                ' Nur wenn in der richtigen Spalte geklickt wurde
                APPSetting.ErsteVariablenEingabeUebernommen = False
                ' The variable input form is made fully opaque before it can be used for this
                ' start.
                frmVariableEinzelUndMehrfachlaufEinrichten.Opacity = 1
                Dim I As Integer
                ' In der Datenliste die einzelnen Zeile gehen
                For I = 0 To dgvMessauftragEinzell.RowCount - 1
                    ' Alle Zeilen zurückstellen auf die Standartfarbe
                    dgvMessauftragEinzell.Rows(I).DefaultCellStyle.BackColor = System.Drawing.Color.White
                Next I
                ' Remembers the clicked row as the start row even if that row turns out to contain
                ' no program.
                StartRowSingleType = e.RowIndex
                ' Befindet sich in dieser Listen zeile auch ein Programm
                If Not (dgvMessauftragEinzell.Rows(e.RowIndex).Cells("Programm_Einzell").Value = "") Then
                    ' Zeile markieren
                    dgvMessauftragEinzell.Rows(e.RowIndex).Selected = True
                    'Waitcursor aktivieren
                    WaitCursorAktivieren()
                    ' The short report is closed so that its next Show creates a new instance,
                    ' which reads LastRunFile.dat again.
                    frmAnzeigeKurzReport.Close()
                    ' Deleting LastRunFile.dat before the start means the short report shows only
                    ' the blocks written by the new run.
                    If File.Exists(APPSetting.FolderForErgebnisKonverterInfos + "LastRunFile.dat") Then
                        Kill(APPSetting.FolderForErgebnisKonverterInfos + "LastRunFile.dat")
                    End If
                    ' The path and program name cells are joined without a separator.
                    ProgrammQuelle = dgvMessauftragEinzell.Rows(e.RowIndex).Cells("Pfad_Einzell").Value & dgvMessauftragEinzell.Rows(e.RowIndex).Cells("Programm_Einzell").Value
                    ' The click arguments are kept in ObjektWeitergeben and handed on to
                    ' ProgrammEinzellStarten.
                    ObjektWeitergeben = e
                    System.Threading.Thread.Sleep(100)
                    ' StartArt records that this start came from a manual click in the single-run
                    ' list.
                    StartArt = "Manual-Singles"
                    ProgrammEinzellStarten(ObjektWeitergeben)
                End If
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ' --- aus frmHaupt.AnhaltenUndSperren.vb ---
#Region "Pallet-Setting for a Remote Panel"

    Private Sub butConfigPallet_Click(sender As Object, e As EventArgs) Handles butConfigPallet.Click
        Try
            ' The pallet button toggles the fixture grid between shown and hidden.
            ConfigPalletVisibleOrNotVisible()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Hides the fixture grid unconditionally and sets the tooltip to menu text 38 and the disabled
    ''' button image. Unlike the toggle, it does not look at the program selection.
    ''' </summary>
    Private Sub ConfigPalletNotVisible()
        Try
            With dgvFictureAssignment
                .Visible = False
                myToolTip.Show(Languege.Menu(38), butConfigPallet)
                butConfigPallet.BackgroundImage = My.Resources.button_action_make_fav_Desabled
                .Refresh()
            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the grid only when a program is selected, meaning the label no longer reads "...".
    ''' Hiding always works, and the button image then reflects whether a program is selected.
    ''' </summary>
    Private Sub ConfigPalletVisibleOrNotVisible()
        Try
            With dgvFictureAssignment
                Select Case .Visible
                    Case False
                        If lbl_AusgewaehltesProgramm.Text <> "..." Then
                            ShowFictureSettings()
                            ' Place statuses are recomputed only when no job is running, so a
                            ' running job's OK and not-OK pictures are kept.
                            If MessauftragLaeuft = False Then StatusFixturePlaces()
                            myToolTip.Show(Languege.Menu(39), butConfigPallet)
                            .Visible = True
                            ' The enabled button image is shown with a changed colour through
                            ' BildMitGeaenderteFarbe to indicate that the grid is open.
                            butConfigPallet.BackgroundImage = BildMitGeaenderteFarbe(My.Resources.button_action_make_fav, 1.0F, -0.1F, 1.0F, 0.0F, 4)
                        End If
                    Case True
                        .Visible = False
                        myToolTip.Show(Languege.Menu(38), butConfigPallet)
                        Select Case lbl_AusgewaehltesProgramm.Text = "..."
                            Case True
                                butConfigPallet.BackgroundImage = My.Resources.button_action_make_fav_Desabled
                            Case False
                                butConfigPallet.BackgroundImage = My.Resources.button_action_make_fav
                        End Select
                End Select
                .Refresh()
            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Gives each pallet place a picture by its status. Places numbered 1 to columns times rows are
    ''' mapped to grid cells, and places without a cell inside the grid are skipped. The result is
    ''' always False.
    ''' </summary>
    Private Function StatusFixturePlaces() As Boolean
        Dim RowCol As New RowCol
        Try
            ' The grid is hidden while the pictures are set and shown again after the loop.
            dgvFictureAssignment.Visible = False
            For PP As Integer = 1 To CInt(tbx_SpannplatzRichtungAnzahlDerVersaetze.Text) * CInt(tbx_ReihenRichtungAnzahlDerVersaetze.Text)
                RowCol = myMeasurePlaceRowCol(PP)
                If Not dgvFictureAssignment.RowCount - 1 < RowCol.Row And Not dgvFictureAssignment.ColumnCount - 1 < RowCol.Col Then
                    ' Only the places from the current place through current + count - 1 are
                    ' active. With a current place of 3 and 4 parts, places 3 to 6 are active,
                    ' while 2 and 7 get NotEnabled.
                    If PP < CInt(tbx_AktuellerLauf.Text) Or PP > (CInt(tbx_AktuellerLauf.Text) + CInt(tbx_AnzahlDerTeile.Text) - 1) Then
                        SetPictureInFictureBox(RowCol.Row, RowCol.Col, "NotEnabled")
                    Else
                        ' A place with no entry in ReleaseStatus reads as 1, which CBool turns
                        ' into True, so it shows as free for measurement.
                        Select Case CBool(IniRead("ReleaseStatus", PP, 1, APPSetting.FolderAlleUserEinstellungen + "ForTestReleasedList.ini"))
                            Case False
                                SetPictureInFictureBox(RowCol.Row, RowCol.Col, "BlockedForMeasure")
                            Case True
                                SetPictureInFictureBox(RowCol.Row, RowCol.Col, "FreeForMeasure")
                        End Select
                    End If
                    dgvFictureAssignment.Refresh()
                End If
            Next
            dgvFictureAssignment.Visible = True
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
        Return False
    End Function

#End Region

    ' --- aus frmHaupt.PalettenAuswahlUndFreigabe.vb ---
    Private Sub but_Palettenprogramm_Auswahl_Click(sender As Object, e As EventArgs) _
        Handles but_Palettenprogramm_Auswahl.Click

        Try

            ' Passing Nothing makes ProgrammFuerPaletteAuswahl choose the pallet program itself
            ' rather than receive a path.
            Call ProgrammFuerPaletteAuswahl(Nothing)

            ' The view switches to the fixture grid after loading only when that setting is on.
            Select Case APPSetting.NachLadenVomProgrammZuVorrichtungWechseln
                Case True
                    Dim ok As Boolean = ShowFixstureView()
            End Select

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ' --- aus frmHaupt.ProgrammStartUndRegister.vb ---
    ''' <summary>
    ''' This handles the pallet row count and follows the same rules as the column count handler. It
    ''' writes the key RowCount instead of ColumnCount.
    ''' </summary>
    Private Sub tbx_ReihenRichtungAnzahlDerVersaetze_TextChanged(sender As Object, e As System.EventArgs) Handles tbx_ReihenRichtungAnzahlDerVersaetze.TextChanged


        Try
            ' WennPrueffungAus is a one-shot flag that is checked only while run variables exist.
            ' When it is set, this change is accepted without any checks and the flag is cleared.
            If LaufvariablenPalettenlauf IsNot Nothing Then

                If LaufvariablenPalettenlauf.Length > 0 Then

                    If WennPrueffungAus = True Then
                        WennPrueffungAus = False
                        Exit Sub
                    End If

                End If

            End If


            With tbx_ReihenRichtungAnzahlDerVersaetze

                If IsNumeric(.Text) = False Then
                    ' Setting the text raises TextChanged again, and that nested call runs the
                    ' checks on "1". This call therefore stops here.
                    .Text = 1
                    Exit Sub 'Ohne untenstehende If Abfrage wird die Sub aufgerufen. Hoffentlich klappt's trotzdem?
                End If

                Call TextDurchsuchen(tbx_ReihenRichtungAnzahlDerVersaetze)

                ' A fractional entry is replaced by its rounded whole value, which again raises
                ' TextChanged. CLng rounds half to even, so three and a half becomes 4.
                If CLng(.Text) \ 1 <> CDbl(.Text) Then
                    .Text = CLng(.Text) \ 1
                    Exit Sub
                End If

                ' Zero is raised to 1. With a single row there is no row offset, so the offset box
                ' is shown only for 2 or more rows.
                Select Case CInt(sender.text)

                    Case 0
                        .Text = 1

                    Case 1
                        tbx_ReihenRichtungOffset.Visible = False

                    Case Else
                        tbx_ReihenRichtungOffset.Visible = True
                End Select

                .Refresh()

            End With

            ' A change in pallet size invalidates the entered run variables, because their first
            ' dimension counts places.
            ReDim LaufvariablenPalettenlauf(-1, -1)


            ' While the application is still opening, only the text checks run and nothing is
            ' stored.
            If APPSetting.APP_Open = True Then

                ' The part count is computed from the current place before that place is reset to
                ' 1. For 3 columns, 2 rows and current place 4, the count is 6 - 4 + 1 = 3.
                tbx_AnzahlDerTeile.Text = CDbl(tbx_SpannplatzRichtungAnzahlDerVersaetze.Text) * CDbl(tbx_ReihenRichtungAnzahlDerVersaetze.Text) - CDbl(tbx_AktuellerLauf.Text) + 1 'AnzahlTeile

                tbx_AktuellerLauf.Text = 1
                APPSetting.ReihenRichtungAnzahlDerVersaetze = tbx_ReihenRichtungAnzahlDerVersaetze.Text

                tbx_ReihenRichtungAnzahlDerVersaetze.Focus()


                With dgvFictureAssignment

                    ' A visible grid is rebuilt for the new size, and the release list is deleted
                    ' and created anew with SetSettings("New"). While the grid is hidden, only the
                    ' RowCount key of an existing release list is updated.
                    If .Visible = True Then

                        .Visible = False
                        Me.Refresh()
                        Call CreateFictureAssignmentDGV()

                        If System.IO.File.Exists(APPSetting.FolderAlleUserEinstellungen & "ForTestReleasedList.ini") Then
                            Kill(APPSetting.FolderAlleUserEinstellungen & "ForTestReleasedList.ini")
                        End If

                        SetSettings("New")
                        Call SizeRowsColsFictureAssignment()

                        .Visible = True
                        Me.Refresh()

                    Else

                        If System.IO.File.Exists(APPSetting.FolderAlleUserEinstellungen & "ForTestReleasedList.ini") Then
                            IniWrite("Settings", "RowCount", tbx_ReihenRichtungAnzahlDerVersaetze.Text, APPSetting.FolderAlleUserEinstellungen & "ForTestReleasedList.ini")
                        End If

                    End If

                End With

            End If


        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)

        End Try

    End Sub


    ''' <summary>
    ''' A non-numeric offset becomes "0", which raises TextChanged again and is checked there.
    ''' </summary>
    Private Sub tbx_SpannplatzRichtungOffset_TextChanged(sender As Object, e As System.EventArgs) Handles tbx_SpannplatzRichtungOffset.TextChanged



        Try
            With tbx_SpannplatzRichtungOffset
                If IsNumeric(.Text) = False Then
                    .Text = 0
                    Exit Sub 'Ohne untenstehende If Abfrage wird die Sub aufgerufen. Hoffentlich klappt's trotzdem?
                Else
                    Call TextDurchsuchen(tbx_SpannplatzRichtungOffset)
                    tbx_SpannplatzRichtungOffset.Focus()
                End If

            End With

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)

        End Try

    End Sub

    ' --- aus frmHaupt.Ausfuehrungsereignisse.vb ---
    Private Sub dgvMessauftragEinzell_RowsRemoved(sender As Object, e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles dgvMessauftragEinzell.RowsRemoved
        ' Rows removed while a list loads or the application closes do not count as changes.
        ' Otherwise the list is marked changed and renumbered, but only when settings are unlocked
        ' or no settings password is set.
        Try
            If APP_WirdGeschlossen = False And ListeWirdGeladen = False Then
                If Freigabe = True Or APPSetting.EinstellungenPasswort = "" Then
                    GeladeneListeGeaendert = True
                    AktualisierenLaufendeNummer(dgvMessauftragEinzell)
                End If
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub dgvMessauftragEinzell_RowsAdded(sender As Object, e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles dgvMessauftragEinzell.RowsAdded
        Try
            If APP_WirdGeschlossen = False And ListeWirdGeladen = False Then
                If Freigabe = True Or APPSetting.EinstellungenPasswort = "" Then
                    ' Unlike removal, an added row marks the list changed only after the
                    ' application has finished opening. Renumbering happens in either case.
                    If APPSetting.APP_Open = True Then GeladeneListeGeaendert = True
                    AktualisierenLaufendeNummer(dgvMessauftragEinzell)
                End If
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ' --- aus frmHaupt.PalettenAuswahlUndFreigabe.vb ---
    Private Sub BCProgrammStart_Tick(sender As Object, e As EventArgs) Handles TimerBCProgrammStart.Tick

        ' blnOK is True and serves as the Case value, so the first branch below runs when the
        ' barcode check is True.
        Dim blnOK As Boolean = True

        Try
            ' The timer fires once per scan. It is disabled first so that a long start does not
            ' trigger it again.
            TimerBCProgrammStart.Enabled = False

            ' When closing the open programs throws, nothing is started.
            If AlleProgrammeGeschlossen() = False Then Exit Sub

            ProgrammVerzeichnis = ""

            StartArt = "Barcode Reader"

            ' The handler dispatches on the caption of the selected tab, compared with the
            ' localized tab texts.
            Select Case RegisterKarten.TabPages(RegisterKarten.SelectedIndex).Text
                Case Languege.Registerkarten(1)

                    For intSchleifendurchlauf = 0 To dgvMessauftragEinzell.RowCount - 1
                        dgvMessauftragEinzell.Rows(intSchleifendurchlauf).DefaultCellStyle.BackColor = Color.White
                    Next

                    Dim BC_ReaderMuster As String = MyStartBarcodeString()


                    ' When this setting is True, any scan starts StartProgrammNameEinfachlauf.
                    ' Otherwise the scanned text selects a list row.
                    Select Case APPSetting.NachEinscannenImmerEinProgrammStartenEinfachlauf '22_02_2016
                        Case False
                            ' And evaluates both sides, and a VB string comparison treats Nothing
                            ' like an empty string. A missing pattern therefore gives False
                            ' without an error.
                            Select Case Not IsNothing(BC_ReaderMuster) And BC_ReaderMuster <> ""

                                Case blnOK
                                    ' The last grid row is not searched. The first row whose
                                    ' Barcode_Einzell equals the pattern wins.
                                    For intLaufvariableFuerMesspositionAuswahl = 0 To dgvMessauftragEinzell.RowCount - 2


                                        If dgvMessauftragEinzell.Rows(intLaufvariableFuerMesspositionAuswahl).Cells(
                                                "Barcode_Einzell").Value = BC_ReaderMuster Then

                                            ProgrammVerzeichnis =
                                                CStr(
                                                     dgvMessauftragEinzell.Rows(intLaufvariableFuerMesspositionAuswahl).Cells("Pfad_Einzell").Value _
                                                     & dgvMessauftragEinzell.Rows(intLaufvariableFuerMesspositionAuswahl).Cells("Programm_Einzell").Value)

                                            tbxBarkodeStart.Text = ""

                                            PPIn = intLaufvariableFuerMesspositionAuswahl

                                            StartRowSingleType = PPIn     '# 06.03.2015 #


                                            Exit For

                                        End If
                                    Next
                                    ' A row displayed in the locked colour is refused before the
                                    ' missing-program check runs.
                                    If dgvMessauftragEinzell.Rows(PPIn).DefaultCellStyle.ForeColor = APPSetting.FarbeGesperrt Then '10.02.2015
                                        InfoProgrammWurdeGesperrt()
                                        tbxBarkodeStart.Text = ""
                                        If APPSetting.StartMitBarCodeActiv Then tbxBarkodeStart.Focus()
                                        Exit Sub        '# 07-03-2014 #'
                                    End If

                                    If ProgrammVerzeichnis = "" Then
                                        InfoProgrammFuerBarCodeNichtEingerichtet()
                                        tbxBarkodeStart.Text = ""
                                        If APPSetting.StartMitBarCodeActiv Then tbxBarkodeStart.Focus()
                                        Exit Sub        '# 07-03-2014 #'
                                    End If

                                    ' With picture display on and a non-negative duration,
                                    ' frmBildanzeige is shown for row intX. Otherwise the
                                    ' measurement is prepared directly.
                                    If APPSetting.BildBeiBCAnzeigen And APPSetting.AnzeigeDauerBarcodeStart >= 0 Then

                                        APPSetting.curAPP_WindowState = CInt(WindowState)

                                        If Not (dgvMessauftragEinzell.Rows(PPIn).Cells(
                                            "Programm_Einzell").Value = "") Then

                                            intX = PPIn

                                            frmBildanzeige.Show()
                                        End If
                                    Else 'BildAnzeige False ==>Keine Anzeige des zugeordneten Bildes auf Formular Listensteurung
                                        APPSetting.WirdGemessen = True

                                        MessungVorbereiten()
                                    End If

                                Case False

                                    ' The "not set up" message appears only when something was
                                    ' actually scanned. The box is cleared either way.
                                    If Not tbxBarkodeStart.Text = "" Then InfoProgrammFuerBarCodeNichtEingerichtet()
                                    tbxBarkodeStart.Text = ""

                            End Select


                        Case True

                            ' The configured program starts only if its file still exists.
                            ' Otherwise the operator is told that it was deleted.
                            If IO.File.Exists(APPSetting.StartProgrammNameEinfachlauf) Then
                                APPSetting.WirdGemessen = True
                                tbxBarkodeStart.Text = ""
                                ProgrammVerzeichnis = APPSetting.StartProgrammNameEinfachlauf
                                APPSetting.curAPP_WindowState = CInt(WindowState)
                                Call MessungVorbereiten()
                            Else
                                tbxBarkodeStart.Text = ""
                                InfoDateiWurdeGeloescht(APPSetting.StartProgrammNameEinfachlauf)
                            End If
                    End Select

                Case Languege.Registerkarten(2)
                    ' Only the list view with a scanned list barcode is processed, and a list that
                    ' is currently being reset is skipped.
                    If rbt_AnsichtListen.Checked And tbxBarkodeListenListe.Text <> "" Then
                        If ListeBoxWirdResetet = False Then
                            If MitBCListeWurdeGeladen() = True Then                     '06.03.2016

                                ' The multi-run starts only when the loaded list has more than one
                                ' row and the setting
                                ' BestaetigungBeiPPStartMitBCOhneBestaetigungMehrfachlauf is not
                                ' True.
                                If dgvMessauftragMehrfachlauf.RowCount > 1 Then '13.Oktober 2013
                                    If Not APPSetting.BestaetigungBeiPPStartMitBCOhneBestaetigungMehrfachlauf = True _
                                        Then
                                        MehrfachlaufMessungStart()
                                    End If
                                End If
                            End If
                        End If
                    Else
                        tbxBarkodeListenListe.Text = ""
                    End If


                Case Languege.Registerkarten(17)

                    Dim BC_ReaderMuster As String = MyStartBarcodeString()

                    Select Case APPSetting.NachEinscannenImmerEinProgrammStartenPalettenlauf
                        Case False
                            Select Case Not IsNothing(BC_ReaderMuster) And BC_ReaderMuster <> ""

                                Case blnOK
                                    ' Same lookup as on the single-run tab, in
                                    ' dgvMessauftragListenPalettenlauf. The found program is also
                                    ' written into lbl_AusgewaehltesProgramm.
                                    For intLaufvariableFuerMesspositionAuswahl = 0 To dgvMessauftragListenPalettenlauf.RowCount - 2
                                        If dgvMessauftragListenPalettenlauf.Rows(
                                            intLaufvariableFuerMesspositionAuswahl).Cells("Barcode_Liste").Value =
                                           BC_ReaderMuster Then

                                            ProgrammVerzeichnis =
                                                CStr(
                                                     dgvMessauftragListenPalettenlauf.Rows(intLaufvariableFuerMesspositionAuswahl).Cells(
                                                         "Pfad_Liste").Value _
                                                     & dgvMessauftragListenPalettenlauf.Rows(intLaufvariableFuerMesspositionAuswahl).Cells(
                                                         "Programm_Liste").Value)

                                            tbxBarkodeProgrammListePalettenlauf.Text = ""

                                            lbl_AusgewaehltesProgramm.Text = ProgrammVerzeichnis

                                            PPIn = intLaufvariableFuerMesspositionAuswahl

                                            StartRowSingleType = PPIn     '# 06.03.2015 #

                                            Exit For
                                        End If
                                    Next
                                    If dgvMessauftragListenPalettenlauf.Rows(PPIn).DefaultCellStyle.ForeColor =
                                       APPSetting.FarbeGesperrt Then '10.02.2015
                                        InfoProgrammWurdeGesperrt()
                                        tbxBarkodeProgrammListePalettenlauf.Text = ""
                                        If APPSetting.StartMitBarCodeActiv Then _
                                           tbxBarkodeProgrammListePalettenlauf.Focus()
                                        Exit Sub        '# 07-03-2014 #'
                                    End If

                                    If ProgrammVerzeichnis = "" Then
                                        InfoProgrammFuerBarCodeNichtEingerichtet()
                                        tbxBarkodeProgrammListePalettenlauf.Text = ""
                                        If APPSetting.StartMitBarCodeActiv Then tbxBarkodeStart.Focus()
                                        Exit Sub        '# 07-03-2014 #'
                                    End If

                                    ' The start place and part count are saved here, and
                                    ' NachDemLetztenProgrammlaufPalettenlauf writes them back at
                                    ' the end of the job.
                                    With GesetzteParameterAmMessauftragStartPalettenlauf
                                        .StartPlatz = CInt(tbx_AktuellerLauf.Text)
                                        .AnzahlDerTeile = CInt(tbx_AnzahlDerTeile.Text)
                                    End With

                                    ' The program found by the barcode is loaded as the pallet
                                    ' program before the job starts.
                                    Call ProgrammFuerPaletteAuswahl(ProgrammVerzeichnis)

                                    If APPSetting.BildBeiBCAnzeigen And APPSetting.AnzeigeDauerBarcodeStart >= 0 Then

                                        APPSetting.curAPP_WindowState = CInt(WindowState)

                                        If Not (dgvMessauftragListenPalettenlauf.Rows(PPIn).Cells(
                                            "Programm_Liste").Value = "") Then

                                            intX = PPIn

                                            frmBildanzeige.Show()
                                        End If
                                    Else 'BildAnzeige False ==>Keine Anzeige des zugeordneten Bildes auf Formular Listensteurung
                                        ' Without picture display, the lists and the fixture grid
                                        ' are hidden and the view switches to program settings
                                        ' before PalettenlaufStart runs.
                                        dgvMessauftragListenPalettenlauf.Visible = False
                                        rbtAnsichtProgrammeinstellungen.Checked = True
                                        dgvFictureAssignment.Visible = False
                                        PalettenlaufStart()

                                    End If

                                Case False

                                    If Not tbxBarkodeProgrammListePalettenlauf.Text = "" Then _
                                        InfoProgrammFuerBarCodeNichtEingerichtet()

                                    tbxBarkodeProgrammListePalettenlauf.Text = ""

                                    If APPSetting.StartMitBarCodeActiv Then tbxBarkodeStart.Focus()

                            End Select

                        Case True
                            ' This checks that StartProgrammNamePalettenlauf exists. The program
                            ' path itself is then taken from lbl_AusgewaehltesProgramm.
                            Select Case IO.File.Exists(APPSetting.StartProgrammNamePalettenlauf)
                                Case False
                                    tbxBarkodeProgrammListePalettenlauf.Text = ""
                                    InfoDateiWurdeGeloescht(APPSetting.StartProgrammNamePalettenlauf)

                                Case blnOK

                                    ProgrammVerzeichnis = lbl_AusgewaehltesProgramm.Text
                                    dgvMessauftragListenPalettenlauf.Visible = False
                                    rbtAnsichtProgrammeinstellungen.Checked = True
                                    dgvFictureAssignment.Visible = False
                                    PalettenlaufStart()


                                    ' The pallet barcode box is cleared only after
                                    ' PalettenlaufStart has returned.
                                    tbxBarkodeProgrammListePalettenlauf.Text = ""
                            End Select


                    End Select

            End Select

        Catch ex As Exception
            ' Any exception in the start sequence is written to the debug file, and the barcode
            ' timer stays disabled.
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

End Class
