' Drives the main form's reaction to tab changes and to the start of a measuring program, and also
' sets the window title and writes a plain-text run log. ProgrammStart prepares the form, writes a
' log line and starts TimerEventsStarter. That tick binds the automation event objects once and
' starts TimerTasteranzeigeMonitor and TimerRunPartProgram, and the TimerRunPartProgram tick runs
' the configured pre-start add-ons and then launches the part program asynchronously. Tab changes
' call Register_0, Register_1 or Register_2, which switch APPSetting.Lauftyp, menus and grids only
' while nothing is being measured, and then rebuild the title through HauptleisteAnzeige. Shared
' state lives in APPSetting and in form fields such as StartArt, which LogProrammSchreiben uses to
' format each log line.
Imports Microsoft.Office.Interop
Imports System.IO
Imports System.Runtime.InteropServices.Marshal
Imports Microsoft.Win32
Imports RT = RenishawTransfer


Partial Public Class frmHaupt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds Me.Text from the product name and version, then appends the program directory, the
    ''' loaded list name or the pallet run counter depending on Lauftyp and on which view is
    ''' visible. Every branch only assigns the title, and any exception is written to the debug
    ''' file.
    ''' </summary>
    Public Sub HauptleisteAnzeige()

        ' Debug is always True here, so each 'Case Debug' below acts as 'Case True' for the
        ' Boolean being tested.
        Dim Debug As Boolean = True

        Try


            Select Case APPSetting.Lauftyp
                Case "Einfachlauf", "Mehrfachlauf"

                    ' The test expression is a Boolean, so 'Case 0' matches False, that is, when a
                    ' program directory is set, and the title then shows that directory.
                    Select Case ProgrammVerzeichnis = ""


                        Case 1
                            Select Case APPSetting.Lauftyp

                                Case "Einfachlauf"
                                    Select Case APPSetting.GeladeneListe.Einzellauf = ""

                                        Case 1
                                            Me.Text = Application.ProductName & "  Version " & Application.ProductVersion

                                        Case Else
                                            Me.Text = Application.ProductName & "  Version " & Application.ProductVersion & "          " & Languege.Menu(42) & ": " & APPSetting.GeladeneListe.Einzellauf
                                    End Select

                                Case "Mehrfachlauf"

                                    Select Case True


                                        ' Select Case True takes the first radio button that is
                                        ' checked: either the single-job view or the list view.
                                        Case rbt_AnsichtListe.Checked
                                            Select Case dgvMessauftragMehrfachlauf.Rows.Count

                                                Case 1
                                                    Me.Text = Application.ProductName & "  Version " & Application.ProductVersion & "          " & ProgrammVerzeichnis

                                                Case Else
                                                    Select Case APPSetting.GeladeneListe.Mehrfachlauf.Messauftrag = ""

                                                        Case True
                                                            Me.Text = Application.ProductName & "  Version " & Application.ProductVersion

                                                        Case Else
                                                            Me.Text = Application.ProductName & "  Version " & Application.ProductVersion & "          " & Languege.Menu(42) & ": " & APPSetting.GeladeneListe.Mehrfachlauf.Messauftrag

                                                    End Select

                                            End Select

                                        Case rbt_AnsichtListen.Checked

                                            Select Case APPSetting.GeladeneListe.Mehrfachlauf.Liste = ""

                                                Case True
                                                    Me.Text = Application.ProductName & "  Version " & Application.ProductVersion

                                                Case Else
                                                    Me.Text = Application.ProductName & "  Version " & Application.ProductVersion & "          " & Languege.Menu(42) & ": " & APPSetting.GeladeneListe.Mehrfachlauf.Liste

                                            End Select


                                    End Select

                            End Select

                        Case 0
                            Me.Text = Application.ProductName & "  Version " & Application.ProductVersion & "          " & ProgrammVerzeichnis
                    End Select

                Case "Palettenlauf"

                    ' A value of -1 or 0 shows only the program directory; any other value adds
                    ' detail that depends on the view.
                    Select Case APPSetting.AktuellerLaufPalette


                        Case -1, 0
                            Me.Text = Application.ProductName & "  Version " & Application.ProductVersion & "          " & ProgrammVerzeichnis

                        Case Else
                            Select Case rbtAuflistungPalettenlauf.Checked

                                Case False
                                    Select Case dgvMessauftragListenPalettenlauf.Visible

                                        Case False
                                            Select Case APPSetting.GeladeneListe.Einzellauf = ""


                                                Case 1
                                                    Me.Text = Application.ProductName & "  Version " & Application.ProductVersion

                                                Case Else
                                                    ' Example: with AktuellerLaufPalette at 3, the
                                                    ' counter 3 follows the directory, separated from it
                                                    ' by ten spaces.
                                                    Me.Text = Application.ProductName & "  Version " & Application.ProductVersion & "          " & ProgrammVerzeichnis & "          " & APPSetting.AktuellerLaufPalette
                                            End Select


                                        Case Debug
                                            Me.Text = Application.ProductName & "  Version " & Application.ProductVersion & "          " & ProgrammVerzeichnis

                                    End Select


                                Case Debug
                                    Select Case APPSetting.GeladeneListe.Palettenlauf = ""

                                        Case 1
                                            Me.Text = Application.ProductName & "  Version " & Application.ProductVersion

                                        Case Else
                                            Me.Text = Application.ProductName & "  Version " & Application.ProductVersion & "          " & Languege.Menu(42) & ": " & APPSetting.GeladeneListe.Palettenlauf
                                    End Select

                            End Select
                    End Select
            End Select


        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)

        End Try

    End Sub 'Anzeige der Auftraglisten in der Programmleiste

    ''' <summary>
    ''' Prepares the form for a new part-program run and then hands off to TimerEventsStarter; the
    ''' program itself is launched later from the TimerRunPartProgram tick, not here.
    ''' </summary>
    Public Sub ProgrammStart()

        Try

            ' Keeps a reference to TimerMsgBoxUpdate so that PCD_Events_OnUpdateStatusMessage can
            ' start it.
            ObjektTimerMsgBoxUpdate = TimerMsgBoxUpdate

            ' Minimizes the measuring application's window when the flag asks for it; the flag is
            ' cleared right after, so later calls do not repeat the minimize.
            If FensterStatus = "Minimiert" Then
                PCD.App.Minimize()

            End If


            FensterStatus = ""

            ' Blocks this thread for Zeit_ProgrammStart milliseconds before anything else is
            ' updated; if this runs on the UI thread, the form does not repaint during the wait.
            Threading.Thread.Sleep(APPSetting.Zeit_ProgrammStart)

            'Anzeige aktualisieren
            HauptleisteAnzeige()

            'Ermitteln der Anzahl der Programmzeilen
            ProgrammLaenge()


            ' Zeilenzähler
            StepCounter = 0

            ' Each run type decides separately when the current window state is recorded and
            ' whether the remote panel tab (index 3) is selected after the start.
            Select Case APPSetting.Lauftyp

                Case "Einfachlauf"

                    ' Or evaluates both sides, so the state is stored when either the barcode
                    ' display time is 0 or barcode start is off.
                    If APPSetting.AnzeigeDauerBarcodeStart = 0 Or APPSetting.StartMitBarCodeActiv = False Then

                        APPSetting.curAPP_WindowState = Me.WindowState

                    End If

                    If APPSetting.NachProgrammStartRemotePanelAktivierenEinfachlauf = True Then
                        ' This selection happens before RemotePanelEnabled is set to True further
                        ' down; RegisterMenu_SelectedIndexChanged only sends tab 3 back when
                        ' WirdGemessen is False.
                        RegisterKarten.SelectTab(3)
                    End If


                Case "Mehrfachlauf"

                    ' The window state is stored only when AktuellerLauf is 0; for pallet runs the
                    ' matching check is AktuellerLaufPalette = 1.
                    If AktuellerLauf = 0 Then
                        APPSetting.curAPP_WindowState = Me.WindowState
                    End If

                    If APPSetting.NachProgrammStartRemotePanelAktivierenMehrfachlauf = True Then
                        RegisterKarten.SelectTab(3)
                    End If


                Case "Palettenlauf"


                    If APPSetting.AktuellerLaufPalette = 1 Then
                        APPSetting.curAPP_WindowState = Me.WindowState
                    End If

                    If APPSetting.NachProgrammStartRemotePanelAktivierenPalettenlauf = True Then
                        RegisterKarten.SelectTab(3)
                    End If

            End Select


            ' Repaints the tab control immediately, after the tab may have been changed above.
            RegisterKarten.Refresh()


            If APPSetting.APP_Minimieren = True Then
                ' The form is minimized only when AktuellerLauf is 0 or AktuellerLaufPalette is 1,
                ' the same conditions that record the window state for multiple and pallet runs.
                Select Case AktuellerLauf = 0 Or APPSetting.AktuellerLaufPalette = 1

                    Case True
                        Me.WindowState = FormWindowState.Minimized


                End Select


            End If


            ' Logs the program directory together with the current StartArt; LogProrammSchreiben
            ' defines the line format.
            LogProrammSchreiben(ProgrammVerzeichnis)

            APPSetting.RemotePanelEnabled = True

            ' Reset here, so PCD_Events_OnUpdateStatusMessage ignores status messages from the
            ' measuring application until the flag becomes True again.
            IsAfterOnStartEvent = False

            ' When ProgrammStart is called from another thread, the timer start is marshalled onto
            ' the form's thread.
            If Me.InvokeRequired Then

                Invoke(Sub() TimerEventsStarter.Start())
            Else
                TimerEventsStarter.Start()
            End If

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)

        End Try

    End Sub

    ''' <summary>
    ''' One-shot step: the timer stops itself, binds the application and machine event objects if
    ''' they are not yet bound, then starts the key monitor timer and the program-run timer.
    ''' </summary>
    Private Sub TimerEventsStarter_Tick(sender As Object, e As EventArgs) Handles TimerEventsStarter.Tick

        Try

            If Me.InvokeRequired Then

                Invoke(Sub() TimerEventsStarter.Stop())
            Else
                TimerEventsStarter.Stop()
            End If


            ' The event objects are fetched only when they are Nothing, so the handlers declared
            ' with Handles stay attached to the same instances across runs.
            If IsNothing(PCD_Events) Then
                PCD_Events = PCD.App.ApplicationEvents
            End If

            If IsNothing(Pcd_EventsMaschine) Then
                ' This needs an active part program; if that access throws, the catch stops this
                ' timer and the chain ends without starting the next timers.
                Pcd_EventsMaschine = PCD.App.ActivePartProgram.ActiveMachine
            End If


            If Me.InvokeRequired Then

                Invoke(Sub() TimerTasteranzeigeMonitor.Start())
                Invoke(Sub() TimerRunPartProgram.Start())

            Else
                TimerTasteranzeigeMonitor.Start()
                TimerRunPartProgram.Start()

            End If

        Catch ex As Exception
            TimerEventsStarter.Stop()
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)

        End Try

    End Sub 'Kontrolle der Tastenabrage am Predator (sonst Freeze am Computer)

    ''' <summary>
    ''' Second one-shot step: runs the before-start add-ons, then starts the part program without
    ''' waiting for it to finish.
    ''' </summary>
    Private Sub TimerRunPartPrugram_Tick(sender As Object, e As EventArgs) Handles TimerRunPartProgram.Tick
        Try

            If Me.InvokeRequired Then

                Invoke(Sub() TimerRunPartProgram.Stop())
            Else
                TimerRunPartProgram.Stop()
            End If


            ' The add-ons are called before AsyncExecute; an exception thrown from RunAddOns skips
            ' the program start and is only logged.
            RunAddOns(APPSetting.UseAddOns.UseAddOnBeforeProgramStart.Use, APPSetting.UseAddOns.UseAddOnBeforeProgramStart.ListOfUsedMethod, Languege.KommentareFuerMSGBOX(94), "Before start part program")
            PCD.Part.AsyncExecute()

        Catch ex As Exception
            TimerRunPartProgram.Stop()
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub 'Start des Messprogrammes

    ''' <summary>
    ''' Forwards a status message from the measuring application to the message label. It does so
    ''' only while IsAfterOnStartEvent is True and TimerTasteranzeigeMonitor is stopped; otherwise
    ''' the message is dropped.
    ''' </summary>
    Private Sub PCD_Events_OnUpdateStatusMessage(Msg As String) Handles PCD_Events.OnUpdateStatusMessage

        Try

            If IsAfterOnStartEvent = True And TimerTasteranzeigeMonitor.Enabled = False Then

                ' The message type and text are stored in form fields before the update timer is
                ' started.
                MsgBoxType = "Update"

                PCDMISMsgBoxText = Msg.ToString
                lblPCDMISMessageBox.ForeColor = Color.Black

                If Me.InvokeRequired Then

                    Invoke(Sub() ObjektTimerMsgBoxUpdate.Start())
                Else
                    ObjektTimerMsgBoxUpdate.Start()

                End If

            End If

        Catch ex As Exception

            DebugdateiSchreibenUndSchliessen(ex.StackTrace)

        End Try


    End Sub

    ''' <summary>
    ''' Switches to single runs, and changes nothing while WirdGemessen is True. Menus are set for
    ''' list handling, the rows of the single-job grid are reset to white, the title is rebuilt and
    ''' any ForTestReleasedList.ini is deleted.
    ''' </summary>
    Public Sub Register_0()

        Try
            If APPSetting.WirdGemessen = False Then

                APPSetting.Lauftyp = "Einfachlauf"

                ProgrammStartenMenu.Visible = True

                ListeMenu.Visible = True
                NeuMenue.Visible = True
                ListeLadenMenu.Visible = True
                ListeSpeichernMenu.Visible = True
                ImportMenu.Visible = True
                StartargumentlisteEinrichtenMenu.Visible = True


                MessauftragMenu.Visible = False

                Call GridBreiteSetzen()



                ' Clears any row highlighting left in the grid; an empty grid skips the loop
                ' because RowCount - 1 is -1.
                For index = 0 To dgvMessauftragEinzell.RowCount - 1 Step 1

                    dgvMessauftragEinzell.Rows.Item(index).DefaultCellStyle.BackColor = Color.White

                Next


                Call HauptleisteAnzeige()


                ' Deletes ForTestReleasedList.ini from the all-users settings folder; Register_1,
                ' Register_2 and the offsets handler delete the same file.
                If System.IO.File.Exists(APPSetting.FolderAlleUserEinstellungen & "ForTestReleasedList.ini") = True Then
                    Kill(APPSetting.FolderAlleUserEinstellungen & "ForTestReleasedList.ini")
                End If

            End If


        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)

        End Try

    End Sub

    ''' <summary>
    ''' Switches to multiple runs when nothing is being measured. StartMitListeMehrfachlauf chooses
    ''' between the single-job grid and the list grid, and the radio buttons and menus follow that
    ''' choice.
    ''' </summary>
    Public Sub Register_1()
        Try

            If APPSetting.WirdGemessen = False Then

                APPSetting.Lauftyp = "Mehrfachlauf"
                StartArt = "Manual-Multiple"


                OeffnenMenu.Visible = True
                SpeichernMenu.Visible = True
                NeuMenu.Visible = True


                If APPSetting.StartMitListeMehrfachlauf = True Then
                    ListeMenu.Visible = True
                Else
                    ListeMenu.Visible = False
                End If


                NeuMenue.Visible = True
                ListeLadenMenu.Visible = True
                ListeSpeichernMenu.Visible = True
                ImportMenu.Visible = False
                StartargumentlisteEinrichtenMenu.Visible = True


                If APPSetting.StartMitListeMehrfachlauf = True Then
                    MessauftragMenu.Visible = False
                Else
                    MessauftragMenu.Visible = True
                End If

                ProgrammStartenMenu.Visible = False
                ' The radio buttons and the grids are set as complementary pairs from one Boolean,
                ' so exactly one view is checked and visible.
                rbt_AnsichtListe.Checked = Not APPSetting.StartMitListeMehrfachlauf
                rbt_AnsichtListen.Checked = APPSetting.StartMitListeMehrfachlauf
                dgvMessauftragMehrfachlauf.Visible = Not APPSetting.StartMitListeMehrfachlauf
                dgvMessauftragListen.Visible = APPSetting.StartMitListeMehrfachlauf


                Call GridBreiteSetzen()

                ' When APP_WindowState is False, the width is changed by one and back, which
                ' raises the form's resize handling without a net size change.
                Select Case APPSetting.APP_WindowState
                    Case False
                        Me.Width = Me.Width + 1
                        Me.Width = Me.Width - 1
                End Select


                Call HauptleisteAnzeige()

                If System.IO.File.Exists(APPSetting.FolderAlleUserEinstellungen & "ForTestReleasedList.ini") Then
                    Kill(APPSetting.FolderAlleUserEinstellungen & "ForTestReleasedList.ini")
                End If


            End If


        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)

        End Try
    End Sub

    ''' <summary>
    ''' Switches to pallet runs when nothing is being measured. It hides both tables, clears the
    ''' selected program and part picture, disables the pallet start button, and empties the run
    ''' variables and both pallet grids before values are set again.
    ''' </summary>
    Public Sub Register_2()
        Try

            If APPSetting.WirdGemessen = False Then

                APPSetting.Lauftyp = "Palettenlauf"
                StartArt = "Manual-Pallet"


                OeffnenMenu.Visible = False
                SpeichernMenu.Visible = False
                NeuMenu.Visible = False


                If APPSetting.StartMitListePalettenlauf = True Then
                    ListeMenu.Visible = True
                Else
                    ListeMenu.Visible = False
                End If


                NeuMenue.Visible = True
                ListeLadenMenu.Visible = True
                ListeSpeichernMenu.Visible = True
                ImportMenu.Visible = False
                StartargumentlisteEinrichtenMenu.Visible = True


                If APPSetting.StartMitListePalettenlauf = True Then
                    MessauftragMenu.Visible = False
                Else
                    MessauftragMenu.Visible = False
                End If


                grb_BereicheTabelle.Visible = False
                grb_VariablenTabelle.Visible = False


                pic_Teil.Image = Nothing
                lbl_AusgewaehltesProgramm.Text = "..."
                but_Palettenprogramm_Start.Enabled = False


                rbtAnsichtProgrammeinstellungen.Checked = Not APPSetting.StartMitListePalettenlauf
                rbtAuflistungPalettenlauf.Checked = APPSetting.StartMitListePalettenlauf


                dgvMessauftragListenPalettenlauf.Visible = APPSetting.StartMitListePalettenlauf

                ' ReDim to (-1, -1) leaves an empty two-dimensional array with Length 0, which the
                ' offsets TextChanged handler treats as having no run variables.
                ReDim LaufvariablenPalettenlauf(-1, -1)
                dgvMessauftragPalettenlaufBereiche.RowCount = 0
                dgvMessauftragPalettenlaufVariablenShow.RowCount = 0

                pic_Teil.Image = Nothing


                Call EingabemoeglichkeitParameterPalettenlauf(False)
                Call WerteFuerPalettenlaufSetzen()

                Call GridBreiteSetzen()


                Call HauptleisteAnzeige()

                If System.IO.File.Exists(APPSetting.FolderAlleUserEinstellungen & "ForTestReleasedList.ini") Then
                    Kill(APPSetting.FolderAlleUserEinstellungen & "ForTestReleasedList.ini")
                End If

            End If


        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)

        End Try

    End Sub


