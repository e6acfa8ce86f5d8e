' Code for the main form's barcode start option and its pallet run. ProgrammFuerPaletteAuswahl
' picks a .PRG program, loads its sibling .val and .cfg files into APPSetting and the form's
' controls, and resets the range table. The TimerLaufFreigabePalettenlauf tick handler uses
' APPSetting.MessungImPalettenlaufAngehalten, which the pause button toggles: while it is True the
' timer keeps restarting, and otherwise the tick either starts the next program or opens the setup
' dialog once. Clicks on the fixture grid turn cells into place numbers along a serpentine path
' and mark them, one at a time or as a Ctrl-selected range kept in PressMultiselection.
Imports System.IO
Imports System.Threading
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Timers
Imports System.Drawing.Printing
Imports PCDLRN

Partial Public Class frmHaupt
    Inherits System.Windows.Forms.Form

#Region "Barcode aktivieren"
    ''' <summary>
    ''' Moves keyboard focus to the barcode textbox, but only when no measurement is running. The
    ''' tab is chosen by comparing the selected tab's caption with localized names. The list tab and
    ''' the pallet-run tab first switch their radio button to the list or run view. Any error is
    ''' written to the debug file and not rethrown.
    ''' </summary>
    Private Sub BCAktivieren()
        Try
            If Not APPSetting.WirdGemessen Then
                Select Case RegisterKarten.TabPages(RegisterKarten.SelectedIndex).Text
                    Case Languege.Registerkarten(1)
                        tbxBarkodeStart.Focus()
                    Case Languege.Registerkarten(2)
                        rbt_AnsichtListen.Checked = True
                        ' Reads the radio button back after setting it, so focus only moves if it
                        ' really is checked.
                        If rbt_AnsichtListen.Checked Then
                            tbxBarkodeStart.Focus()
                        End If
                    Case Languege.Registerkarten(17)
                        rbtAuflistungPalettenlauf.Checked = True
                        If rbtAuflistungPalettenlauf.Checked Then
                            tbxBarkodeStart.Focus()
                        End If
                End Select
                ' Runs for every tab, including tabs with no matching case, as long as no
                ' measurement is running.
                Call AufProcessFocusSetzen(Me.Text)
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub
#End Region

#Region "Variablen"

#End Region

