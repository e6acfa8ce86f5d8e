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
    Private Sub BCAktivieren()
        Try
            ' Nothing is focused while a measurement runs. WirdGemessen is set just before
            ' MessungVorbereiten.
            If Not WirdGemessen Then
                ' The tab is identified by its caption text. The captions must equal the
                ' Languege.Registerkarten entries, or no branch matches and nothing gets focus.
                Select Case RegisterKarten.TabPages(RegisterKarten.SelectedIndex).Text
                    Case Languege.Registerkarten(1)
                        tbx_BarkodeStart.Focus()
                    Case Languege.Registerkarten(2)
                        rbt_AnsichtListen.Checked = True
                        ' Setting Checked raises CheckedChanged synchronously, so focus is only
                        ' moved if the button is still checked after its handlers ran.
                        If rbt_AnsichtListen.Checked Then
                            tbxBarkodeListenListe.Focus()
                        End If
                    Case Languege.Registerkarten(17)
                        rbtAuflistungPalettenlauf.Checked = True
                        If rbtAuflistungPalettenlauf.Checked Then
                            tbxBarkodeProgrammListePalettenlauf.Focus()
                        End If
                End Select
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
    ''' Maps a grid cell to its place number in serpentine order. Counting starts at the top row
    ''' (RowCount - 1) and runs left to right, and the next row down runs right to left. Example
    ''' with 2 rows and 3 columns: row 1 gives columns 0,1,2 as 1,2,3, and row 0 gives columns 2,1,0
    ''' as 4,5,6, so (Row 0, Col 0) is 6. The column compared is iCount, not iCol, so the direction
    ''' flip applies. Returns 0 if the cell is outside the grid or an exception occurs.
    ''' </summary>
    Private Function myMeasurePlaceNumber(Row As Integer, Col As Integer) As Integer
        Try

            Dim i_myMeasurePlaceNr As Integer = 0

            ' A missing key falls back to 1, so without the ini file the grid is one row by one
            ' column.
            Dim i_MaxRow As Integer = CInt(IniRead("Settings", "RowCount", 1, APPSetting.FolderAlleUserEinstellungen & "ForTestReleasedList.ini"))


            Dim i_MaxCol As Integer = CInt(IniRead("Settings", "ColumnCount", 1, APPSetting.FolderAlleUserEinstellungen & "ForTestReleasedList.ini"))

            Dim strCount As String = "Plus"
            Dim iCount As Integer = -1 'Calculation of every Figureposition so that BildNr. (myMeasurePlaceNr) reprents the 
            'equivalent Real Position on Machine

            For iRow = i_MaxRow - 1 To 0 Step -1
                For iCol = 0 To i_MaxCol - 1

                    i_myMeasurePlaceNr += 1


                    Select Case strCount
                        Case "Plus"
                            iCount += 1
                        Case "Minus"
                            iCount -= 1
                    End Select
                    If Row = iRow And Col = iCount Then
                        Return i_myMeasurePlaceNr

                    End If

                Next

                ' The direction flips after each row. iCount is set one step outside the range
                ' (MaxCol or -1) because it is moved before the first comparison.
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

        Return 0

    End Function
#End Region