#Region "Spannplatz pro Einzellauf"


    ''' <summary>
    ''' Validates the number of offsets in clamp direction, then clears the pallet run variables.
    ''' Once the application is open, it also recomputes the part count and updates either the
    ''' fixture assignment grid or its ini file.
    ''' </summary>
    Private Sub tbx_SpannplatzRichtungAnzahlDerVersaetze_TextChanged(sender As Object, e As System.EventArgs) Handles tbx_SpannplatzRichtungAnzahlDerVersaetze.TextChanged

        Try
            ' When run variables exist and WennPrueffungAus is set, this one change is skipped and
            ' the flag is consumed; with no run variables the flag stays set.
            If LaufvariablenPalettenlauf IsNot Nothing Then

                If LaufvariablenPalettenlauf.Length > 0 Then

                    If WennPrueffungAus = True Then
                        WennPrueffungAus = False
                        Exit Sub
                    End If


                End If

            End If

            With tbx_SpannplatzRichtungAnzahlDerVersaetze

                ' Non-numeric input becomes 1. Assigning Text raises TextChanged again, so
                ' validation continues in that nested call and this call exits.
                If IsNumeric(.Text) = False Then
                    .Text = 1
                    Exit Sub 'Ohne untenstehende If Abfrage wird die Sub aufgerufen. Hoffentlich klappt's trotzdem?
                End If

                Call TextDurchsuchen(tbx_SpannplatzRichtungAnzahlDerVersaetze)

                ' CLng rounds to the nearest integer, with halves going to even, so '2.5' fails
                ' the comparison and becomes 2 while '3.5' becomes 4; the new text re-enters this
                ' handler.
                If CLng(.Text) \ 1 <> CDbl(.Text) Then
                    .Text = CLng(.Text) \ 1
                    Exit Sub
                End If

                ' A count of 0 is replaced by 1, which re-enters the handler; a count of 1 hides
                ' the offset box, and larger counts show it.
                Select Case CInt(sender.text)

                    Case 0
                        tbx_SpannplatzRichtungAnzahlDerVersaetze.Text = 1
                    Case 1
                        tbx_SpannplatzRichtungOffset.Visible = False
                    Case Else
                        tbx_SpannplatzRichtungOffset.Visible = True
                End Select

                .Refresh()

            End With

            ' Every change that passes validation discards the computed run variables.
            ReDim LaufvariablenPalettenlauf(-1, -1)


            If APPSetting.APP_Open = True Then

                ' The part count is columns times rows minus the current run plus one, using the
                ' old current run before it is reset to 1. Example: 4 columns, 3 rows and run 5
                ' give 4*3-5+1 = 8.
                tbx_AnzahlDerTeile.Text = CDbl(tbx_SpannplatzRichtungAnzahlDerVersaetze.Text) * CDbl(tbx_ReihenRichtungAnzahlDerVersaetze.Text) - CDbl(tbx_AktuellerLauf.Text) + 1 'AnzahlTeile

                tbx_AktuellerLauf.Text = 1
                APPSetting.SpannplatzRichtungAnzahlDerVersaetze = tbx_SpannplatzRichtungAnzahlDerVersaetze.Text

                tbx_SpannplatzRichtungAnzahlDerVersaetze.Focus()

                With dgvFictureAssignment

                    ' A visible assignment grid is rebuilt while hidden: the test ini is deleted
                    ' and the settings are recreated with 'New'. A hidden grid only has
                    ' ColumnCount updated in the existing ini.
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
                            IniWrite("Settings", "ColumnCount", tbx_SpannplatzRichtungAnzahlDerVersaetze.Text, APPSetting.FolderAlleUserEinstellungen & "ForTestReleasedList.ini")
                        End If

                    End If

                End With


                Exit Sub


            End If


        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)

        End Try


    End Sub




#End Region

#Region "Tooltip"

    ''' <summary>
    ''' While measuring, forces the tab back to the one matching Lauftyp (0 single, 1 multiple, 2
    ''' pallet); tab 3 is never redirected here. When not measuring, the pallet configuration is
    ''' hidden instead.
    ''' </summary>
    Private Sub RegisterKarten_Selected(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlEventArgs) Handles RegisterKarten.Selected

        Try

            If APPSetting.WirdGemessen = True Then

                Select Case APPSetting.Lauftyp

                    Case "Einfachlauf"
                        Select Case RegisterKarten.SelectedIndex
                            Case 1, 2
                                ' SelectTab raises Selected again; in that call the index already
                                ' matches, so nothing further changes.
                                RegisterKarten.SelectTab(0)
                        End Select

                    Case "Mehrfachlauf"

                        Select Case RegisterKarten.SelectedIndex
                            Case 0, 2
                                RegisterKarten.SelectTab(1)
                        End Select

                    Case "Palettenlauf"
                        Select Case RegisterKarten.SelectedIndex
                            Case 0, 1
                                RegisterKarten.SelectTab(2)
                        End Select

                End Select

            Else
                ConfigPalletNotVisible()
            End If

            ' Shows the tooltip with no text on butConfigPallet each time a tab is selected.
            myToolTip.Show(Nothing, butConfigPallet)

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try

    End Sub