#Region "myMeasurePlaceNumber"

    ''' <summary>
    ''' Turns a grid cell into a 1-based place number by walking a serpentine path. The path starts
    ''' at the bottom row (RowCount-1) and goes up, running left to right in that row, right to left
    ''' in the next, and so on. Grid size comes from RowCount and ColumnCount in
    ''' ForTestReleasedList.ini, each defaulting to 1. Example with 2 rows and 3 columns: (1,0)=1,
    ''' (1,1)=2, (1,2)=3, (0,2)=4, (0,1)=5, (0,0)=6.
    ''' </summary>
    Private Function myMeasurePlaceNumber(Row As Integer, Col As Integer) As Integer
        Try

            Dim i_myMeasurePlaceNr As Integer = 0

            Dim i_MaxRow As Integer = CInt(IniRead("Settings", "RowCount", 1, APPSetting.FolderAlleUserEinstellungen & "ForTestReleasedList.ini"))


            Dim i_MaxCol As Integer = CInt(IniRead("Settings", "ColumnCount", 1, APPSetting.FolderAlleUserEinstellungen & "ForTestReleasedList.ini"))

            Dim strCount As String = "Plus"
            Dim iCount As Integer = -1 'Calculation of every Figureposition so that BildNr. (myMeasurePlaceNr) reprents the 
            'equivalent Real Position on Machine

            For iRow = i_MaxRow - 1 To 0 Step -1
                ' iCol only counts the cells in a row; the column compared with Col is iCount,
                ' which runs backwards in "Minus" rows.
                For iCol = 0 To i_MaxCol - 1

                    ' The place number goes up for every cell visited, no matter which way the row
                    ' is walked.
                    i_myMeasurePlaceNr += 1


                    Select Case strCount
                        Case "Plus"
                            iCount += 1
                        Case "Minus"
                            iCount -= 1
                    End Select
                    ' Returns at the first cell that matches, so the rest of the grid is not
                    ' walked.
                    If Row = iRow And Col = iCount Then
                        Return i_myMeasurePlaceNr

                    End If

                Next

                ' Flips the direction after each row. Starting iCount at MaxCol or -1 means the
                ' first step inside the row lands on MaxCol-1 or 0.
                Select Case strCount
                    Case "Plus"
                        strCount = "Minus"
                        iCount = i_MaxCol
                    Case "Minus"
                        strCount = "Plus"
                        iCount = -1
                End Select

            Next

        Catch ex As Exception

            DebugdateiSchreibenUndSchliessen(ex.StackTrace)

        End Try

        ' Reached when Row/Col is outside the grid or the ini values fail CInt. Places start at 1,
        ' so 0 means no place was found.
        Return 0

    End Function
#End Region

#Region "Kontroll-CheckBoxen mit Barcodes (Rechts oben im Hauptfenster)"

    ''' <summary>
    ''' When the application is open, the barcode choice only takes effect if access is granted, the
    ''' settings password is empty, or barcode is always selectable. Otherwise the locked-settings
    ''' notice is shown.
    ''' </summary>
    Private Sub cbx_MitBarcodeStarten_CheckedChanged(sender As Object, e As EventArgs) _
        Handles cbx_MitBarcodeStarten.CheckedChanged

        'mit Barcode starten
        Dim blnOk As Boolean = True

        Try
            If APPSetting.APP_Open = True Then
                Dim blnPWAbfrage As Boolean = Freigabe Or APPSetting.EinstellungenPasswort = "" Or
                                    APPSetting.BarCodeImmerWaehlbar
                ' Case blnOk is the same as Case True, because blnOk is always True; this pattern
                ' repeats in the methods below.
                Select Case blnPWAbfrage
                    Case False
                        InfoEinstellungenImGespaertenZustand()
                    Case blnOk
                        BarcodeAktivieren()

                End Select
            End If

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Applies the checkbox state: focus goes to the barcode textbox and the menu item turns
    ''' green-yellow, or focus goes back to the form and the item turns red. The state is then saved
    ''' to APPSetting.StartMitBarCodeActiv, and the textbox is visible only while barcode start is
    ''' active.
    ''' </summary>
    Public Sub BarcodeAktivieren()
        Dim blnOK As Boolean = True
        Try

            Select Case cbx_MitBarcodeStarten.Checked
                Case False
                    Focus()
                    MenueBarcodeFileReadingActivate.BackColor = Color.Red
                Case blnOK
                    tbxBarkodeStart.Focus()
                    MenueBarcodeFileReadingActivate.BackColor = Color.GreenYellow
            End Select

            APPSetting.StartMitBarCodeActiv = cbx_MitBarcodeStarten.Checked

            tbxBarkodeStart.Visible = APPSetting.StartMitBarCodeActiv

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Measuring software event for when its comment input dialog closes. It acts only once
    ''' IsAfterOnStartEvent is True. The input-field timer is stopped on the UI thread, using Invoke
    ''' when the event arrives on another thread. The remote panel buttons are then reset on
    ''' whichever thread raised the event.
    ''' </summary>
    Private Sub PCD_Events_OnCommentInputDialogClose(CommentInputDialog As CommentInputDialog, PushedBtnID As Integer) Handles PCD_Events.OnCommentInputDialogClose
        Try
            If IsAfterOnStartEvent = True Then
                If InvokeRequired Then
                    Invoke(Sub()
                               TimerEingabeFeldTimer.Stop()
                           End Sub)
                Else
                    TimerEingabeFeldTimer.Stop()
                End If

                Call RemotePanelButtonsDefaultValues()
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Stops the barcode-active timer, sets Pic back to 0 and restores the default menu bar image.
    ''' The work is marshalled to the UI thread when needed, so any thread may call it.
    ''' </summary>
    Private Sub SetTimerBarcodeActiviertFalse()
        Try
            If InvokeRequired Then
                Invoke(Sub()
                           TimerBarcodeActiviert.Stop()
                           Pic = 0
                           MenuLeiste.BackgroundImage = My.Resources.LeisteFarben1
                       End Sub)


            Else
                TimerBarcodeActiviert.Stop()
                Pic = 0
                MenuLeiste.BackgroundImage = My.Resources.LeisteFarben1
            End If

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Pallet-run release poll. The timer stops itself first so a slow tick can't overlap the next
    ''' one. While the run is paused, it only restarts itself and checks again on the next tick.
    ''' </summary>
    Private Sub TimerLaufFreigabePalettenlauf_Tick(sender As Object, e As EventArgs) _
        Handles TimerLaufFreigabePalettenlauf.Tick
        Dim blnOK As Boolean = True

        Try

            TimerLaufFreigabePalettenlauf.Stop()

            Select Case APPSetting.MessungImPalettenlaufAngehalten
                Case False

                    ' Saves the current grid row and the part position in that row before deciding
                    ' how to continue.
                    APPSetting.CurRow = GetRowNumber(dgvFictureAssignment)
                    APPSetting.PartNumberInRow = GetPartInRowRowNumber(dgvFictureAssignment)

                    Select Case APPSetting.FicturePlaceResetPalettenlauf
                        Case False
                            ' Without a fixture place reset, control passes to the program-end
                            ' timer and nothing starts here.
                            TimerSetzen(TimerProgrammEndePalettenlauf, True)
                        Case True

                            ' If no part program is loaded, opens one from ProgrammVerzeichnis on
                            ' "CMM1", then waits Zeit_ProgrammStart milliseconds so the program is
                            ' ready before its name is used.
                            If PCD.Part.Name = "" Then
                                PCD.Part = PCD.Parts.Open(ProgrammVerzeichnis, "CMM1")
                                System.Threading.Thread.Sleep(APPSetting.Zeit_ProgrammStart)
                            End If

                            ' The .cfg path is the program's full name with its last four
                            ' characters replaced, e.g. "C:\P\A.PRG" becomes "C:\P\A.cfg".
                            CFGDateiname = Strings.Left(PCD.Part.FullName, PCD.Part.FullName.Length - 4) & ".cfg"


                            ' The setup dialog opens only if three things are all True: the run
                            ' was handed over, the .cfg exists, and this is the first program. In
                            ' every other case the program starts directly. Non-short-circuit And
                            ' means the file check always runs.
                            Select Case APPSetting.UebergebenImPalettenlauf And IO.File.Exists(CFGDateiname) _
                                And PalettenLaufErstesProgramm
                                Case False
                                    Call WerteAnzeigen()
                                    ' Clearing the first-program flag on both branches means the
                                    ' dialog branch can't be taken again until the flag is set
                                    ' True once more.
                                    PalettenLaufErstesProgramm = False

                                    Call StarteinstellungenPalettenlauf()

                                    Call LaufTypUndBarcodeStringVariableschreiben()

                                    Call PalettenVariablenImProgrammErsetzen()

                                    ' The steps must run in this order: show values, apply pallet
                                    ' start settings, write run type and barcode variables,
                                    ' replace pallet variables in the program, then start it.
                                    Call ProgrammStart()
                                Case blnOK
                                    PalettenLaufErstesProgramm = False
                                    ' Modal, so the tick handler waits here until the dialog
                                    ' closes; the timer is not restarted on this path.
                                    frmVariablePalettenlaufEinrichten.ShowDialog()

                            End Select

                    End Select

                Case True
                    TimerLaufFreigabePalettenlauf.Start()
            End Select

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Toggles the pause flag that the release timer polls. The icon then shows the next action:
    ''' "Anhalten" while running, "Weiter" while paused. Any tooltip that is open is hidden first.
    ''' </summary>
    Private Sub butMessungImPalettenlaufAnhaltenFreigeben_Click(sender As Object, e As EventArgs) _
        Handles butMessungImPalettenlaufAnhaltenFreigeben.Click

        Dim blnOK As Boolean = True


        Try

            myToolTip.Show(Nothing, butMessungImPalettenlaufAnhaltenFreigeben, 10, -10)
            APPSetting.MessungImPalettenlaufAngehalten = Not APPSetting.MessungImPalettenlaufAngehalten
            Select Case APPSetting.MessungImPalettenlaufAngehalten
                Case False
                    butMessungImPalettenlaufAnhaltenFreigeben.BackgroundImage = My.Resources.Anhalten
                Case blnOK
                    butMessungImPalettenlaufAnhaltenFreigeben.BackgroundImage = My.Resources.Weiter
            End Select
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Clears the tooltip, then shows a localized hint that matches the current pause state: entry
    ''' 44 while running, entry 43 while paused.
    ''' </summary>
    Private Sub butMessungImPalettenlaufAnhaltenFreigeben_MouseHover(sender As Object, e As EventArgs) _
        Handles butMessungImPalettenlaufAnhaltenFreigeben.MouseHover

        Dim blnOK As Boolean = True

        Try
            myToolTip.Show(Nothing, butMessungImPalettenlaufAnhaltenFreigeben, 10, -10)
            Select Case APPSetting.MessungImPalettenlaufAngehalten
                Case False
                    myToolTip.Show(Languege.Registerkarten(44), butMessungImPalettenlaufAnhaltenFreigeben, 10, -10)
                Case blnOK
                    myToolTip.Show(Languege.Registerkarten(43), butMessungImPalettenlaufAnhaltenFreigeben, 10, -10)

            End Select
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Showing a Nothing text hides the hover tooltip when the mouse leaves the button.
    ''' </summary>
    Private Sub butMessungImPalettenlaufAnhaltenFreigeben_MouseLeave(sender As Object, e As EventArgs) _
        Handles butMessungImPalettenlaufAnhaltenFreigeben.MouseLeave
        Try
            myToolTip.Show(Nothing, butMessungImPalettenlaufAnhaltenFreigeben, 10, -10)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Declared WithEvents so the Handles clauses above can bind the click, hover and leave
    ''' handlers to this button.
    ''' </summary>
    Friend WithEvents butMessungImPalettenlaufAnhaltenFreigeben As System.Windows.Forms.Button

    ''' <summary>
    ''' Copies the pallet offset settings from APPSetting into the form's labels and textboxes. It
    ''' is called after they have been loaded from a .val file, so the form shows the loaded values.
    ''' </summary>
    Public Sub WerteFuerPalettenlaufSetzen()
        Try
            Lbl_SpannplatzRichtung.Text = APPSetting.SpannplatzRichtung
            Lbl_ReihenRichtung.Text = APPSetting.ReihenRichtung
            tbx_SpannplatzRichtungAnzahlDerVersaetze.Text = APPSetting.SpannplatzRichtungAnzahlDerVersaetze
            tbx_ReihenRichtungAnzahlDerVersaetze.Text = APPSetting.ReihenRichtungAnzahlDerVersaetze
            tbx_SpannplatzRichtungOffset.Text = APPSetting.SpannplatzRichtungOffset
            tbx_ReihenRichtungOffset.Text = APPSetting.ReihenRichtungOffset
            tbx_StartOffsetX.Text = APPSetting.StartOffsetX
            tbx_StartOffsetY.Text = APPSetting.StartOffsetY
            tbx_StartOffsetZ.Text = APPSetting.StartOffsetZ
            tbx_AktuellerLauf.Text = APPSetting.AktuellerLaufPalette
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the pallet offset settings and the alignment file name to the "File settings pallet"
    ''' section of the given file. The key names must match those read in
    ''' LetzteEingabenPalettenlaufEinstellungenLaden, or saved values won't load back.
    ''' </summary>
    Private Sub LetzteEingabenPalettenlaufEinstellungenSpeichern(ByVal curFilename)
        Try
            IniWrite("File settings pallet", "Fixture direction", APPSetting.SpannplatzRichtung, curFilename)
            IniWrite("File settings pallet", "Row direction", APPSetting.ReihenRichtung, curFilename)
            IniWrite("File settings pallet", "Fixture direction counter", APPSetting.SpannplatzRichtungAnzahlDerVersaetze, curFilename)
            IniWrite("File settings pallet", "Row direction counter", APPSetting.ReihenRichtungAnzahlDerVersaetze, curFilename)
            IniWrite("File settings pallet", "Offset fixture direction", APPSetting.SpannplatzRichtungOffset, curFilename)
            IniWrite("File settings pallet", "Offset fixture row direction", APPSetting.ReihenRichtungOffset, curFilename)
            IniWrite("File settings pallet", "Start offset X", APPSetting.StartOffsetX, curFilename)
            IniWrite("File settings pallet", "Start offset Y", APPSetting.StartOffsetY, curFilename)
            IniWrite("File settings pallet", "Start offset Z", APPSetting.StartOffsetZ, curFilename)
            IniWrite("File settings pallet", "ID fixture Alignment file", WKSFileFuerPalettenVersatz, curFilename)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Reads back the keys that the save method writes. Each read uses the current value as its
    ''' default, so a missing key leaves that setting unchanged.
    ''' </summary>
    Private Sub LetzteEingabenPalettenlaufEinstellungenLaden(ByVal curFilename)
        Try
            APPSetting.SpannplatzRichtung = IniRead("File settings pallet", "Fixture direction", APPSetting.SpannplatzRichtung, curFilename)
            APPSetting.ReihenRichtung = IniRead("File settings pallet", "Row direction", APPSetting.ReihenRichtung, curFilename)
            APPSetting.SpannplatzRichtungAnzahlDerVersaetze = IniRead("File settings pallet", "Fixture direction counter", APPSetting.SpannplatzRichtungAnzahlDerVersaetze, curFilename)
            APPSetting.ReihenRichtungAnzahlDerVersaetze = IniRead("File settings pallet", "Row direction counter", APPSetting.ReihenRichtungAnzahlDerVersaetze, curFilename)
            APPSetting.SpannplatzRichtungOffset = IniRead("File settings pallet", "Offset fixture direction", APPSetting.SpannplatzRichtungOffset, curFilename)
            APPSetting.ReihenRichtungOffset = IniRead("File settings pallet", "Offset fixture row direction", APPSetting.ReihenRichtungOffset, curFilename)
            APPSetting.StartOffsetX = IniRead("File settings pallet", "Start offset X", APPSetting.StartOffsetX, curFilename)
            APPSetting.StartOffsetY = IniRead("File settings pallet", "Start offset Y", APPSetting.StartOffsetY, curFilename)
            APPSetting.StartOffsetZ = IniRead("File settings pallet", "Start offset Z", APPSetting.StartOffsetZ, curFilename)
            WKSFileFuerPalettenVersatz = IniRead("File settings pallet", "ID fixture Alignment file", WKSFuerPalettenVersatz, curFilename)
            ' The alignment ID is taken from the alignment file name that was just read, and the
            ' combo box selection follows from it.
            WKSFuerPalettenVersatz = AusrichtungIDAusDatei(WKSFileFuerPalettenVersatz)
            ' With no alignment ID, the first entry of the alignment list is selected and the
            ' method ends.
            Select Case WKSFuerPalettenVersatz
                Case ""
                    cbx_ListeDerExtAusrichtungen.SelectedIndex = 0
                    Exit Sub
            End Select
            Select Case WKSFileFuerPalettenVersatz
                Case "", Nothing
                    cbx_ListeDerExtAusrichtungen.SelectedIndex = 0
                    Exit Sub
                Case Else
                    ' Matches the file name against the combo items without regard to case. If no
                    ' item matches, the current selection stays as it is.
                    For index = 0 To cbx_ListeDerExtAusrichtungen.Items.Count - 1
                        If cbx_ListeDerExtAusrichtungen.Items(index).ToString.ToLower = WKSFileFuerPalettenVersatz.ToLower Then
                            cbx_ListeDerExtAusrichtungen.SelectedIndex = index
                            Exit For
                        End If
                    Next
            End Select
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    'Paletenlauf
    Public Sub ProgrammFuerPaletteAuswahl(Optional ByVal PartProgramID As String = Nothing)
        ' Chooses the program for a pallet run. With no PartProgramID a .PRG open dialog is shown;
        ' otherwise the given ID is shown as the selected program. The released-list ini is
        ' deleted up front, so grid sizes read from it fall back to their defaults until it is
        ' written again. Run variables are cleared to an empty two-dimensional array, and both
        ' check grids are reformatted before anything is loaded.
        Try

            If System.IO.File.Exists(APPSetting.FolderAlleUserEinstellungen & "ForTestReleasedList.ini") Then Kill(APPSetting.FolderAlleUserEinstellungen & "ForTestReleasedList.ini")
            Dim ausdruckCFGVoll As String = ""

            grb_BereicheTabelle.Visible = False
            grb_VariablenTabelle.Visible = False
            pic_Teil.Image = Nothing
            ReDim LaufvariablenPalettenlauf(-1, -1)
            GridPalettenlaufChkBereichFormatieren()
            GridPalettenlaufChkVariablenFormatieren()

            If IsNothing(PartProgramID) Then
                With MessauftragEinrichten
                    .Filter = Languege.SpeichernLadenMenu(3).ToString & "  (*.PRG)|*.PRG|All files|*.*"
                    .FileName = ""
                    .InitialDirectory = PfadPalettenlaufStarten
                    .Multiselect = False

                    Dim result As DialogResult = .ShowDialog
                    If result = Windows.Forms.DialogResult.OK Then

                        Auswahl = .FileName
                        lbl_AusgewaehltesProgramm.Text = Auswahl
                        Dim names() As String
                        names = Split(Auswahl, "\")
                        ' The start folder is the path with its last "\" segment removed, e.g.
                        ' "C:\P\A.PRG" gives "C:\P\", so the next dialog opens there.
                        PfadPalettenlaufStarten = Microsoft.VisualBasic.Left(Auswahl, Len(Auswahl) - Len(names(names.Length - 1)))

                        EingabemoeglichkeitParameterPalettenlauf(True)
                        ShowFictureSettings()
                    Else
                        ' On cancel, "..." marks that nothing is selected. The tables and picture
                        ' are cleared, input is disabled and the ini is deleted again.
                        lbl_AusgewaehltesProgramm.Text = "..."
                        dgvMessauftragPalettenlaufBereiche.RowCount = 0
                        dgvMessauftragPalettenlaufVariablenShow.RowCount = 0
                        pic_Teil.Image = Nothing
                        EingabemoeglichkeitParameterPalettenlauf(False)
                        If System.IO.File.Exists(APPSetting.FolderAlleUserEinstellungen & "ForTestReleasedList.ini") Then Kill(APPSetting.FolderAlleUserEinstellungen & "ForTestReleasedList.ini")
                    End If
                End With
            Else
                lbl_AusgewaehltesProgramm.Text = PartProgramID
                Dim names() As String
                names = Split(Auswahl, "\")
                ' This branch takes the folder from the current Auswahl, not from PartProgramID.
                PfadPalettenlaufStarten = Microsoft.VisualBasic.Left(Auswahl, Len(Auswahl) - Len(names(names.Length - 1)))
                EingabemoeglichkeitParameterPalettenlauf(True)
                ShowFictureSettings()

            End If


            If lbl_AusgewaehltesProgramm.Text <> "..." Then
                ' Drops the last three characters and appends "cfg", e.g. "C:\P\A.PRG" becomes
                ' "C:\P\A.cfg". The .val path below drops four characters and appends ".val".
                ausdruckCFGVoll = Microsoft.VisualBasic.Left(lbl_AusgewaehltesProgramm.Text, lbl_AusgewaehltesProgramm.Text.Length - 3) & "cfg"
                With lbl_AusgewaehltesProgramm
                    ' The .val file supplies both the run data and the pallet offsets. The form is
                    ' filled from it and the current run is reset to 1.
                    If System.IO.File.Exists(Microsoft.VisualBasic.Left(.Text, .Text.Length - 4) & ".val") Then
                        ValDateiLesen(Microsoft.VisualBasic.Left(.Text, .Text.Length - 4) & ".val", APPSetting.Lauftyp)
                        LetzteEingabenPalettenlaufEinstellungenLaden(Microsoft.VisualBasic.Left(.Text, .Text.Length - 4) & ".val")
                        WerteFuerPalettenlaufSetzen()
                        tbx_AktuellerLauf.Text = 1
                    End If
                End With

                If System.IO.File.Exists(ausdruckCFGVoll) Then
                    CfgDateiLesen(ausdruckCFGVoll)
                    ' Shows the part picture when the run was not handed over; otherwise the
                    ' entries are drawn instead.
                    Select Case APPSetting.UebergebenImPalettenlauf
                        Case False
                            If System.IO.File.Exists(PP_Bild) Then

                                pic_Teil.Image = Image.FromFile(PP_Bild)
                            Else
                                pic_Teil.Image = Nothing
                            End If

                            PalettenLaufRegister.Refresh()

                        Case True
                            EintraegeDarstellen()
                    End Select
                    ' Applies the saved range choices to the checkbox column. Rows beyond the end
                    ' of GesetztBereiche keep their current value.
                    With dgvMessauftragPalettenlaufBereiche
                        For i = 0 To .RowCount - 1
                            If i <= GesetztBereiche.Count - 1 Then
                                .Rows(i).Cells("BereicheWahl").Value = CBool(GesetztBereiche(i))
                            End If

                        Next
                    End With
                End If
            Else
                ' Reached only when no program is selected ("...").
                ConfigPalletVisibleOrNotVisible()
            End If


            dgvFictureAssignment.Refresh()
        Catch Ex As Exception
            DebugdateiSchreibenUndSchliessen(Ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' e.Location is relative to the clicked cell. It is turned into grid coordinates by adding the
    ''' header sizes plus the widths of all earlier columns and heights of all earlier rows, then
    ''' hit-tested. Only clicks that land on a real cell are handled.
    ''' </summary>
    Private Sub dgvFictureAssignment_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dgvFictureAssignment.CellMouseClick
        Try
            Dim hti As DataGridView.HitTestInfo = Nothing
            Dim dgv As DataGridViewCell = Nothing
            With dgvFictureAssignment
                Dim x As Integer = e.Location.X + .RowHeadersWidth
                For i = 0 To e.ColumnIndex - 1
                    x += .Columns(i).Width
                Next
                Dim y As Integer = e.Location.Y + .ColumnHeadersHeight
                For i = 0 To e.RowIndex - 1
                    y += .Rows(i).Height
                Next

                hti = .HitTest(x, y)

                If hti.Type = DataGridViewHitTestType.Cell Then
                    If e.RowIndex > -1 And e.ColumnIndex > -1 Then
                        Select Case PressMultiselection.CTRLPresed
                            Case False
                                ' Both Case branches are empty, so myMeasurePlace's result picks
                                ' no action; the enabled check below uses curPlace.
                                Select Case myMeasurePlace(e.RowIndex, e.ColumnIndex)
                                    Case True
                                    Case False
                                End Select


                                ' Only places from the current run up to current run + number of
                                ' parts - 1 can be used. For example, run 3 with 4 parts allows
                                ' places 3 to 6. Any other place gets the "NotEnabled" picture.
                                ' Non-numeric textbox values make CInt throw, which the Catch
                                ' logs.
                                If curPlace < CInt(tbx_AktuellerLauf.Text) Or curPlace > CInt(tbx_AktuellerLauf.Text) + CInt(tbx_AnzahlDerTeile.Text) - 1 Then
                                    SetPictureInFictureBox(e.RowIndex, e.ColumnIndex, "NotEnabled")
                                Else

                                    Select Case e.Button
                                        ' A right click clears the context menu items and the grid
                                        ' selection and marks nothing.
                                        Case MouseButtons.Right
                                            taskmenu.Items.Clear()
                                            .ClearSelection()
                                        Case MouseButtons.Left
                                            If PressMultiselection.CTRLPresed = False Then
                                                Dim ReturnValue As Boolean = MarkUnMarkCell(e.RowIndex, e.ColumnIndex)

                                            End If

                                    End Select
                                End If
                            ' With Ctrl held, the first click records a start place and the second
                            ' click an end place. Every place between them, both ends included and
                            ' in either order, is toggled by place number. For example, start 5
                            ' and end 2 toggles 2, 3, 4 and 5. Both positions then go back to -1
                            ' so a new range can begin.
                            Case True
                                Select Case True
                                    Case PressMultiselection.StartPos = -1 And PressMultiselection.EndPos = -1
                                        PressMultiselection.StartPos = myMeasurePlaceNumber(e.RowIndex, e.ColumnIndex)

                                    Case PressMultiselection.StartPos <> -1
                                        PressMultiselection.EndPos = myMeasurePlaceNumber(e.RowIndex, e.ColumnIndex)

                                        Dim Von As Integer
                                        Dim Bis As Integer
                                        If PressMultiselection.StartPos > PressMultiselection.EndPos Then
                                            Von = PressMultiselection.EndPos
                                            Bis = PressMultiselection.StartPos
                                        Else
                                            Von = PressMultiselection.StartPos
                                            Bis = PressMultiselection.EndPos
                                        End If

                                        For i = Von To Bis
                                            Dim rc As frmHaupt.RowCol
                                            rc = myMeasurePlaceRowCol(i)
                                            Dim ReturnValue As Boolean = MarkUnMarkCell(rc.Row, rc.Col)
                                        Next
                                        PressMultiselection.StartPos = -1
                                        PressMultiselection.EndPos = -1
                                End Select

                        End Select
                    End If
                End If
                ' Redraws the grid so marks and "NotEnabled" pictures appear right away.
                .Refresh()
            End With
        Catch Ex As Exception
            DebugdateiSchreibenUndSchliessen(Ex.StackTrace)
        End Try
    End Sub

End Class
