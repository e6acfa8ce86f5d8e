' Handles the main form's barcode and pallet workflow: switching the interface language, turning a
' scanned barcode into a start string, reacting to the one-shot barcode timers, and starting a
' pallet run. A barcode is cut into sections according to BarcodeSplitParameter, either by fixed
' positions or by a separator. The sections are stored as variable values and joined again in the
' order given by VariablenNummern. The timer handlers branch on the caption of the selected tab,
' compared with entries of Languege.Registerkarten, to choose between a single measurement and a
' pallet run. Starting a pallet run copies text box values into shared module state and
' APPSetting, attaches to the PCDLRN application over COM, sets the running flags, and then either
' starts TimerMessAblaufStart or hands over to NachDemLetztenProgrammlaufPalettenlauf. Each method
' catches exceptions and writes the stack trace through DebugdateiSchreibenUndSchliessen instead
' of rethrowing.
Option Explicit On
Option Infer Off


Imports Microsoft.VisualBasic.FileIO

Imports PCDMIS_OI.mdlGlobaleVariablen
Imports PCDMIS_OI.mdlSetting
Imports PCDMIS_OI.mdlPalettenLauf
Imports PCDMIS_OI.mdlProgrammErmitteln
Imports PCDMIS_OI.mdlAusrichtungen
Imports PCDMIS_OI.mdlEinzelllauf
Imports PCDMIS_OI.mdlFunktionenBerechnungen
Imports PCDMIS_OI.mdlFunktionenDGV
Imports PCDMIS_OI.mdlAddOns
Imports PCDMIS_OI.mdlSprache
Imports PCDMIS_OI.mdlFunktionenConFile

Imports PCDMIS_OI.mdlPfadErmitteln

Imports System.Net.Sockets
Imports System.Threading

Imports PCDLRN
Imports System.Security.Principal
Imports System.Globalization.CultureInfo

