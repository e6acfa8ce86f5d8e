' Shows the picture stored for the current row of the single, list or pallet-run grid on FrmHaupt
' and hides FrmHaupt while the picture is up. Load works out which buttons to show and whether the
' form closes on its own after the display time. A one-shot 20 ms timer then lines the buttons up
' and sets FormIsLoaded; clicks on the picture are ignored until that flag is set. Closing happens
' through Weiter, Abbrechen, a key press, a picture click or the display timer. Each path sets the
' shared flags APPSetting.BCFrei, StartPictureShowed and ProgrammVerzeichnis in its own way.
' FormClosing then releases the picture, restores FrmHaupt and runs the configured add-ons.
Imports System.Threading

Public Class FrmBildanzeige

    Private newThread As Thread

    ''' <summary>
    ''' Stays False from the start of Load until the button layout in TimerLocateControls_Tick has
    ''' finished; Pic_Anzeige_Click does nothing while it is False.
    ''' </summary>
    Private FormIsLoaded As Boolean
    ''' <summary>
    ''' A System.Timers.Timer, so Elapsed is raised on a thread-pool thread, not the UI thread; the
    ''' handler therefore checks InvokeRequired before touching controls. Load creates a new
    ''' instance on each showing.
    ''' </summary>
    Private WithEvents TimerLocateControls As Timers.Timer

    ' FORMLOAD
    Private Sub FrmBildanzeige_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Reset so that a click arriving during Load cannot close the form before the buttons
            ' are placed.
            FormIsLoaded = False

            ' Vorrichtungsansicht bei Einzelanzeige erst einblenden, wenn die Methode den Button so vorgesehen hat.
            Dim BCohneBestEinfachStart As Boolean = APPSetting.BestaetigungBeiPPStartMitBCOhneBestaetigungEinfachlauf
            Dim ManOhneBestEinfachStart As Boolean = APPSetting.BestaetigungBeiPPStartManuellOhneBestaetigungEinfachlauf
            Dim BCohneBestPalettenStart As Boolean = APPSetting.BestaetigungBeiPPStartMitBCOhneBestaetigungPalettenlauf
            Dim ManOhneBestPalettenStart As Boolean = APPSetting.BestaetigungBeiPPStartManuellOhneBestaetigungPalettenlauf


            ' Captions come from the language table, so the tab comparisons below also follow the
            ' active language.
            Text = Languege.Bildanzeige(1)
            but_Abbrechen.Text = Languege.Bildanzeige(2)
            but_Weiter.Text = Languege.Bildanzeige(3)
            butZurVorrichtungsansichtGehen.Text = Languege.Bildanzeige(4)

            Dim MitBestaetigung As Boolean

            ' The case is chosen by comparing the selected tab's caption with the language strings
            ' for tabs 1, 2 and 17. A tab that matches none leaves the buttons in their designer
            ' state, loads no picture and arms no timer.
            Select Case FrmHaupt.RegisterKarten.TabPages.Item(FrmHaupt.RegisterKarten.SelectedIndex).Text
                Case Languege.Registerkarten(1)
                    Select Case APPSetting.StartMitBarCodeActiv
                        Case True
                            ' When PicWithRMClick is True, button visibility is left as designed
                            ' and only BCFrei and the picture are handled; FormClosing resets the
                            ' flag.
                            If PicWithRMClick = False Then
                                Me.but_Weiter.Visible = BCohneBestEinfachStart
                                Me.but_Abbrechen.Visible = BCohneBestEinfachStart
                                Me.butZurVorrichtungsansichtGehen.Visible = False
                            End If
                            ' Without confirmation nothing else will set BCFrei, so it is set here
                            ' straight away.
                            If BCohneBestEinfachStart = False Then
                                APPSetting.BCFrei = True
                            End If
                        Case False
                            If PicWithRMClick = False Then
                                Me.but_Weiter.Visible = ManOhneBestEinfachStart
                                Me.but_Abbrechen.Visible = ManOhneBestEinfachStart
                                Me.butZurVorrichtungsansichtGehen.Visible = False
                            End If

                            If ManOhneBestEinfachStart = False Then
                                APPSetting.BCFrei = True
                            End If
                    End Select

                    ' intX selects the grid row. If the stored path does not exist the picture box
                    ' stays empty and no error is raised. FormClosing disposes the loaded image
                    ' again.
                    With FrmHaupt.dgvMessauftragEinzell
                        If System.IO.File.Exists(.Rows(intX).Cells("BildPfad_Einzell").Value) = True Then
                            Me.pic_Anzeige.Image = Image.FromFile(.Rows(intX).Cells("BildPfad_Einzell").Value)
                        End If
                    End With

                ' Unlike tabs 1 and 17, this case uses only the barcode Mehrfachlauf setting,
                ' whatever StartMitBarCodeActiv says. The Vorrichtungsansicht button is always
                ' hidden here.
                Case Languege.Registerkarten(2)
                    If PicWithRMClick = False Then
                        Me.but_Weiter.Visible = APPSetting.BestaetigungBeiPPStartMitBCOhneBestaetigungMehrfachlauf
                        Me.but_Abbrechen.Visible = APPSetting.BestaetigungBeiPPStartMitBCOhneBestaetigungMehrfachlauf
                        Me.butZurVorrichtungsansichtGehen.Visible = False
                    End If

                    If APPSetting.BestaetigungBeiPPStartMitBCOhneBestaetigungMehrfachlauf = False Then
                        APPSetting.BCFrei = True
                    End If

                    With FrmHaupt.dgvMessauftragListen
                        If System.IO.File.Exists(.Rows(intX).Cells("BildPfad_Liste").Value) = True Then
                            Me.pic_Anzeige.Image = Image.FromFile(.Rows(intX).Cells("BildPfad_Liste").Value)
                        End If
                    End With

                ' Pallet run is the only case where butZurVorrichtungsansichtGehen can become
                ' visible, together with Weiter and Abbrechen.
                Case Languege.Registerkarten(17)
                    Select Case APPSetting.StartMitBarCodeActiv
                        Case True
                            If PicWithRMClick = False Then
                                Me.but_Weiter.Visible = BCohneBestPalettenStart
                                Me.but_Abbrechen.Visible = BCohneBestPalettenStart
                                Me.butZurVorrichtungsansichtGehen.Visible = BCohneBestPalettenStart
                            End If

                            If BCohneBestPalettenStart = False Then
                                APPSetting.BCFrei = True
                            End If
                        Case False
                            If PicWithRMClick = False Then
                                Me.but_Weiter.Visible = ManOhneBestPalettenStart
                                Me.but_Abbrechen.Visible = ManOhneBestPalettenStart
                                Me.butZurVorrichtungsansichtGehen.Visible = ManOhneBestPalettenStart
                            End If

                            If ManOhneBestPalettenStart = False Then
                                APPSetting.BCFrei = True
                            End If
                    End Select

                    With FrmHaupt.dgvMessauftragListenPalettenlauf
                        If System.IO.File.Exists(.Rows(intX).Cells("BildPfad_Liste").Value) = True Then
                            Me.pic_Anzeige.Image = Image.FromFile(.Rows(intX).Cells("BildPfad_Liste").Value)
                        End If
                    End With
            End Select

            ' Cleared again in FormClosing, so each showing starts with buttons allowed.
            KeineSchaltflaechen = False

            ' Second pass over the same tab: it decides whether to arm the auto-close timer, using
            ' the same settings as the visibility pass above. Nothing is armed when PicWithRMClick
            ' is True.
            Select Case FrmHaupt.RegisterKarten.TabPages.Item(FrmHaupt.RegisterKarten.SelectedIndex).Text
                Case Languege.Registerkarten(1)
                    If PicWithRMClick = False Then
                        Select Case APPSetting.StartMitBarCodeActiv
                            Case True
                                MitBestaetigung = BCohneBestEinfachStart
                            Case False
                                MitBestaetigung = ManOhneBestEinfachStart
                        End Select

                        ' Soll nach Anzeigedauer das Form geschlossen werden? Wenn ja Timer zur Zeitdauer der Anzeige starten.
                        If MitBestaetigung = False Then
                            ' The setting is in seconds and the interval in milliseconds; for
                            ' example, 4 becomes 4000 ms.
                            Me.Invoke(Sub()
                                          Me.TimerFormSchliessenUndMessungStarten.Interval = APPSetting.AnzeigeDauerBarcodeStart * 1000
                                      End Sub)
                            ' Enabled is set after Interval, so the first tick already uses the
                            ' configured display time.
                            Me.TimerFormSchliessenUndMessungStarten.Enabled = True
                        End If
                    End If

                Case Languege.Registerkarten(2)
                    If PicWithRMClick = False Then
                        If APPSetting.BestaetigungBeiPPStartMitBCOhneBestaetigungMehrfachlauf = False Then
                            ' Soll nach Anzeigedauer das Form geschlossen werden? Wenn ja Timer zur Zeitdauer der Anzeige starten.
                            Me.Invoke(Sub()
                                          Me.TimerFormSchliessenUndMessungStarten.Interval = APPSetting.AnzeigeDauerBarcodeStart * 1000
                                      End Sub)
                            ' Tab 2 arms the timer on the Mehrfachlauf setting alone, with no
                            ' MitBestaetigung step.
                            Me.TimerFormSchliessenUndMessungStarten.Enabled = True
                        End If
                    End If
                Case Languege.Registerkarten(17)
                    If PicWithRMClick = False Then
                        Select Case APPSetting.StartMitBarCodeActiv
                            Case True
                                MitBestaetigung = BCohneBestPalettenStart
                            Case False
                                MitBestaetigung = ManOhneBestPalettenStart
                        End Select


                        If MitBestaetigung = False Then
                            ' Soll nach Anzeigedauer das Form geschlossen werden? Wenn ja Timer zur Zeitdauer der Anzeige starten.
                            Me.Invoke(Sub()
                                          Me.TimerFormSchliessenUndMessungStarten.Interval = APPSetting.AnzeigeDauerBarcodeStart * 1000
                                      End Sub)
                            ' The tick handler closes the form and, with barcode start, starts the
                            ' measurement, just as Weiter would.
                            Me.TimerFormSchliessenUndMessungStarten.Enabled = True
                        End If
                    End If
            End Select

            ' Versteckung der Form erst zum Schluss sonst blinkt es kurz auch wenn nur die Form angezeigt wird.
            FrmHaupt.Hide()

            ' Positionierung der Buttons auf dem Form für jede Anzeigeart neu.
            TimerLocateControls = New Timers.Timer With {.Interval = 20}
            TimerLocateControls.Start()

        Catch ex As Exception
            ' Any failure in Load is logged with its stack trace only; the form stays open in
            ' whatever state was reached.
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try

    End Sub

    ' TIMER LOCATE CONTROLS TICK
    Private Sub TimerLocateControls_Tick(sender As Object, e As EventArgs) Handles TimerLocateControls.Elapsed
        Try
            ' Stopping first makes the timer fire once; without it the layout would repeat every
            ' 20 ms.
            TimerLocateControls.Stop()

            ' POSITION von Form Controls neu festlegen
            If Me.InvokeRequired = True Then
                Me.Invoke(Sub()
                              With but_Abbrechen
                                  With butZurVorrichtungsansichtGehen
                                      ' Inside the nested With blocks, .Visible, .Size and
                                      ' .Location refer to butZurVorrichtungsansichtGehen, the
                                      ' innermost With.
                                      Select Case .Visible
                                          Case True
                                              ' Buttons are placed right to left from but_Weiter,
                                              ' each separated by twice the margin plus twice the
                                              ' border. Example: Weiter X 800, width 150, margin
                                              ' 3, border 1 gives 800-150-6-2 = 642. Abbrechen
                                              ' with width 150 then lands at 642-150-6-2 = 484.
                                              .Location = New Point(but_Weiter.Location.X - .Size.Width - butZurVorrichtungsansichtGehen.Margin.Right * 2 - butZurVorrichtungsansichtGehen.FlatAppearance.BorderSize * 2, butZurVorrichtungsansichtGehen.Location.Y)
                                              but_Abbrechen.Location = New Point(butZurVorrichtungsansichtGehen.Location.X - but_Abbrechen.Size.Width - but_Abbrechen.Margin.Right * 2 - but_Abbrechen.FlatAppearance.BorderSize * 2, but_Abbrechen.Location.Y)
                                          Case False
                                              ' Without the middle button, Abbrechen moves up
                                              ' directly next to Weiter.
                                              but_Abbrechen.Location = New Point(but_Weiter.Location.X - but_Abbrechen.Size.Width - but_Abbrechen.Margin.Right * 2 - but_Abbrechen.FlatAppearance.BorderSize * 2, but_Abbrechen.Location.Y)
                                      End Select
                                  End With
                              End With

                              ' Focus on Weiter lets Enter confirm even before the key handlers
                              ' run.
                              but_Weiter.Focus()
                              Me.Refresh()

                              ' Set last, inside the marshalled call, so picture clicks are
                              ' accepted only once the layout is visible.
                              FormIsLoaded = True

                          End Sub)
            Else

                With but_Abbrechen
                    With butZurVorrichtungsansichtGehen
                        Select Case .Visible
                            Case True
                                .Location = New Point(but_Weiter.Location.X - .Size.Width - butZurVorrichtungsansichtGehen.Margin.Right * 2 - butZurVorrichtungsansichtGehen.FlatAppearance.BorderSize * 2, butZurVorrichtungsansichtGehen.Location.Y)
                                but_Abbrechen.Location = New Point(butZurVorrichtungsansichtGehen.Location.X - but_Abbrechen.Size.Width - but_Abbrechen.Margin.Right * 2 - but_Abbrechen.FlatAppearance.BorderSize * 2, but_Abbrechen.Location.Y)
                            Case False
                                but_Abbrechen.Location = New Point(but_Weiter.Location.X - but_Abbrechen.Size.Width - but_Abbrechen.Margin.Right * 2 - but_Abbrechen.FlatAppearance.BorderSize * 2, but_Abbrechen.Location.Y)
                        End Select
                    End With
                End With

                but_Weiter.Focus()
                Me.Refresh()
                FormIsLoaded = True
            End If

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Same right-to-left layout as the timer handler, but it leaves FormIsLoaded unchanged and
    ''' ignores any exception.
    ''' </summary>
    Private Sub LocateControls()
        Try
            ' POSITION von Form Controls neu festlegen
            If Me.InvokeRequired = True Then
                Me.Invoke(Sub()
                              With but_Abbrechen
                                  With butZurVorrichtungsansichtGehen
                                      Select Case .Visible
                                          Case True
                                              .Location = New Point(but_Weiter.Location.X - .Size.Width - butZurVorrichtungsansichtGehen.Margin.Right * 2 - butZurVorrichtungsansichtGehen.FlatAppearance.BorderSize * 2, butZurVorrichtungsansichtGehen.Location.Y)
                                              but_Abbrechen.Location = New Point(butZurVorrichtungsansichtGehen.Location.X - but_Abbrechen.Size.Width - but_Abbrechen.Margin.Right * 2 - but_Abbrechen.FlatAppearance.BorderSize * 2, but_Abbrechen.Location.Y)
                                          Case False
                                              but_Abbrechen.Location = New Point(but_Weiter.Location.X - but_Abbrechen.Size.Width - but_Abbrechen.Margin.Right * 2 - but_Abbrechen.FlatAppearance.BorderSize * 2, but_Abbrechen.Location.Y)
                                      End Select
                                  End With
                              End With

                              but_Weiter.Focus()
                              Me.Refresh()
                          End Sub)
            Else
                With but_Abbrechen
                    With butZurVorrichtungsansichtGehen
                        Select Case .Visible
                            Case True
                                .Location = New Point(but_Weiter.Location.X - .Size.Width - butZurVorrichtungsansichtGehen.Margin.Right * 2 - butZurVorrichtungsansichtGehen.FlatAppearance.BorderSize * 2, butZurVorrichtungsansichtGehen.Location.Y)
                                but_Abbrechen.Location = New Point(butZurVorrichtungsansichtGehen.Location.X - but_Abbrechen.Size.Width - but_Abbrechen.Margin.Right * 2 - but_Abbrechen.FlatAppearance.BorderSize * 2, but_Abbrechen.Location.Y)
                            Case False
                                but_Abbrechen.Location = New Point(but_Weiter.Location.X - but_Abbrechen.Size.Width - but_Abbrechen.Margin.Right * 2 - but_Abbrechen.FlatAppearance.BorderSize * 2, but_Abbrechen.Location.Y)
                        End Select
                    End With
                End With

                but_Weiter.Focus()
                Me.Refresh()
            End If

        Catch
        End Try
    End Sub

    ' CLICK AUF BILDSCHIRM
    Private Sub Pic_Anzeige_Click(sender As Object, e As EventArgs) Handles pic_Anzeige.Click
        Try
            ' Wurde das Form geladen?
            If FormIsLoaded = True Then

                ' Barcode TextBox nehmen um den Fokus auf die BCTextBox zu setzen obwohl das Form noch vor der Barcodeerfassung im Vordergrund ist.
                SetBarCodeFocus()

            End If

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ' TASTENEINGABE
    Private Sub Me_KeyPress(sender As Object, e As Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Try
            ' Enter confirms through Weiter's click handler. Any other character closes the form
            ' as an abort through SetBarCodeFocus, so a scanned code goes to FrmHaupt's barcode
            ' box.
            Select Case e.KeyChar
                Case ChrW(Keys.Enter)
                    but_Weiter.PerformClick()
                Case Else
                    ' Barcode TextBox nehmen um den Fokus auf die BCTextBox zu setzen obwohl das Form noch vor der Barcodeerfassung im Vordergrund ist.
                    SetBarCodeFocus()

            End Select

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    Private Sub FrmBildanzeige_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        Try
            ' Same mapping as Me_KeyPress, but by key code, so keys without a character, such as
            ' arrow keys, also close the form.
            Select Case e.KeyCode
                Case Keys.Enter
                    but_Weiter.PerformClick()
                Case Else
                    ' Barcode TextBox nehmen um den Fokus auf die BCTextBox zu setzen obwohl das Form noch vor der Barcodeerfassung im Vordergrund ist.
                    SetBarCodeFocus()
            End Select
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ' BARCODE Textbox focusieren wieder den Buffer für den Barcode in GlobaleVariablen frei geben und Form schliessen
    Private Sub SetBarCodeFocus()
        Try
            ' Clearing ProgrammVerzeichnis and BCFrei makes this close count as an abort, unlike
            ' Weiter, which sets BCFrei True.
            ProgrammVerzeichnis = ""
            APPSetting.BCFrei = False
            ' Siehe ähnlicher Code in der Sub FrmBildanzeige_FormClosing
            ' BarcodeTextbox auf FrmHaupt ansteuern und die Taskaktivität wieder dorthin lenken.
            If FrmHaupt.InvokeRequired Then
                ' Close runs FormClosing, which shows FrmHaupt again; only after that is the
                ' barcode box cleared and focused, so focus lands on a visible form.
                FrmHaupt.Invoke(Sub()
                                    Me.Close()
                                    If APPSetting.StartMitBarCodeActiv = True Then
                                        FrmHaupt.tbxBarkodeStart.Text = ""
                                        FrmHaupt.tbxBarkodeStart.Focus()
                                    End If

                                End Sub)
            Else
                Me.Close()
                If APPSetting.StartMitBarCodeActiv = True Then
                    FrmHaupt.tbxBarkodeStart.Text = ""
                    FrmHaupt.tbxBarkodeStart.Focus()
                End If
            End If

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ' NACH ABLAUF DER ANZEIGEDAUER
    Private Sub TimerFormSchliessenUndMessungStarten_Tick(sender As Object, e As EventArgs) Handles TimerFormSchliessenUndMessungStarten.Tick
        Try
            ' Disabled first so the display time fires only once.
            TimerFormSchliessenUndMessungStarten.Enabled = False
            If APPSetting.StartMitBarCodeActiv = True Then
                ' Wenn der Barcode automatisch die BTNweiter Aktion auslösen soll. Start eines Timers, damit der Ablauf
                ' außerhalb des aktuellen Threads passiert und nicht die Kontrolle über zentrale Methoden verliert.
                FrmHaupt.TimerBCMessung.Start()
            End If
            ' Close comes after the measurement timer is started; the measurement itself runs
            ' later on FrmHaupt's timer, not inside this handler.
            Me.Close()

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    Private Sub ButZurVorrichtungsansichtGehen_Click(sender As Object, e As EventArgs) Handles butZurVorrichtungsansichtGehen.Click
        Try
            ' Abbrechen runs first: it clears BCFrei and ProgrammVerzeichnis, may switch
            ' FrmHaupt's view and closes this form. The settings view is opened afterwards.
            but_Abbrechen.PerformClick()

            ' Trigger zum weiterarbeiten.
            If APPSetting.StartMitBarCodeActiv = False Then
                ' StartPictureShowed is set only for manual start with the pallet-run confirmation
                ' setting on; with barcode start it keeps its current value.
                If APPSetting.BestaetigungBeiPPStartManuellOhneBestaetigungPalettenlauf = True Then
                    StartPictureShowed = True
                End If
            End If

            With FrmHaupt.rbtAnsichtProgrammeinstellungen
                ' Setting Checked on a radio button that is already checked raises no
                ' CheckedChanged, so in that case the view routine is called directly.
                If .Checked = False Then
                    .Checked = True
                Else
                    FrmHaupt.AnsichtProgrammeinstellungen(True)
                End If
            End With

            ' Hides the picture-assignment grid and lets FrmHaupt decide which pallet controls to
            ' show in the settings view.
            FrmHaupt.dgvFictureAssignment.Visible = False
            FrmHaupt.ConfigPalletVisibleOrNotVisible()

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub


    Private Sub FrmBildanzeige_DoubleClick(sender As Object, e As EventArgs) Handles Me.DoubleClick
        Try
            ' Double-click switches between a borderless, maximized, topmost window and a sizable
            ' one. The sizable branch leaves WindowState and TopMost as they were.
            Select Case FormBorderStyle
                Case FormBorderStyle.None
                    FormBorderStyle = FormBorderStyle.Sizable
                    StartPosition = FormStartPosition.Manual
                    MaximizeBox = True
                    MinimizeBox = True
                Case Else
                    FormBorderStyle = FormBorderStyle.None
                    StartPosition = FormStartPosition.CenterScreen
                    WindowState = FormWindowState.Maximized
                    TopMost = True
                    MaximizeBox = False
                    MinimizeBox = False
            End Select

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    Private Sub But_Weiter_Click(sender As Object, e As EventArgs) Handles but_Weiter.Click
        Try
            ' BCFrei True and StartPictureShowed False mark the start as confirmed, the opposite
            ' of Abbrechen and SetBarCodeFocus.
            APPSetting.BCFrei = True
            StartPictureShowed = False
            Me.Close()
            ' With manual start, closing is all that happens here; the measurement is not started
            ' from this form.
            If APPSetting.StartMitBarCodeActiv = True Then
                ' Wenn der Barcode automatisch die BTNweiter Aktion auslösen soll. Start eines Timers, damit der Ablauf
                ' außerhalb des aktuellen Threads passiert und nicht die Kontrolle über zentrale Methoden verliert.
                FrmHaupt.TimerBCMessung.Start()
            End If

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)

        End Try
    End Sub

    Private Sub But_Abbrechen_Click(sender As Object, e As EventArgs) Handles but_Abbrechen.Click
        Try
            ' Clearing BCFrei and ProgrammVerzeichnis stops a pending barcode start from going
            ' ahead.
            APPSetting.BCFrei = False
            ProgrammVerzeichnis = ""

            ' This uses the numeric tab index (1 and 2), unlike Load, which matches tab captions;
            ' any other index only closes the form. Example: index 2 with OriginAfterAbortPallet
            ' and StartMitListePalettenlauf both True selects the pallet-run list view.
            Select Case FrmHaupt.RegisterKarten.SelectedIndex
                Case 1
                    If APPSetting.OriginAfterAbortMulti = True Then
                        Select Case APPSetting.StartMitListeMehrfachlauf
                            Case True
                                FrmHaupt.rbt_AnsichtListen.Checked = True
                            Case False
                                FrmHaupt.rbt_AnsichtListe.Checked = True
                        End Select
                    End If
                Case 2
                    If APPSetting.OriginAfterAbortPallet = True Then
                        Select Case APPSetting.StartMitListePalettenlauf
                            Case True
                                FrmHaupt.rbtAuflistungPalettenlauf.Checked = True
                            Case False
                                FrmHaupt.rbtAnsichtProgrammeinstellungen.Checked = True
                        End Select
                    End If
            End Select

            Me.Close()

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)

        End Try
    End Sub

    ''' <summary>
    ''' Runs on every way of closing, so it restores FrmHaupt and shared flags that Load changed.
    ''' </summary>
    Private Sub FrmBildanzeige_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        Try

            ' Das geladene Bild freigeben, damit die Bilddatei nicht gesperrt bleibt.
            If pic_Anzeige.Image IsNot Nothing Then
                ' The image is detached from the picture box before it is disposed, so the box
                ' never paints a disposed image.
                Dim AltesBild As Image = pic_Anzeige.Image
                pic_Anzeige.Image = Nothing
                AltesBild.Dispose()
            End If

            ' Reset so the next showing does not inherit a right-click display or a no-buttons
            ' mode.
            PicWithRMClick = False
            KeineSchaltflaechen = False

            ' Close can be reached from the marshalled calls above, so FrmHaupt is updated on the
            ' right thread here too.
            If Me.InvokeRequired = True Then
                Me.Invoke(Sub()

                              With FrmHaupt
                                  ' Undoes FrmHaupt.Hide() from Load and brings the main window
                                  ' back to the front.
                                  .Show()
                                  .BringToFront()
                                  .Refresh()
                              End With

                              ' AAP Nach schliessen des Form mit BildAnzeige für RM oder parametrierte Buttons
                              Dim AddOnStatus As Boolean = RunAddOns(APPSetting.UseAddOns.UseAddOnAfterClosingOfPictureForm.Use, APPSetting.UseAddOns.UseAddOnAfterClosingOfPictureForm.ListOfUsedMethod, Languege.KommentareFuerMSGBOX(96), "After closing of picture form")

                              ' The barcode box is always emptied, but it gets focus only when
                              ' barcode start is active.
                              FrmHaupt.tbxBarkodeStart.Text = ""
                              If APPSetting.StartMitBarCodeActiv = True Then
                                  FrmHaupt.tbxBarkodeStart.Focus()
                              End If
                          End Sub)
            Else

                With FrmHaupt
                    .Show()
                    .BringToFront()
                    .Refresh()
                End With

                ' AAP Nach schliessen des Form mit BildAnzeige für RM oder parametrierte Buttons
                Dim AddOnStatus As Boolean = RunAddOns(APPSetting.UseAddOns.UseAddOnAfterClosingOfPictureForm.Use, APPSetting.UseAddOns.UseAddOnAfterClosingOfPictureForm.ListOfUsedMethod, Languege.KommentareFuerMSGBOX(96), "After closing of picture form")

                FrmHaupt.tbxBarkodeStart.Text = ""
                If APPSetting.StartMitBarCodeActiv = True Then
                    FrmHaupt.tbxBarkodeStart.Focus()
                End If

            End If

        Catch ex As Exception
            ' Errors while closing are logged only; the close itself is not cancelled.
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

End Class