#Region "Kontroll-CheckBoxen mit Barcodes (Rechts oben im Hauptfenster)"

    Private Sub cbx_MitBarcodeStarten_CheckedChanged(sender As Object, e As EventArgs) _
        Handles cbx_MitBarcodeStarten.CheckedChanged

        'mit Barcode starten
        Dim blnOk As Boolean = True

        Try
            ' Ignored while the application is still opening, so setting the checkbox during load
            ' does not trigger the password check.
            If APPSetting.APP_Open = True Then
                ' Switching is allowed if the settings are unlocked, no settings password is set,
                ' or barcode is configured as always selectable.
                Dim blnPWAbfrage As Boolean = Freigabe Or APPSetting.EinstellungenPasswort = "" Or
                                    APPSetting.BarCodeImmerWaehlbar
                Select Case blnPWAbfrage
                    Case False
                        InfoEinstellungenImGespaertenZustand()
                    ' blnOk is always True, so this case acts as Case True.
                    Case blnOk
                        BarcodeAktivieren()

                End Select
            End If

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try

    End Sub

    Public Sub BarcodeAktivieren()
        Dim blnOK As Boolean = True
        Try

            Select Case cbx_MitBarcodeStarten.Checked
                Case False
                    Focus()
                    Anz_BarCoderStatus.BackColor = Color.Red
                Case blnOK
                    tbx_BarkodeStart.Focus()
                    Anz_BarCoderStatus.BackColor = Color.GreenYellow
            End Select

            ' Other handlers read StartMitBarCodeActiv before refocusing the barcode box, so this
            ' must stay in step with the checkbox.
            APPSetting.StartMitBarCodeActiv = cbx_MitBarcodeStarten.Checked

            tbx_BarkodeStart.Visible = APPSetting.StartMitBarCodeActiv

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub
#End Region

    Private Sub PCD_Events_OnCommentInputDialogClose(CommentInputDialog As CommentInputDialog, PushedBtnID As Integer)
        Try
            ' The automation event can arrive off the UI thread. The Windows Forms timer is
            ' therefore stopped through Invoke when needed, and only after the start event has
            ' been seen.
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

    Private Sub SetTimerBarcodeActiviertFalse()
        Try
            ' Both branches do the same work. Invoke is used only when called from another thread.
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

    Private Sub TimerLaufFreigabePalettenlauf_Tick(sender As Object, e As EventArgs) _
        Handles TimerLaufFreigabePalettenlauf.Tick
        Dim blnOK As Boolean = True

        Try

            ' Stopped first so the timer cannot tick again while a dialog or program start is in
            ' progress.
            TimerLaufFreigabePalettenlauf.Stop()

            Select Case APPSetting.MessungImPalettenlaufAngehalten
                Case False

                    APPSetting.CurRow = GetRowNumber()
                    APPSetting.PartNumberInRow = GetPartInRowRowNumber()

                    Select Case FicturePlaceResetPalettenlauf
                        Case False
                            TimerSetzen(TimerProgrammEndePalettenlauf, True)
                        Case True

                            If PCD_Part.Name = "" Then
                                ' Opens the part only when none is loaded. The sleep then blocks
                                ' the UI thread for Zeit_ProgrammStart milliseconds, because this
                                ' Tick runs on the form's thread.
                                PCD_Part = PCD_Parts.Open(ProgrammVerzeichnis, "CMM1")
                                System.Threading.Thread.Sleep(APPSetting.Zeit_ProgrammStart)
                            End If

                            ' Drops the last four characters of the program path and appends
                            ' ".cfg". Example: "C:\Progs\Teil1.prg" becomes "C:\Progs\Teil1.cfg".
                            ' A path shorter than four characters makes Left throw, and the catch
                            ' below only logs it.
                            CFGDateiname = Strings.Left(PCD_Part.FullName, PCD_Part.FullName.Length - 4) & ".cfg"


                            ' The Case False branch runs unless all three conditions are true. So
                            ' the setup dialog only appears for the first program of a pallet run
                            ' that was handed over and has a cfg file.
                            Select Case APPSetting.UebergebenImPalettenlauf And IO.File.Exists(CFGDateiname) _
                                And PalettenLaufErstesProgramm
                                Case False
                                    Call WerteAnzeigen()
                                    ' The first-program flag is cleared in both branches, so the
                                    ' setup dialog cannot come up again later in the same run.
                                    PalettenLaufErstesProgramm = False

                                    Call StarteinstellungenPalettenlauf()

                                    Call LaufTypUndBarcodeStringVariableschreiben()

                                    Call PalettenVariablenImProgrammErsetzen()

                                    Call ProgrammStart()
                                Case blnOK
                                    PalettenLaufErstesProgramm = False
                                    frmVariablePalettenlaufEinrichten.ShowDialog()

                            End Select

                    End Select

                Case True
                    ' While the pallet run is paused, the timer is restarted, so this handler
                    ' keeps polling until the pause is lifted.
                    TimerLaufFreigabePalettenlauf.Start()
            End Select

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub butMessungImPalettenlaufAnhaltenFreigeben_Click(sender As Object, e As EventArgs) _
        Handles butMessungImPalettenlaufAnhaltenFreigeben.Click

        Dim blnOK As Boolean = True


        Try

            ' Clears any visible tooltip before the button image changes.
            myToolTip.Show(Nothing, butMessungImPalettenlaufAnhaltenFreigeben, 10, -10)
            ' Each click toggles the pause flag. The polling timer above reads it on its next
            ' tick.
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

    Private Sub butMessungImPalettenlaufAnhaltenFreigeben_MouseHover(sender As Object, e As EventArgs) _
        Handles butMessungImPalettenlaufAnhaltenFreigeben.MouseHover

        Dim blnOK As Boolean = True

        Try
            myToolTip.Show(Nothing, butMessungImPalettenlaufAnhaltenFreigeben, 10, -10)
            ' Tooltip text 44 is shown while running and 43 while paused.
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

    Private Sub butMessungImPalettenlaufAnhaltenFreigeben_MouseLeave(sender As Object, e As EventArgs) _
        Handles butMessungImPalettenlaufAnhaltenFreigeben.MouseLeave
        Try
            myToolTip.Show(Nothing, butMessungImPalettenlaufAnhaltenFreigeben, 10, -10)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub BCProgrammStart_Tick(sender As Object, e As EventArgs) Handles TimerBCProgrammStart.Tick

        Dim blnOK As Boolean = True

        Try
            ' Disabled first so one scan triggers at most one start. If programs are still open,
            ' the method exits and the timer stays off.
            TimerBCProgrammStart.Enabled = False

            If AlleProgrammeGeschlossen() = False Then Exit Sub

            ' Cleared so that the check further down can tell whether the barcode matched a row.
            ProgrammVerzeichnis = ""

            StartArt = "Barcode Reader"

            Select Case RegisterKarten.TabPages(RegisterKarten.SelectedIndex).Text
                Case Languege.Registerkarten(1)

                    For intSchleifendurchlauf = 0 To dgvMessauftragEinzell.RowCount - 1
                        dgvMessauftragEinzell.Rows(intSchleifendurchlauf).DefaultCellStyle.BackColor = Color.White
                    Next

                    Dim BC_ReaderMuster As String = MyStartBarcodeString()


                    Select Case APPSetting.NachEinscannenImmerEinProgrammStartenEinfachlauf '22_02_2016
                        Case False
                            ' Both an empty and a Nothing barcode take the Case False branch.
                            Select Case Not IsNothing(BC_ReaderMuster) And BC_ReaderMuster <> ""

                                Case blnOK
                                    ' The last grid row is not searched. The first matching
                                    ' barcode wins.
                                    For intLaufvariableFuerMesspositionAuswahl = 0 To dgvMessauftragEinzell.RowCount - 2


                                        If dgvMessauftragEinzell.Rows(intLaufvariableFuerMesspositionAuswahl).Cells(
                                                "Barcode_Einzell").Value = BC_ReaderMuster Then

                                            ProgrammVerzeichnis =
                                                CStr(
                                                     dgvMessauftragEinzell.Rows(intLaufvariableFuerMesspositionAuswahl).Cells("Pfad_Einzell").Value _
                                                     & dgvMessauftragEinzell.Rows(intLaufvariableFuerMesspositionAuswahl).Cells("Programm_Einzell").Value)

                                            tbx_BarkodeStart.Text = ""

                                            PPIn = intLaufvariableFuerMesspositionAuswahl

                                            StartRowSingleType = PPIn     '# 06.03.2015 #


                                            Exit For

                                        End If
                                    Next
                                    If dgvMessauftragEinzell.Rows(PPIn).DefaultCellStyle.ForeColor = APPSetting.FarbeGesperrt Then '10.02.2015
                                        InfoProgrammWurdeGesperrt()
                                        tbx_BarkodeStart.Text = ""
                                        If APPSetting.StartMitBarCodeActiv Then tbx_BarkodeStart.Focus()
                                        Exit Sub        '# 07-03-2014 #'
                                    End If

                                    If ProgrammVerzeichnis = "" Then
                                        InfoProgrammFuerBarCodeNichtEingerichtet()
                                        tbx_BarkodeStart.Text = ""
                                        If APPSetting.StartMitBarCodeActiv Then tbx_BarkodeStart.Focus()
                                        Exit Sub        '# 07-03-2014 #'
                                    End If

                                    If APPSetting.BildBeiBCAnzeigen And APPSetting.AnzeigeDauerBarcodeStart >= 0 Then

                                        APPSetting.curAPP_WindowState = CInt(WindowState)

                                        If Not (dgvMessauftragEinzell.Rows(PPIn).Cells(
                                            "Programm_Einzell").Value = "") Then

                                            intX = PPIn

                                            frmBildanzeige.Show()
                                        End If
                                    Else 'BildAnzeige False ==>Keine Anzeige des zugeordneten Bildes auf Formular Listensteurung
                                        ' The flag is set before preparing, so BCAktivieren stops
                                        ' grabbing focus during the measurement.
                                        WirdGemessen = True

                                        MessungVorbereiten()
                                    End If

                                Case False

                                    ' An empty box is cleared silently, and only a non-empty
                                    ' unknown scan reports an error.
                                    If Not tbx_BarkodeStart.Text = "" Then InfoProgrammFuerBarCodeNichtEingerichtet()
                                    tbx_BarkodeStart.Text = ""

                            End Select


                        Case True

                            ' In this mode the scanned content is ignored, and any scan starts the
                            ' configured program if its file exists.
                            If IO.File.Exists(APPSetting.StartProgrammNameEinfachlauf) Then
                                WirdGemessen = True
                                tbx_BarkodeStart.Text = ""
                                ProgrammVerzeichnis = APPSetting.StartProgrammNameEinfachlauf
                                APPSetting.curAPP_WindowState = CInt(WindowState)
                                Call MessungVorbereiten()
                            Else
                                tbx_BarkodeStart.Text = ""
                                InfoDateiWurdeGeloescht(APPSetting.StartProgrammNameEinfachlauf)
                            End If
                    End Select

                Case Languege.Registerkarten(2)
                    If rbt_AnsichtListen.Checked And tbxBarkodeListenListe.Text <> "" Then
                        ' Skipped while the list box is being reset, so a reset does not start a
                        ' run.
                        If ListeBoxWirdResetet = False Then
                            If MitBCListeWurdeGeladen() = True Then                     '06.03.2016

                                ' More than one row is required, and the run only starts here when
                                ' the no-confirmation setting is not True.
                                If dgvMessauftragMehrfachlauf.RowCount > 1 Then '13.Oktober 2013
                                    If Not APPSetting.BestaetigungBeiPPStartMitBCOhneBestaetigungMehrfachlauf = True _
                                        Then
                                        MehrfachlaufMessungStart()
                                    End If
                                End If
                            End If
                        End If
                    Else
                        ' Any text scanned outside the list view is discarded.
                        tbxBarkodeListenListe.Text = ""
                    End If


                Case Languege.Registerkarten(17)

                    Dim BC_ReaderMuster As String = MyStartBarcodeString()

                    Select Case APPSetting.NachEinscannenImmerEinProgrammStartenPalettenlauf
                        Case False
                            Select Case Not IsNothing(BC_ReaderMuster) And BC_ReaderMuster <> ""

                                Case blnOK
                                    ' As in single mode, the last row is skipped and the first
                                    ' matching barcode wins. The matched path is also shown in the
                                    ' label.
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
                                        If APPSetting.StartMitBarCodeActiv Then tbx_BarkodeStart.Focus()
                                        Exit Sub        '# 07-03-2014 #'
                                    End If

                                    With GesetzteParameterAmMessauftragStartPalettenlauf
                                        ' CInt throws on a non-numeric start place or part count.
                                        ' The catch then logs it and the run does not start.
                                        .StartPlatz = CInt(tbx_AktuellerLauf.Text)
                                        .AnzahlDerTeile = CInt(tbx_AnzahlDerTeile.Text)
                                    End With

                                    Call ProgrammFuerPaletteAuswahl(ProgrammVerzeichnis)

                                    If APPSetting.BildBeiBCAnzeigen And APPSetting.AnzeigeDauerBarcodeStart >= 0 Then

                                        APPSetting.curAPP_WindowState = CInt(WindowState)

                                        If Not (dgvMessauftragListenPalettenlauf.Rows(PPIn).Cells(
                                            "Programm_Liste").Value = "") Then

                                            intX = PPIn

                                            frmBildanzeige.Show()
                                        End If
                                    Else 'BildAnzeige False ==>Keine Anzeige des zugeordneten Bildes auf Formular Listensteurung
                                        ' The program grid and fixture view are hidden and the
                                        ' settings view is selected before the pallet run starts.
                                        dgvMessauftragListenPalettenlauf.Visible = False
                                        rbtAnsichtProgrammeinstellungen.Checked = True
                                        dgvFictureAssignment.Visible = False
                                        PalettenlaufStart()

                                    End If

                                Case False

                                    If Not tbxBarkodeProgrammListePalettenlauf.Text = "" Then _
                                        InfoProgrammFuerBarCodeNichtEingerichtet()

                                    tbxBarkodeProgrammListePalettenlauf.Text = ""

                                    If APPSetting.StartMitBarCodeActiv Then tbx_BarkodeStart.Focus()

                            End Select

                        Case True
                            ' The existence check covers StartProgrammNamePalettenlauf, while the
                            ' program started is the path last shown in lbl_AusgewaehltesProgramm.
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


                                    tbxBarkodeProgrammListePalettenlauf.Text = ""
                            End Select


                    End Select

            End Select

        Catch ex As Exception
            ' Exceptions are only logged with their stack trace. The scan box keeps its text and
            ' the start timer stays disabled.
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub but_Palettenprogramm_Auswahl_Click(sender As Object, e As EventArgs) _
        Handles but_Palettenprogramm_Auswahl.Click

        Try

            Call ProgrammFuerPaletteAuswahl(Nothing)

            ' The fixture view is only opened when configured to switch after a program is loaded.
            Select Case APPSetting.NachLadenVomProgrammZuVorrichtungWechseln
                Case True
                    Dim ok As Boolean = ShowFixstureView()
            End Select

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Friend WithEvents butMessungImPalettenlaufAnhaltenFreigeben As System.Windows.Forms.Button

End Class
