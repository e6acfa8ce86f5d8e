' Starts measurement programs from a scanned barcode, performs the one-time window setup after the
' splash screen, and handles the fixture-place grid of the pallet run. When TimerBCProgrammStart
' ticks, it stops itself and calls ProgramStartViaBarcode. That method runs the configured
' add-ons, then chooses its path by the caption of the selected tab: it matches the barcode
' against the single-run or pallet-run grid, or loads a list for the list overview. It then starts
' measuring directly or through the image form. Shared state links the steps: ProgrammVerzeichnis
' holds the chosen program path, PPIn and StartRowSingleType hold the matched row, and
' tbxBarkodeStart holds the scanned text, which is cleared on most paths. Starttimer_Tick restores
' the window's size, position and state within the screen limits, and the remaining handlers
' toggle, select and label fixture places.
Imports Engine

Partial Public Class FrmHaupt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Die Verzögerung nach dem Einscannen ist abgelaufen: einmal starten, was zum Barcode gehört.
    ''' </summary>
    Private Sub BCProgrammStart_Tick(sender As Object, e As EventArgs) Handles TimerBCProgrammStart.Tick
        Try
            ' The timer is stopped before the start so that each expiry triggers at most one
            ' program start, even when the start shows message boxes or takes longer than the
            ' interval.
            TimerBCProgrammStart.Enabled = False
            ProgramStartViaBarcode()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    Private Sub ProgramStartViaBarcode()
        Try
            ' Nothing is started while another program is still open; in that case only MRNotFound
            ' is reset below.
            If AlleProgrammeGeschlossen() Then
                ' The path is cleared first, so a later empty value means that no grid row matched
                ' the barcode.
                ProgrammVerzeichnis = ""
                ' AddOns ausführen die ausgeführt werden sollen in dem Moment wenn die Daten aus dem Programm eingelesen worden
                StartArt = "Barcode Reader"
                ' AddOnIsRunning is true only for the duration of the add-on call that runs right
                ' after the barcode data arrives.
                AddOnIsRunning = True
                RunAddOns(APPSetting.UseAddOns.UseAddOnAfterReceivedDataFromBarCodeReaderForTextBox.Use, APPSetting.UseAddOns.UseAddOnAfterReceivedDataFromBarCodeReaderForTextBox.ListOfUsedMethod,
                          Languege.KommentareFuerMSGBOX(97), "After received data from barcode reader for the text box")
                AddOnIsRunning = False
                ' The branch is chosen by the visible tab caption compared with the localized
                ' names in Languege.Registerkarten, so the captions must match those entries
                ' exactly.
                Select Case RegisterKarten.TabPages(RegisterKarten.SelectedIndex).Text

                    Case Languege.Registerkarten(1) 'Einzellauf
                        ' Every row gets the default background again; a row shown in the blocked
                        ' colour keeps that foreground colour, and all other rows are reset to the
                        ' free colour.
                        For Zeile As Integer = 0 To dgvMessauftragEinzell.RowCount - 1
                            dgvMessauftragEinzell.Rows(Zeile).DefaultCellStyle.BackColor = Color.FromArgb(31, 56, 63)
                            If dgvMessauftragEinzell.Rows(Zeile).DefaultCellStyle.ForeColor = APPSetting.FarbeGesperrt Then
                            Else
                                dgvMessauftragEinzell.Rows(Zeile).DefaultCellStyle.ForeColor = APPSetting.FarbeFrei
                            End If
                        Next

                        Dim BarcodeZeichen = MyStartBarcodeString()
                        ' With the fixed-program option off, the barcode selects the row; with it
                        ' on, the scanned text is ignored and the configured program file is
                        ' started.
                        If Not APPSetting.NachEinscannenImmerEinProgrammStartenEinfachlauf Then
                            Select Case True
                                Case Not IsNothing(BarcodeZeichen) And Not BarcodeZeichen = ""
                                    Dim ProgrammFound = False
                                    ' The search stops before the last grid row, which is never
                                    ' compared; the first row whose Barcode_Einzell cell equals
                                    ' the scanned text wins, so duplicate barcodes resolve to the
                                    ' topmost row.
                                    For i As Integer = 0 To dgvMessauftragEinzell.RowCount - 2
                                        If dgvMessauftragEinzell.Rows(i).Cells("Barcode_Einzell").Value = BarcodeZeichen Then
                                            ' The program path is the row's folder cell
                                            ' concatenated directly with its program cell, so the
                                            ' folder value must already end with a separator.
                                            ProgrammVerzeichnis = dgvMessauftragEinzell.Rows(i).Cells("Pfad_Einzell").Value & dgvMessauftragEinzell.Rows(i).Cells("Programm_Einzell").Value
                                            tbxBarkodeStart.Text = ""
                                            PPIn = i
                                            ProgrammFound = True
                                            StartRowSingleType = PPIn
                                            Exit For
                                        End If
                                    Next
                                    If ProgrammFound Then
                                        ' A matched row shown in the blocked colour stops the
                                        ' start here; this Return also skips the MRNotFound reset
                                        ' at the end.
                                        If dgvMessauftragEinzell.Rows(PPIn).DefaultCellStyle.ForeColor = APPSetting.FarbeGesperrt Then
                                            InfoProgrammWurdeGesperrt()
                                            tbxBarkodeStart.Text = ""
                                            Return
                                        End If
                                    End If

                                    ' This check is reached only when no row matched, because a
                                    ' match always sets a path.
                                    If ProgrammVerzeichnis = "" Then InfoProgrammFuerBarCodeNichtEingerichtet(tbxBarkodeStart.Text) : tbxBarkodeStart.Text = "" : Exit Sub

                                    'Programm Auswahl und start  - Sollte die Bildanzeige Active sein und auch ausgewählt sein
                                    If APPSetting.BildBeiBCAnzeigen And APPSetting.AnzeigeDauerBarcodeStart >= 0 Then
                                        ' The current window state is saved before the image form
                                        ' or the measurement takes over the screen.
                                        APPSetting.curAPP_WindowState = WindowState
                                        If Not dgvMessauftragEinzell.Rows(PPIn).Cells("Programm_Einzell").Value = "" Then
                                            ' Disposing the default instance first makes Show open
                                            ' a newly created image form instead of reusing the
                                            ' previous one; intX carries the matched row index.
                                            FrmBildanzeige.Dispose()
                                            intX = PPIn
                                            FrmBildanzeige.Show()
                                        End If
                                    Else
                                        APPSetting.WirdGemessen = True
                                        MessungVorbereiten()
                                    End If

                                Case Else
                                    ' An empty text box gives no message; any other unmatched
                                    ' input is reported and then cleared.
                                    If tbxBarkodeStart.Text <> "" Then InfoProgrammFuerBarCodeNichtEingerichtet(tbxBarkodeStart.Text)
                                    tbxBarkodeStart.Text = ""

                            End Select
                        Else
                            If APPSetting.NachEinscannenImmerEinProgrammStartenEinfachlauf Then
                                ' The configured program is used only if its file exists;
                                ' otherwise the user is told, and nothing starts.
                                If IO.File.Exists(APPSetting.StartProgrammNameEinfachlauf) Then
                                    APPSetting.WirdGemessen = True
                                    tbxBarkodeStart.Text = ""
                                    ProgrammVerzeichnis = APPSetting.StartProgrammNameEinfachlauf
                                    APPSetting.curAPP_WindowState = WindowState
                                    MessungVorbereiten()
                                Else
                                    tbxBarkodeStart.Text = ""
                                    InfoProgrammNichtGefunden(APPSetting.StartProgrammNameEinfachlauf)
                                End If
                            End If
                        End If

                    Case Languege.Registerkarten(2) 'Listenübersicht
                        ' Outside the list view, or with an empty scan, the text box is just
                        ' cleared.
                        If rbt_AnsichtListen.Checked And tbxBarkodeStart.Text <> "" Then
                            ' Scans that arrive while the list box is being reset are ignored.
                            If Not ListeBoxWirdResetet = True Then

                                If MitBCListeWurdeGeladen() Then
                                    ' The multiple run starts only if the loaded list has more
                                    ' than one grid row and the no-confirmation option is off.
                                    If dgvMessauftragMehrfachlauf.RowCount > 1 Then
                                        If APPSetting.BestaetigungBeiPPStartMitBCOhneBestaetigungMehrfachlauf = False Then
                                            MehrfachlaufMessungStart()
                                        End If
                                    End If
                                End If
                            End If
                        Else
                            tbxBarkodeStart.Text = ""
                        End If

                    ' Pallet-run tab: same barcode lookup as the single run, but against the
                    ' pallet list grid and its _Liste columns.
                    Case Languege.Registerkarten(17)

                        Dim BarcodeZeichen = MyStartBarcodeString()

                        If Not APPSetting.NachEinscannenImmerEinProgrammStartenPalettenlauf Then

                            Select Case True
                                Case Not IsNothing(BarcodeZeichen) And Not BarcodeZeichen = ""
                                    Dim ProgrammFound = False
                                    ' As in the single run, the last grid row is excluded and the
                                    ' first match wins; the matched path is also shown in
                                    ' lbl_AusgewaehltesProgramm.
                                    For i As Integer = 0 To dgvMessauftragListenPalettenlauf.RowCount - 2
                                        If dgvMessauftragListenPalettenlauf.Rows(i).Cells("Barcode_Liste").Value = BarcodeZeichen Then
                                            ProgrammVerzeichnis = dgvMessauftragListenPalettenlauf.Rows(i).Cells("Pfad_Liste").Value & dgvMessauftragListenPalettenlauf.Rows(i).Cells("Programm_Liste").Value
                                            tbxBarkodeStart.Text = ""
                                            lbl_AusgewaehltesProgramm.Text = ProgrammVerzeichnis
                                            PPIn = i
                                            ProgrammFound = True
                                            StartRowSingleType = PPIn
                                            Exit For
                                        End If
                                    Next
                                    If ProgrammFound Then
                                        If dgvMessauftragListenPalettenlauf.Rows(PPIn).DefaultCellStyle.ForeColor = APPSetting.FarbeGesperrt Then
                                            InfoProgrammWurdeGesperrt()
                                            tbxBarkodeStart.Text = ""
                                            ' After a blocked program the text box gets focus
                                            ' again, so the next scan can be entered without a
                                            ' click.
                                            If APPSetting.StartMitBarCodeActiv Then tbxBarkodeStart.Focus()
                                            Return
                                        End If
                                    End If

                                    If ProgrammVerzeichnis = "" Then InfoProgrammFuerBarCodeNichtEingerichtet(tbxBarkodeStart.Text) : tbxBarkodeStart.Text = "" : Exit Sub

                                    With GesetzteParameterAmMessauftragStartPalettenlauf
                                        ' CInt throws on non-numeric text; "3" gives start place
                                        ' 3, while an empty box raises an exception that the outer
                                        ' Catch logs, and then no run starts.
                                        .StartPlatz = CInt(tbx_AktuellerLauf.Text)
                                        .AnzahlDerTeile = CInt(tbx_AnzahlDerTeile.Text)
                                    End With

                                    ' The matched program is loaded for the pallet before the
                                    ' image form or the run is started.
                                    ProgrammFuerPaletteAuswahl(ProgrammVerzeichnis)

                                    'Programm Auswahl und start  - Sollte die Bildanzeige Active sein und auch ausgewählt sein
                                    If APPSetting.BildBeiBCAnzeigen And APPSetting.AnzeigeDauerBarcodeStart >= 0 Then
                                        APPSetting.curAPP_WindowState = WindowState
                                        If Not dgvMessauftragListenPalettenlauf.Rows(PPIn).Cells("Programm_Liste").Value = "" Then
                                            FrmBildanzeige.Dispose()
                                            intX = PPIn
                                            FrmBildanzeige.Show()
                                        End If
                                    Else
                                        ' Before the run, the list grid and fixture grid are
                                        ' hidden and the view is switched to the program settings.
                                        dgvMessauftragListenPalettenlauf.Visible = False
                                        rbtAnsichtProgrammeinstellungen.Checked = True
                                        dgvFictureAssignment.Visible = False
                                        PalettenlaufStart()
                                    End If
                                Case Else
                                    If tbxBarkodeStart.Text <> "" Then InfoProgrammFuerBarCodeNichtEingerichtet(tbxBarkodeStart.Text)
                                    tbxBarkodeStart.Text = ""
                            End Select
                        Else ' Immer das selbe Programm starten

                            If APPSetting.NachEinscannenImmerEinProgrammStartenPalettenlauf Then
                                If IO.File.Exists(APPSetting.StartProgrammNamePalettenlauf) Then
                                    ' The run uses the program the label shows, so the configured
                                    ' program whose file was just checked is chosen there first.
                                    If lbl_AusgewaehltesProgramm.Text <> APPSetting.StartProgrammNamePalettenlauf Then ProgrammFuerPaletteAuswahl(APPSetting.StartProgrammNamePalettenlauf)
                                    ' The run path comes from the label, which the line above has
                                    ' just set to the configured program.
                                    ProgrammVerzeichnis = lbl_AusgewaehltesProgramm.Text
                                    dgvMessauftragListenPalettenlauf.Visible = False
                                    rbtAnsichtProgrammeinstellungen.Checked = True
                                    dgvFictureAssignment.Visible = False
                                    PalettenlaufStart()
                                    tbxBarkodeStart.Text = ""
                                Else
                                    tbxBarkodeStart.Text = ""
                                    InfoProgrammNichtGefunden(APPSetting.StartProgrammNamePalettenlauf)
                                End If
                            End If
                        End If
                End Select
            End If
            ' Reached after a normal pass, also when programs were still open, but not after the
            ' early Return or Exit Sub paths above.
            MRNotFound = False
        Catch Ex As Exception
            DebugdateiSchreibenUndSchliessen(Ex.StackTrace, True, True)
        End Try
    End Sub


    Private Sub But_Palettenprogramm_Auswahl_Click(sender As Object, e As EventArgs) Handles but_Palettenprogramm_Auswahl.Click
        Try
            ' When program selection is locked, the button does nothing.
            If APPSetting.ProgrammAuswahlSperren Then Exit Sub
            ' Nothing is passed instead of a path, unlike the barcode paths, which pass the
            ' matched program.
            ProgrammFuerPaletteAuswahl(Nothing)
            butStartPalletRun.Visible = ShowPlayButton()
            ' Changes to the fixture view only when the setting to do so after loading a program
            ' is on.
            If Not APPSetting.NachLadenVomProgrammZuVorrichtungWechseln Then : Exit Sub :Else : ShowFixstureView() : End If
        Catch Ex As Exception
            DebugdateiSchreibenUndSchliessen(Ex.StackTrace, True, True)
        End Try
    End Sub

    Private Sub Starttimer_Tick(sender As Object, e As EventArgs) Handles TimerStarttimer.Tick
        Try
            ' The timer is turned off first, so this setup runs once.
            TimerSetzen(TimerStarttimer, False)

            Splash.Close()
            Me.TopMost = APPSetting.APPImmerVorne
            Me.Visible = True
            ' The window is first maximized and then set to the stored state; any stored value
            ' other than the three listed opens it as Normal.
            Me.WindowState = FormWindowState.Maximized
            ' Any other stored value opens the window as Normal.
            Select Case APPSetting.APP_WindowState
                Case FormWindowState.Normal : Me.WindowState = FormWindowState.Normal
                Case FormWindowState.Minimized : Me.WindowState = FormWindowState.Minimized
                Case FormWindowState.Maximized : Me.WindowState = FormWindowState.Maximized
                Case Else : Me.WindowState = FormWindowState.Normal
            End Select


            ' If the default program folder is missing, the user is told and the local-copy option
            ' is turned off in APPSetting, so measurement does not depend on that folder.
            If APPSetting.MessungMitLokalerProgrammKopie Then
                If Not IO.Directory.Exists(APPSetting.ProgrammDefaultPath) Then
                    InfoPathDoesntExist(APPSetting.ProgrammDefaultPath, Languege.Einstellungen(34))
                    APPSetting.MessungMitLokalerProgrammKopie = False
                End If
            End If
            ' Likewise, a missing settings folder turns off the selectable settings path.
            If APPSetting.APPEinstellungenPfadWaehlbar Then
                If Not IO.Directory.Exists(APPSetting.FolderAlleEinstellungen) Then
                    InfoPathDoesntExist(APPSetting.FolderAlleEinstellungen, Languege.Einstellungen(32))
                    APPSetting.APPEinstellungenPfadWaehlbar = False
                End If
            End If
            Me.Refresh()
            tbx_AnzahlDerTeile.Text = PartsCount()
            ' With barcode start active, focus goes to the barcode box, so that a scanner's
            ' keystrokes land there.
            If APPSetting.StartMitBarCodeActiv Then tbxBarkodeStart.Focus()
            UserUndRechnerLesen()


            Dim maxBreite = MaxGroesse("Breite")
            Dim maxHoehe = MaxGroesse("Hoehe")
            ' Width and height are limited to the largest size MaxGroesse reports; with maxBreite
            ' 1920 and a stored width of 2500, the window is 1920 wide.
            If maxBreite >= APPSetting.APP_Width Then : Me.Width = APPSetting.APP_Width :Else : Me.Width = maxBreite : End If
            If maxHoehe >= APPSetting.APP_Height Then : Me.Height = APPSetting.APP_Height :Else : Me.Height = maxHoehe : End If

            Select Case APPSetting.APP_WindowState
                Case FormWindowState.Minimized
                    APPSetting.APP_Left = 0
                    APPSetting.APP_Top = 0
                Case Else
                    ' A stored left edge is kept only if at least 55 pixels of the window stay
                    ' visible on the left and it does not start past the maximum width; with Width
                    ' 1200, any value below -1145 falls back to 0.
                    If APPSetting.APP_Left < -Me.Width + 55 Or APPSetting.APP_Left > maxBreite Then APPSetting.APP_Left = 0
                    ' The top edge must lie between 0 and the maximum height, otherwise it is
                    ' reset to 0.
                    If APPSetting.APP_Top < 0 Or APPSetting.APP_Top > maxHoehe Then APPSetting.APP_Top = 0
            End Select
            Me.Left = APPSetting.APP_Left
            Me.Top = APPSetting.APP_Top

            Me.Show()
            ' After Show, the stored state is applied once more, so the window ends in the saved
            ' state after its bounds were set.
            Me.WindowState = APPSetting.APP_WindowState
            CopyAllFiles()

            ' The open flag is set only after the window is placed and the files are copied.
            APPSetting.APP_Open = True

            ' Image sizes are computed only for the grid of the tab that is selected at startup.
            Select Case RegisterKarten.TabPages(RegisterKarten.SelectedIndex).Text

                Case Languege.Registerkarten(1) 'Einzellauf
                    BildGroesseBerechnen(dgvMessauftragEinzell, eGridTabEinzellVon.Einzell)

                Case Languege.Registerkarten(2) 'Listenübersicht
                    BildGroesseBerechnen(dgvMessauftragListen, eGridTabEinzellVon.List)

                Case Languege.Registerkarten(17) 'Palettenlauf
                    BildGroesseBerechnen(dgvMessauftragListenPalettenlauf, eGridTabEinzellVon.ListPall)

            End Select


            GridBreiteHoeheSetzen()


        Catch Ex As Exception
            DebugdateiSchreibenUndSchliessen(Ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Toggles a fixture place between free and blocked, both in the grid image and in
    ''' ForTestReleasedList.ini under section ReleaseStatus.
    ''' </summary>
    Private Function MarkUnMarkCell(ByVal Row As Integer, ByVal Col As Integer) As Boolean
        Dim result As Boolean = True


        Try

            Dim UserTestZugriff As New UserAccessRights(APPSetting.FolderAlleUserEinstellungen)
            ' Nothing changes unless the user settings folder grants FileWrite, so the picture and
            ' the ini file never get out of step because a write was refused.
            If UserTestZugriff.DirectoryPermissionsExist(APPSetting.FolderAlleUserEinstellungen, APPSetting.FolderAlleUserEinstellungen, "FileWrite") Then
                ' A place that is not yet measured becomes free and is stored as True; a measured
                ' place becomes blocked and is stored as False, keyed by curPlace.
                If Not MyMeasurePlace(Row, Col) Then
                    SetPictureInFictureBox(Row, Col, "FreeForMeasure")
                    IniWrite("ReleaseStatus", CStr(curPlace), CStr(True), APPSetting.FolderAlleUserEinstellungen & "ForTestReleasedList.ini")
                ElseIf MyMeasurePlace(Row, Col) = True Then
                    SetPictureInFictureBox(Row, Col, "BlockedForMeasure")
                    IniWrite("ReleaseStatus", CStr(curPlace), CStr(False), APPSetting.FolderAlleUserEinstellungen & "ForTestReleasedList.ini")
                End If
            End If


        Catch Ex As Exception
            DebugdateiSchreibenUndSchliessen(Ex.StackTrace, True, True)
        End Try

    End Function

    Private Sub RegisterKarten_KeyDown(sender As Object, e As KeyEventArgs) Handles RegisterKarten.KeyDown
        Try
            ' Ctrl starts a multi-selection only on the pallet list tab while the fixture grid is
            ' visible; the CTRLPresed guard keeps repeated key-down events from clearing the start
            ' and end positions again.
            If RegisterKarten.SelectedIndex = eTabindexPalettlauf.Listenansicht And Not PressMultiselection.CTRLPresed And dgvFictureAssignment.Visible And e.KeyCode = Keys.ControlKey Then
                PressMultiselection.CTRLPresed = True
                ' -1 marks that no start or end place has been chosen yet.
                PressMultiselection.StartPos = -1
                PressMultiselection.EndPos = -1
            End If
        Catch Ex As Exception
            DebugdateiSchreibenUndSchliessen(Ex.StackTrace, True, True)
        End Try
    End Sub

    Private Sub RegisterKarten_KeyUp(sender As Object, e As KeyEventArgs) Handles RegisterKarten.KeyUp
        Try
            ' Releasing Ctrl ends the multi-selection and clears both positions, so the next
            ' selection starts fresh.
            If RegisterKarten.SelectedIndex = eTabindexPalettlauf.Listenansicht And PressMultiselection.CTRLPresed And dgvFictureAssignment.Visible And e.KeyCode = Keys.ControlKey Then
                PressMultiselection.CTRLPresed = False
                PressMultiselection.StartPos = -1
                PressMultiselection.EndPos = -1
            End If
        Catch Ex As Exception
            DebugdateiSchreibenUndSchliessen(Ex.StackTrace, True, True)
        End Try
    End Sub

    Private Sub DgvFictureAssignment_CellMouseMove(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dgvFictureAssignment.CellMouseMove
        Try
            ' When clamping numbers are not drawn in the cells, the place number under the mouse
            ' is shown in the window title instead.
            If APPSetting.ShowClampingNumber = False Then
                Dim hti As DataGridView.HitTestInfo = Nothing
                Dim dgc As DataGridViewCell = Nothing

                Dim TargetGrid As DataGridView = sender
                ' Header cells report -1 for row or column and are ignored.
                If e.RowIndex > -1 And e.ColumnIndex > -1 Then
                    TargetGrid.SuspendLayout()
                    Dim CurPlaceString As String = MyMeasurePlaceNumber(e.RowIndex, e.ColumnIndex).ToString
                    Me.Text = NewTitle(System.Windows.Forms.Application.ProductName & "  Version " & System.Windows.Forms.Application.ProductVersion, "                    **********     " & CurPlaceString & "     **********                    ")
                    TargetGrid.ResumeLayout()
                End If
            End If

        Catch Ex As Exception
            DebugdateiSchreibenUndSchliessen(Ex.StackTrace, True, True)
        End Try
    End Sub

    Private Sub DgvFictureAssignment_CellMouseLeave(sender As Object, e As DataGridViewCellEventArgs) Handles dgvFictureAssignment.CellMouseLeave
        Try
            If Not APPSetting.ShowClampingNumber Then
                Dim TargetGrid As DataGridView = sender
                If e.RowIndex > -1 And e.ColumnIndex > -1 Then
                    TargetGrid.SuspendLayout()
                    ' Leaving a cell clears ProgrammVerzeichnis and restores the normal title.
                    ProgrammVerzeichnis = ""
                    Me.Text = System.Windows.Forms.Application.ProductName & "  " & AktuellerTitel(APPSetting.IsBETAVersion, True)
                    TargetGrid.ResumeLayout()
                End If
            End If


        Catch Ex As Exception
            DebugdateiSchreibenUndSchliessen(Ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Rewrites the Text of any control that has Text, SelectionStart and Focus: commas become
    ''' points and every minus sign is dropped; "-1,5" becomes "1.5".
    ''' </summary>
    Private Sub TextDurchsuchen(ByVal myObject As Object)
        Try
            Dim sBuffer As String
            sBuffer = ""
            With myObject
                ' Mid is 1-based, so n runs from 1 to the length; an empty text gives an empty
                ' result.
                For n = 1 To .Text.Length
                    If Mid(.Text, n, 1) = "," Then
                        sBuffer = sBuffer & "."
                    ElseIf Not Mid(.Text, n, 1) = "-" Then
                        sBuffer = sBuffer & Mid(.Text, n, 1)
                    End If
                Next n
                .Text = sBuffer
                ' The caret is put at the end of the cleaned text, and the control gets focus
                ' again, so typing continues after the last character.
                .SelectionStart = sBuffer.Length
                .Focus()
            End With

        Catch Ex As Exception
            DebugdateiSchreibenUndSchliessen(Ex.StackTrace, True, True)
        End Try

    End Sub

    Private Sub DgvFictureAssignment_VisibleChanged(sender As Object, e As EventArgs) Handles dgvFictureAssignment.VisibleChanged
        ' The select and deselect buttons are enabled only while the fixture grid is visible.
        BtSelectAllPlaces.Enabled = dgvFictureAssignment.Visible
        BtDeselectAllPlaces.Enabled = dgvFictureAssignment.Visible
    End Sub

    ''' <summary>
    ''' This handler has no Handles clause; it is attached and detached by the two button handlers
    ''' below.
    ''' </summary>
    Private Sub ChkAllPlaces_CheckedChanged(sender As Object, e As EventArgs)
        Dim chk As CheckBox = CType(sender, CheckBox)

        ChangeCheckedClampings(chk.Checked)
    End Sub

    Private Sub BtSelectAllPlaces_Click(sender As Object, e As EventArgs) Handles BtSelectAllPlaces.Click
        ' The handler is detached while the checkbox is set, so ChangeCheckedClampings runs once,
        ' from the explicit call below, and not a second time through the event.
        RemoveHandler ChkAllPlaces.CheckedChanged, AddressOf ChkAllPlaces_CheckedChanged
        ChkAllPlaces.Checked = True
        AddHandler ChkAllPlaces.CheckedChanged, AddressOf ChkAllPlaces_CheckedChanged

        ChangeCheckedClampings(True)
    End Sub

    Private Sub BtDeselectAllPlaces_Click(sender As Object, e As EventArgs) Handles BtDeselectAllPlaces.Click
        ' Same detach-set-reattach order as in BtSelectAllPlaces_Click, so that clearing all
        ' places is applied once.
        RemoveHandler ChkAllPlaces.CheckedChanged, AddressOf ChkAllPlaces_CheckedChanged
        ChkAllPlaces.Checked = False
        AddHandler ChkAllPlaces.CheckedChanged, AddressOf ChkAllPlaces_CheckedChanged

        ChangeCheckedClampings(False)
    End Sub



End Class