#End Region

#Region "Gridgröße anpassen - Register wechseln"

    ''' <summary>
    ''' Runs only after APP_Open and maps the tab index to Register_0, Register_1 or Register_2. Tab
    ''' 3 is sent back to the run type's tab when the remote panel is disabled and nothing is being
    ''' measured.
    ''' </summary>
    Private Sub RegisterMenu_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RegisterKarten.SelectedIndexChanged

        Try

            If APPSetting.APP_Open = True Then
                Select Case RegisterKarten.SelectedIndex
                    Case 0
                        Register_0()
                    Case 1
                        Register_1()

                    Case 2
                        Register_2()

                    Case 3
                        If APPSetting.RemotePanelEnabled = False Then
                            If APPSetting.WirdGemessen = False Then
                                Select Case APPSetting.Lauftyp
                                    Case "Einfachlauf"
                                        ' SelectTab raises SelectedIndexChanged again, so the
                                        ' matching Register_ method runs in that nested call.
                                        RegisterKarten.SelectTab(0)
                                    Case "Mehrfachlauf"
                                        RegisterKarten.SelectTab(1)
                                    Case "Palettenlauf"
                                        RegisterKarten.SelectTab(2)
                                End Select
                            End If
                        End If

                End Select
                ' Column widths are recalculated on every tab change, even after a Register_
                ' method has already called GridBreiteSetzen.
                GridBreiteSetzen()


                ' Only the status text depends on WirdGemessen; the background colors are reset on
                ' every tab change.
                If APPSetting.WirdGemessen = False Then StatusText.Text = WartenAufMessauftrag
                StatusText.BackColor = BackColor
                tooStatus.BackColor = BackColor

            End If

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

#End Region

	''' <summary>
	''' Appends one line to PP.log in the all-users settings folder when LogDateiSchreiben is on.
	''' The line holds the date, time, StartArt, the user name from StringErgaenzen, curInfo and
	''' PCDMISVersion in parentheses.
	''' </summary>
	Public Sub LogProrammSchreiben(ByVal curInfo As String)

		Dim LogZeile As String

		Try
			If APPSetting.LogDateiSchreiben = True Then
				Dim Benutzer As String = StringErgaenzen(BenutzerName, 20)

				LogZeile = ""

				' For 'Manual-Filestart', 'Barcode Reader', 'Manual-Singles' and
				' 'Manual-Multiple', the label plus gap is 18 characters, so the user name starts
				' at the same column. Any other StartArt leaves LogZeile empty, and an empty line
				' is appended.
				Select Case StartArt
					Case "Manual-Filestart"
						LogZeile = Today & "  " & TimeOfDay & "  " & StartArt & "  " & Benutzer & curInfo & " (" & PCDMISVersion & ")"
					Case "Barcode Reader"
						LogZeile = Today & "  " & TimeOfDay & "  " & StartArt & "    " & Benutzer & curInfo & " (" & PCDMISVersion & ")"
					Case "Manual-Singles"
						LogZeile = Today & "  " & TimeOfDay & "  " & StartArt & "    " & Benutzer & curInfo & " (" & PCDMISVersion & ")"
					Case "Manual-Multiple"
						LogZeile = Today & "  " & TimeOfDay & "  " & StartArt & "   " & Benutzer & curInfo & " (" & PCDMISVersion & ")"
					Case "Manual-Pallet"
						LogZeile = Today & "  " & TimeOfDay & "  " & StartArt & "   " & Benutzer & curInfo & " (" & PCDMISVersion & ")"
				End Select

				' File number 1 is opened in Append mode, which creates PP.log if it is missing.
				' If number 1 is already open elsewhere, FileOpen raises an error and it goes to
				' the debug file.
				FileOpen(1, (APPSetting.FolderAlleUserEinstellungen & "PP.log"), OpenMode.Append)
				PrintLine(1, LogZeile)
				FileClose(1)
			End If
		Catch ex As Exception
			DebugdateiSchreibenUndSchliessen(ex.StackTrace)
		End Try
	End Sub

End Class