Partial Public Class FrmHaupt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The language key is stored first, so if SpracheLaden or ProgrammPfadBestandsteileErmitteln
    ''' fails, the new key stays in curSprache and the failure is only logged.
    ''' </summary>
    Private Sub MenuNiederlaendisch_Click(sender As Object, e As EventArgs) Handles MenuNiederlaendisch.Click

        Try
            Languege.curSprache = "Niederlaendisch"
            Call SpracheLaden()
            Call ProgrammPfadBestandsteileErmitteln()

        Catch ex As Exception

            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)

        End Try
    End Sub

    ''' <summary>
    ''' Same sequence as the Dutch item, with the French key.
    ''' </summary>
    Private Sub MenuFranzoesisch_Click(sender As Object, e As EventArgs) Handles MenuFranzoesisch.Click

        Try
            Languege.curSprache = "Franzoesisch"
            Call SpracheLaden()
            Call ProgrammPfadBestandsteileErmitteln()

        Catch ex As Exception

            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)

        End Try
    End Sub

    ''' <summary>
    ''' Same sequence as the Dutch item, with the Spanish key.
    ''' </summary>
    Private Sub SpanischToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MenuSpanisch.Click

        Try
            Languege.curSprache = "Spanisch"
            Call SpracheLaden()
            Call ProgrammPfadBestandsteileErmitteln()

        Catch ex As Exception

            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)

        End Try

    End Sub

    ''' <summary>
    ''' Cuts BarcodeString into sections and stores them in BarcodeSplitParameter.VariablenWert. It
    ''' returns the sections joined in the order of their VariablenNummern. After any exception it
    ''' logs and returns an empty string.
    ''' </summary>
    Private Function StartstringErmitteln(ByVal BarcodeString As String) As String
        Dim Startstring As String = ""
        Dim ProgrammNr As Integer = 0
        ' AddedString counts the sections appended so far. It starts at zero and is compared as a
        ' number with VariablenNummern below.
        Dim AddedString As String = 0

        Try

            ' Split stays Nothing until a section is cut. If the fixed-length pattern cuts no
            ' section, Split.Length below throws and the function ends in the catch with an empty
            ' result.
            Dim Split() As String = Nothing

            With BarcodeSplitParameter
                Select Case .MusterType

                    Case MusterTypes.NachLaenge

                        ' Sections are read in index order, and the first entry with an empty
                        ' length ends the scan. An entry that has a length but no start is skipped
                        ' and gets no slot unless a later index resizes Split past it.
                        For i As Integer = 0 To .VariablenIDs.Length - 1
                            If .AbschnittsLaenge(i) <> "" And Not IsNothing(.AbschnittsLaenge(i)) Then

                                If .AbschnittStart(i) <> "" And Not IsNothing(.AbschnittStart(i)) Then

                                    Dim substring As String = ""

                                    If .AbschnittStart(i).ToString.Length <= BarcodeString.ToString.Length And .AbschnittStart(i).ToString.Length + .AbschnittStart(i).ToString.Length - 1 <= BarcodeString.ToString.Length Then
                                        ' Mid counts from 1, so start 1 is the first character,
                                        ' and it returns fewer characters when the section runs
                                        ' past the end of the barcode.
                                        substring = Mid(BarcodeString, .AbschnittStart(i), .AbschnittsLaenge(i))
                                    ElseIf BarcodeString.ToString.Length < .AbschnittStart(i) Then
                                        ' A start beyond the barcode length gives an empty
                                        ' section, for example start 9 on a 6-character barcode.
                                        substring = ""
                                    ElseIf .AbschnittStart(i) < BarcodeString.ToString.Length And CInt(.AbschnittStart(i)) + CInt(.AbschnittsLaenge(i)) > BarcodeString.ToString.Length Then
                                        ' The length here is the number of characters from the
                                        ' start position to the end: for start 4 on a 6-character
                                        ' barcode, 6 - 4 + 1 = 3.
                                        substring = Mid(BarcodeString, .AbschnittStart(i), BarcodeString.ToString.Length - .AbschnittStart(i) + 1)
                                    End If
                                    ' ReDim Preserve grows Split to index i and keeps the earlier
                                    ' sections; skipped indices in between hold Nothing.
                                    ReDim Preserve Split(i)
                                    Split(i) = substring
                                End If

                            Else
                                Exit For
                            End If
                        Next

                    Case MusterTypes.NachTrennzeichen

                        ' Pre-sizes Split to the number of pieces the separator produces.
                        ReDim Split(Microsoft.VisualBasic.Split(BarcodeString, .TrennString).Length - 1)

                        Select Case Split.Length

                            ' One piece means the separator did not occur or was empty, so the
                            ' whole barcode becomes the only section.
                            Case = 1
                                ReDim Preserve Split(0)
                                Split(0) = BarcodeString
                            Case Else
                                Split = Microsoft.VisualBasic.Split(BarcodeString, .TrennString)
                        End Select
                End Select

                ' ReDim without Preserve discards the previous values. VariablenAnzahl must be at
                ' least the number of VariablenIDs, or the next loop writes past the end and the
                ' catch ends the function.
                ReDim .VariablenWert(.VariablenAnzahl - 1)

                For i As Integer = 0 To .VariablenIDs.Length - 1
                    ' Variables beyond the cut sections get an empty value; for example, three IDs
                    ' with two sections give the third an empty string.
                    Select Case i <= Split.Length - 1
                        Case True
                            .VariablenWert(i) = Split(i)
                        Case False
                            .VariablenWert(i) = ""
                    End Select
                Next

                ' Each outer pass appends at most one section: the inner loop looks for the
                ' variable whose number is one past the count appended so far. With
                ' VariablenNummern {"2", "", "1"} and sections {"AB", "CD", "EF"}, the first pass
                ' appends EF, the second appends AB, and the third finds no number 3, giving EFAB.
                For i As Integer = 0 To .VariablenIDs.Length - 1

                    For j As Integer = 0 To .VariablenIDs.Length - 1

                        Select Case .MusterType

                            Case MusterTypes.NachLaenge
                                If .VariablenNummern(j) <> "" Then
                                    If AddedString + 1 = .VariablenNummern(j) Then
                                        ' In the fixed-length pattern the counter advances even
                                        ' when that section does not exist, so a missing section
                                        ' is skipped and later numbers still match.
                                        If j <= Split.Length - 1 Then Startstring = Startstring & Split(j)
                                        AddedString = AddedString + 1
                                        Exit For
                                    End If
                                End If

                            Case MusterTypes.NachTrennzeichen
                                If .VariablenNummern(j) <> "" Then
                                    If AddedString + 1 = .VariablenNummern(j) Then
                                        ' In the separator pattern the counter advances only when
                                        ' the section exists, so a number pointing past the last
                                        ' piece stops all later numbers from matching.
                                        If Not j > Split.Length - 1 Then
                                            Startstring = Startstring & Split(j)
                                            AddedString = AddedString + 1
                                            Exit For
                                        End If
                                    End If
                                End If

                        End Select

                    Next

                Next
                Return Startstring

            End With

        Catch ex As Exception

            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)

        End Try

        ' Reached only after an exception, since the With block returns on the normal path.
        Return ""

    End Function

    ''' <summary>
    ''' Returns the barcode text for tabs 1, 2 and 17 of Languege.Registerkarten, split and
    ''' reordered through StartstringErmitteln unless BarcodeNichtSplitten is set. Any other tab
    ''' yields Nothing.
    ''' </summary>
    Private Function MyStartBarcodeString() As String

        Dim Abgebrochen As Boolean = True

        Try

            With APPSetting

                Select Case .BarcodeNichtSplitten

                    Case False

                        Select Case RegisterKarten.TabPages(RegisterKarten.SelectedIndex).Text

                            Case Languege.Registerkarten(1)
                                Return StartstringErmitteln(tbxBarkodeStart.Text)

                            Case Languege.Registerkarten(2)
                                Return StartstringErmitteln(tbxBarkodeStart.Text)

                            Case Languege.Registerkarten(17)
                                Return StartstringErmitteln(tbxBarkodeStart.Text)
                        End Select

                    ' Abgebrochen is True at this point, so this Case matches BarcodeNichtSplitten
                    ' = True and returns the raw text.
                    Case Abgebrochen

                        Select Case RegisterKarten.TabPages(RegisterKarten.SelectedIndex).Text

                            Case Languege.Registerkarten(1)
                                Return tbxBarkodeStart.Text

                            Case Languege.Registerkarten(2)
                                Return tbxBarkodeStart.Text

                            Case Languege.Registerkarten(17)
                                Return tbxBarkodeStart.Text

                        End Select
                End Select

            End With

        Catch ex As Exception

            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)

        End Try

        Return Nothing

    End Function

    ''' <summary>
    ''' The timer is stopped first, on the UI thread when needed, so each start of TimerBCMessung
    ''' produces one run of this handler.
    ''' </summary>
    Private Sub BCMessung_Tick(sender As Object, e As EventArgs) Handles TimerBCMessung.Tick

        Try
            If InvokeRequired Then
                Invoke(Sub()
                           TimerBCMessung.Stop()
                       End Sub)
            Else
                TimerBCMessung.Stop()
            End If

            ' With BCFrei set, tab 1 starts a single measurement and tab 17 hides the pallet grids
            ' and starts a pallet run. Otherwise the barcode box is cleared and
            ' TimerProgrammLaufEnde is enabled.
            If APPSetting.BCFrei Then

                Select Case RegisterKarten.TabPages(RegisterKarten.SelectedIndex).Text

                    Case Languege.Registerkarten(1)

                        APPSetting.WirdGemessen = True

                        Call MessungVorbereiten()

                    Case Languege.Registerkarten(17)

                        dgvMessauftragListenPalettenlauf.Visible = False
                        rbtAnsichtProgrammeinstellungen.Checked = True
                        dgvFictureAssignment.Visible = False

                        Call PalettenlaufStart()

                End Select
            Else

                Select Case RegisterKarten.TabPages(RegisterKarten.SelectedIndex).Text

                    Case Languege.Registerkarten(1)
                        tbxBarkodeStart.Text = ""
                        tbxBarkodeStart.Focus()

                    Case Languege.Registerkarten(17)
                        tbxBarkodeStart.Text = ""
                        tbxBarkodeProgrammListePalettenlauf.Focus()

                End Select

                ' Invoke runs the lambda synchronously on the UI thread, and it also works when
                ' the handler is already on that thread.
                Invoke(Sub()
                           TimerProgrammLaufEnde.Enabled = True
                       End Sub)

            End If
            ' Refresh repaints the form right away, so the changed visibility and text show before
            ' the handler returns.
            Me.Refresh()

        Catch ex As Exception

            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)

        End Try
    End Sub

    ''' <summary>
    ''' Also one-shot. It passes the form caption to AufProcessFocusSetzen before moving focus to
    ''' the barcode box.
    ''' </summary>
    Private Sub BCFokus_Tick(sender As Object, e As EventArgs) Handles TimerBCFokus.Tick

        Try
            If InvokeRequired Then
                Invoke(Sub()
                           TimerBCFokus.Stop()
                       End Sub)
            Else
                TimerBCFokus.Stop()
            End If

            Call AufProcessFocusSetzen(Text)

            tbxBarkodeStart.Focus()

        Catch ex As Exception

            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)

        End Try


    End Sub

    ''' <summary>
    ''' Stores the pointer position, in grid client coordinates, in curMausPosX and curMausPosY on
    ''' every move.
    ''' </summary>
    Private Sub Grt_MessauftragEinzell_MouseMove(sender As Object, e As MouseEventArgs) Handles dgvMessauftragEinzell.MouseMove

        Try
            curMausPosY = e.Y
            curMausPosX = e.X


        Catch ex As Exception

            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)

        End Try

    End Sub

    ''' <summary>
    ''' A header double-click adds the row to the single-run job only while Freigabe is set and the
    ''' filter box is empty. The last row index is ignored, and GeladeneListeGeaendert is set before
    ''' the row is added.
    ''' </summary>
    Private Sub Grt_MessauftragEinzell_RowHeaderMouseDoubleClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dgvMessauftragEinzell.RowHeaderMouseDoubleClick

        Try
            If Freigabe And tbx_PPFilter.Text = "" Then

                If Not dgvMessauftragEinzell.RowCount - 1 = e.RowIndex Then
                    GeladeneListeGeaendert = True
                    Call ZeileEinzelllaufHinzufügen(e.RowIndex)
                End If

            End If

        Catch ex As Exception

            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)

        End Try

    End Sub

    ''' <summary>
    ''' Acts only when the selected program label holds more than three characters. Fixture place
    ''' status is refreshed only while no job is running, and the button image is recolored only if
    ''' the button is enabled.
    ''' </summary>
    Private Sub ShowFictureGrid()

        Try
            If lbl_AusgewaehltesProgramm.Text.Length > 3 Then

                Call ShowFictureSettings()

                If Not MessauftragLaeuft Then Call StatusFixturePlaces()
                ToolTipPallet.SetToolTip(butConfigPallet, Languege.Menu(39))

                dgvFictureAssignment.Visible = True   'show dgvFictureAssignment

                If butConfigPallet.Enabled = True Then butConfigPallet.BackgroundImage = BildMitGeaenderteFarbe(My.Resources.PalletOn, 1, -0.1, 1, 0, 4)
            End If

        Catch ex As Exception

            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)

        End Try
    End Sub

    ''' <summary>
    ''' Copies the pallet offset text fields into APPSetting and resolves the chosen external
    ''' alignment file to its alignment ID.
    ''' </summary>
    Sub AktuelleWerteUebernahme()

        Try
            With APPSetting

                .SpannplatzRichtung = Lbl_SpannplatzRichtung.Text
                .ReihenRichtung = Lbl_ReihenRichtung.Text
                .SpannplatzRichtungAnzahlDerVersaetze = tbx_SpannplatzRichtungAnzahlDerVersaetze.Text
                .ReihenRichtungAnzahlDerVersaetze = tbx_ReihenRichtungAnzahlDerVersaetze.Text
                .SpannplatzRichtungOffset = tbx_SpannplatzRichtungOffset.Text
                .ReihenRichtungOffset = tbx_ReihenRichtungOffset.Text

                .AktuellerLaufPalette = tbx_AktuellerLauf.Text
                .StartOffsetX = tbx_StartOffsetX.Text
                .StartOffsetY = tbx_StartOffsetY.Text
                .StartOffsetZ = tbx_StartOffsetZ.Text

            End With

            WKSFileFuerPalettenVersatz = cbx_ListeDerExtAusrichtungen.Text
            ' Choosing a file clears LearnHitsManualyOnFirstPlace; an empty choice leaves that
            ' flag as it was.
            If Not WKSFileFuerPalettenVersatz = "" Then LearnHitsManualyOnFirstPlace = False

            ' An empty choice clears the alignment ID instead of reading a file.
            Select Case WKSFileFuerPalettenVersatz

                Case Is = ""

                    WKSFuerPalettenVersatz = ""

                Case Else

                    WKSFuerPalettenVersatz = AusrichtungIDAusDatei(WKSFileFuerPalettenVersatz)

            End Select

        Catch ex As Exception

            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)

        End Try
    End Sub

    ''' <summary>
    ''' Records the start place and part count for the run and clears the variable and area grids on
    ''' the UI thread, then starts the run.
    ''' </summary>
    Private Sub PalettenprogrammStart()

        Try
            If InvokeRequired Then
                Invoke(Sub()
                           GesetzteParameterAmMessauftragStartPalettenlauf.StartPlatz = tbx_AktuellerLauf.Text
                           GesetzteParameterAmMessauftragStartPalettenlauf.AnzahlDerTeile = tbx_AnzahlDerTeile.Text

                           dgvMessauftragPalettenlaufVariablenShow.Rows.Clear()
                           dgvMessauftragPalettenlaufBereiche.Rows.Clear()

                       End Sub)
            Else
                GesetzteParameterAmMessauftragStartPalettenlauf.StartPlatz = tbx_AktuellerLauf.Text
                GesetzteParameterAmMessauftragStartPalettenlauf.AnzahlDerTeile = tbx_AnzahlDerTeile.Text

                dgvMessauftragPalettenlaufVariablenShow.Rows.Clear()
                dgvMessauftragPalettenlaufBereiche.Rows.Clear()
            End If

            Call PalettenlaufStart()

        Catch ex As Exception

            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)

        End Try
    End Sub

    ''' <summary>
    ''' The pallet tooltip is removed only after the run start has returned.
    ''' </summary>
    Private Sub But_Palettenprogramm_Start_Click(sender As Object, e As EventArgs) Handles but_Palettenprogramm_Start.Click

        Try
            Call PalettenprogrammStart()

            If InvokeRequired Then
                Invoke(Sub()

                           ToolTipPallet.SetToolTip(butConfigPallet, Nothing)
                       End Sub)
            Else

                ToolTipPallet.SetToolTip(butConfigPallet, Nothing)
            End If

        Catch ex As Exception

            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)

        End Try

    End Sub

    ''' <summary>
    ''' Prepares and launches a pallet run. It checks the fixture grid, attaches to the PCDLRN
    ''' application, sets counters and flags, then calls PalettenprogrammStarten and branches on its
    ''' result.
    ''' </summary>
    Private Sub PalettenlaufStart()

        Try
            Call FrmAnzeigeKurzReport.Close()

            ' Val turns non-numeric text into 0, so an empty offset count gives an expected place
            ' count of 0.
            Dim curAnzahlHorizontalVersatzStellen As Integer = Val(tbx_SpannplatzRichtungAnzahlDerVersaetze.Text)
            Dim curAnzahlVertikalVersatzStellen As Integer = Val(tbx_ReihenRichtungAnzahlDerVersaetze.Text)
            Dim AnzahlFurPallet As Integer = curAnzahlHorizontalVersatzStellen * curAnzahlVertikalVersatzStellen
            ' In the key-combination branch, the grid's cell count is compared with the configured
            ' count. For example, 3 by 4 offsets expect 12 places, so a 3 by 4 grid is kept, while
            ' a 2 by 4 grid with 8 cells is rebuilt by ShowPallets.
            Dim AnzahlFurPallet_bearbeitet As Integer = dgvFictureAssignment.RowCount * dgvFictureAssignment.ColumnCount

            'Einstellgrid mit Pallettenkonfiguration anzeigen OK
            Select Case MitTasterkombinationGestartet

                Case False

                    Call ConfigPalletVisibleOrNotVisible()   'PalettenAnsicht eingeschaltet

                Case True
                    'Starte Prog nachdem alle Palleten ausgemessen sind umd neuen Tasterwechsel anzustossen
                    If lbl_AusgewaehltesProgramm.Text.Length > 3 Then

                        If dgvFictureAssignment.Visible And PallettComplited Then   'Wenn angezeigter Tab noch sichbar ist, aus einer Tasterkombination über mehrere Poallern

                            Call ShowPallets()

                        Else 'Bei neustart grid freigeben

                            If AnzahlFurPallet_bearbeitet.Equals(AnzahlFurPallet) = False Then
                                Call ShowPallets()
                            End If

                        End If

                    End If
            End Select

            Call DelErKoFile()
            Call FrmWarten.Show()

            Dim ex As Exception

            Try
                ' Attaches over COM only when no application object is held yet. A failure in
                ' either line is swallowed, so the run preparation continues.
                If PCD.App Is Nothing Then PCD.App = CType(GetObject("", "PCDLRN.Application"), PCDLRN.Application)
                PCD.Parts = PCD.App?.PartPrograms
            Catch ex

            End Try

            Dim AlleGeschlossen As Boolean = AlleProgrammeGeschlossen()

            Call BereicheVorMessungSperren()

            AnzahlDerTeile = tbx_AnzahlDerTeile.Text
            StartSpannplatz = tbx_AktuellerLauf.Text
            ' The last place of the run is the start place plus the part count minus 1; for
            ' example, start 3 with 5 parts gives 7. DefinierteAnzahlDerProgramme keeps that
            ' value.
            AnzahlProgramme = StartSpannplatz + AnzahlDerTeile - 1
            DefinierteAnzahlDerProgramme = AnzahlProgramme

            ' The released places of this run, in order; TimerProzesseGeschlossenPalettenlauf takes
            ' the next place from the head of this list.
            PalletPlaces = New List(Of Integer)
            GetPalletPlaces()

            APPSetting.ProgrammQuelle = lbl_AusgewaehltesProgramm.Text

            ' The checkbox selection list is reset to an empty array before the current pallet
            ' values are saved.
            AuflistungDerAuswahlDerChckBoxen = {}
            Call SaveCurrentPaletValues()

            ' These flags mark the run as active and the next program as the first of the run
            ' before PalettenprogrammStarten is called.
            APPSetting.FirstFicturePlace = True

            MessauftragLaeuft = True

            APPSetting.WirdGemessen = True

            PalettenLaufErstesProgramm = True

            Select Case PalettenprogrammStarten()

                Case False

                    ' The active flags are cleared only when ParameterFehlen or MRNotFound is set,
                    ' while NachDemLetztenProgrammlaufPalettenlauf runs on every failed start.
                    If ParameterFehlen = True Or MRNotFound = True Then
                        MessauftragLaeuft = False
                        APPSetting.WirdGemessen = False
                    End If
                    Call NachDemLetztenProgrammlaufPalettenlauf()

                Case True

                    If InvokeRequired = True Then
                        Invoke(Sub()
                                   TimerMessAblaufStart.Start()   'Starte timer nach angehaltenem Programm (win Prompt)
                               End Sub)
                    Else
                        TimerMessAblaufStart.Start()

                    End If

            End Select

        Catch ex As Exception

            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)

        End Try
    End Sub

    ''' <summary>
    ''' Names the first two columns so the following lines can address them by name, and leaves one
    ''' empty row with an unchecked box. Columns are sized 70/30 of a grid 20 pixels narrower than
    ''' its group box: a 220-pixel box gives a 200-pixel grid with columns of 138 and 58.
    ''' </summary>
    Sub GridPalettenlaufChkBereichFormatieren()

        Try

            With dgvMessauftragPalettenlaufBereiche

                .Columns(0).Name = "Bereiche"
                .Columns(1).Name = "BereicheWahl"

                .Columns("Bereiche").HeaderText = Languege.Menu(24)
                .Columns("BereicheWahl").HeaderText = Languege.Menu(25)

                .RowCount = 1
                .Rows(0).Cells("Bereiche").Value = ""
                .Rows(0).Cells("BereicheWahl").Value = False

                'Width
                .Width = grb_BereicheTabelle.Width - 20
                .Columns("Bereiche").Width = .Width * 0.7 - 2
                .Columns("BereicheWahl").Width = .Width * 0.3 - 2
            End With

        Catch ex As Exception

            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)

        End Try

    End Sub

    ''' <summary>
    ''' Same layout for the variable grid, with two equal columns: a 220-pixel box gives columns of
    ''' 98 each. The grid needs at least two columns for the naming to work.
    ''' </summary>
    Sub GridPalettenlaufChkVariablenFormatieren()

        Try
            With dgvMessauftragPalettenlaufVariablenShow

                .Columns(0).Name = "Variablen"
                .Columns(1).Name = "VariablenWerte"

                .Columns("Variablen").HeaderText = Languege.Menu(26)
                .Columns("VariablenWerte").HeaderText = Languege.Menu(27)

                .RowCount = 1
                .Rows(0).Cells("Variablen").Value = ""
                .Rows(0).Cells("VariablenWerte").Value = ""


                'Width
                .Width = grb_VariablenTabelle.Width - 20
                .Columns("Variablen").Width = .Width * 0.5 - 2
                .Columns("VariablenWerte").Width = .Width * 0.5 - 2
            End With

        Catch ex As Exception

            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)

        End Try

    End Sub

End Class
