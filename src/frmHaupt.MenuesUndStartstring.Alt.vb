' Main-form code for the menu commands (license info, about window, closing the active PC-DMIS
' part program, switching the UI language), for the timers that start a barcode-driven measurement
' or pallet run, and for turning a scanned barcode into a program name. A barcode is split by
' BarcodeSplitParameter, either into fixed-position sections or at a separator, and the sections
' are then joined in the order given by their variable numbers. Tabs are recognised by comparing
' their caption with Languege.Registerkarten, so the language strings must be loaded before these
' handlers run. Every handler catches its exceptions and passes the stack trace to
' DebugdateiSchreibenUndSchliessen.
Imports System.ComponentModel
Imports System.Reflection
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography
Imports System.Text.RegularExpressions
Imports System.Threading
Imports Engine

Partial Public Class frmHaupt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Hides the main form, fills a MSGBoxComments_ApplicationInformations structure with file
    ''' names, key, folders, message texts and language strings, hands it to
    ''' ShowLicenseInformations, and shows the form again once that call returns.
    ''' </summary>
    Private Sub LizenzinToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LizenzinfoMenu.Click
        Try
            Me.Hide()
            Dim test As New Engine_PCDLRN.License

            Dim tmpInfos As Engine_PCDLRN.License.MSGBoxComments_ApplicationInformations
            With tmpInfos
                'Dateiname der Lizenzdatei oder der Lizenzanfragedatei
                .LicenseOrLicenseRequestFile = "PCDOI_license.dat"
                'Code key für das Verschüsslungsverfahren der Lizenz- oder Lizenzanfragedatei
                .CodeKeyForReadLicenseOrLicenseRequest = 100
                'Pfad zum Programmordner (in dem sich das Programm befindet) inkl. abschließendem Backslash
                .ApplicationPath = Application.StartupPath
                ' Application.StartupPath normally has no trailing backslash, so one is added and
                ' file names can simply be appended later.
                If Strings.Right(.ApplicationPath, 1) <> "\" Then .ApplicationPath &= "\"
                ' The settings folder shared by all users is CommonApplicationData plus the
                ' assembly name, for example "...\ProgramData\<AssemblyName>\".
                .FolderAlleUserSettings = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData).ToString & "\" & My.Application.Info.AssemblyName & "\"
                If Strings.Right(.FolderAlleUserSettings, 1) <> "\" Then .FolderAlleUserSettings &= "\"
                .SoftwareCodeKey = License.gintProductCode
                .ApplicationMajorVersion = My.Application.Info.Version.Major
                .CommentApplicationMajorVersionIsHigherThanInLicense = "The license you are using is not matching to the product"
                .CommentExpiryDateExceeded = "Expiry Date Exceeded"
                .CommentExpiryDateWillBeExceeded1 = "The license will expire in "
                .CommentExpiryDateIsExceeded = "The license is expire since "
                .CommentExpiryDateWillBeExceeded2 = " day(s)."
                .CommentFalsePortlockID = "Portlock ID doesn't match to the license"
                .CommentFalseSoftwareCodeKey = "Wrong Software Code Key"
                .CommentTitle = My.Application.Info.AssemblyName
                .CommentItIsNotALicenseFile = "It is not a license file"
                .MSGBOXInfoPCDMISHasToBeStarted = "PC-DMIS has to be started!"
                ' Places the license dialog at the main form's current top-left corner.
                .Window.Top = Me.Top
                .Window.Left = Me.Left

                .LanguageStrings.Lizenz1 = Languege.Lizenz(1)
                .LanguageStrings.Lizenz2 = Languege.Lizenz(2)
                .LanguageStrings.Lizenz3 = Languege.Lizenz(3)
                .LanguageStrings.LicenseRequest1 = Languege.LicenseRequest(1)
                .LanguageStrings.LicenseRequest2 = Languege.LicenseRequest(2)
                .LanguageStrings.LicenseRequest3 = Languege.LicenseRequest(3)
                .LanguageStrings.LicenseRequest4 = Languege.LicenseRequest(4)
                .LanguageStrings.LicenseRequest5 = Languege.LicenseRequest(5)
                .LanguageStrings.LicenseRequest6 = Languege.LicenseRequest(6)
                .LanguageStrings.LicenseRequest7 = Languege.LicenseRequest(7)
                .LanguageStrings.LicenseRequest8 = Languege.LicenseRequest(8)
                .LanguageStrings.LicenseRequest9 = Languege.LicenseRequest(9)
                .LanguageStrings.LicenseRequest10 = Languege.LicenseRequest(10)
                .LanguageStrings.LicenseRequest11 = Languege.LicenseRequest(11)
                .LanguageStrings.LicenseRequest12 = Languege.LicenseRequest(12)
                .LanguageStrings.AdditionalOptions = New List(Of String)
                ' From here each InfoUeberN field takes the entry one index higher, for example
                ' InfoUeber4 takes InfoUeber(5) and InfoUeber17 takes InfoUeber(18).
                .LanguageStrings.InfoUeber4 = Languege.InfoUeber(5)
                .LanguageStrings.InfoUeber5 = Languege.InfoUeber(6)
                .LanguageStrings.InfoUeber6 = Languege.InfoUeber(7)
                .LanguageStrings.InfoUeber7 = Languege.InfoUeber(8)
                .LanguageStrings.InfoUeber8 = Languege.InfoUeber(9)
                .LanguageStrings.InfoUeber9 = Languege.InfoUeber(10)
                .LanguageStrings.InfoUeber10 = Languege.InfoUeber(11)
                .LanguageStrings.InfoUeber11 = Languege.InfoUeber(12)
                .LanguageStrings.InfoUeber12 = Languege.InfoUeber(13)
                .LanguageStrings.InfoUeber13 = Languege.InfoUeber(14)
                .LanguageStrings.InfoUeber14 = Languege.InfoUeber(15)
                .LanguageStrings.InfoUeber15 = Languege.InfoUeber(16)
                .LanguageStrings.InfoUeber16 = Languege.InfoUeber(17)
                .LanguageStrings.InfoUeber17 = Languege.InfoUeber(18)
            End With
            ' The form is shown again whatever the dialog returns.
            Dim tmpboo As Boolean = test.ShowLicenseInformations(tmpInfos)

            MyBase.Show()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub InfoUeber_Click(sender As Object, e As EventArgs) Handles InfoUeberMenu.Click
        Try
            ' Hides the main form before the info window is opened.
            Me.Hide()
            frmInfo.Show()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub PPAuswahl_Tick(sender As Object, e As EventArgs) Handles PPAuswahl.Tick
        Try
            ' One-shot timer: it disables itself first, so PPHinzufuegen runs once each time the
            ' timer is enabled.
            PPAuswahl.Enabled = False
            PPHinzufuegen()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub ProgrammSchließenMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProgrammSchließenMenu.Click
        Try
            ' The menu item stays disabled after the close attempt; this handler does not enable
            ' it again.
            ProgrammSchließenMenu.Enabled = False

            ' Asks PC-DMIS for its active part program; when none is open the handler does nothing
            ' further.
            PCD_Part = PCD_App.ActivePartProgram()


            If Not IsNothing(PCD_Part) Then
                ' read current status of PCD_App.Visible
                Dim curVisibleStatus As Boolean = PCD_App.Visible
                ' set PCD_App.Visible to true
                If Not curVisibleStatus Then PCD_App.Visible = True
                'Msgbox appears here
                PCD_Part.Close()
                ' Waits 200 ms after Close before restoring the previous visibility, so a PC-DMIS
                ' window that was hidden becomes visible only for the close prompt.
                Thread.Sleep(200)
                PCD_App.Visible = curVisibleStatus
            End If

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub


    ''' <summary>
    ''' All five language handlers follow the same order: set curSprache first, because SpracheLaden
    ''' reads it, then work out the program path parts again under the new language.
    ''' </summary>
    Private Sub MenuDeutsch_Click(sender As Object, e As EventArgs) Handles MenuDeutsch.Click
        Try
            Languege.curSprache = "Deutsch"
            SpracheLaden()
            ProgrammPfadBestandsteileErmitteln()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub


    Private Sub MenuEnglisch_Click(sender As Object, e As EventArgs) Handles MenuEnglisch.Click
        Try
            Languege.curSprache = "Englisch"
            SpracheLaden()
            ProgrammPfadBestandsteileErmitteln()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub


    Private Sub MenuPolnisch_Click(sender As Object, e As EventArgs) Handles MenuPolnisch.Click
        Try
            Languege.curSprache = "Polnisch"
            SpracheLaden()
            ProgrammPfadBestandsteileErmitteln()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub


    Private Sub MenuNiederlaendisch_Click(sender As Object, e As EventArgs) Handles MenuNiederlaendisch.Click
        Try
            Languege.curSprache = "Niederlaendisch"
            SpracheLaden()
            ProgrammPfadBestandsteileErmitteln()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub


    Private Sub MenuFranzoesisch_Click(sender As Object, e As EventArgs) Handles MenuFranzoesisch.Click
        Try
            Languege.curSprache = "Franzoesisch"
            SpracheLaden()
            ProgrammPfadBestandsteileErmitteln()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the start string from a barcode. The barcode is cut into sections, each section is
    ''' copied into VariablenWert, and the sections that carry a variable number are joined in
    ''' ascending number order. Returns "" on any exception.
    ''' </summary>
    Private Function StartstringErmitteln(BarcodeString As String) As String
        Try
            ' holt aus einem Barcode alle Variablen
            Dim PPName = ""
            ' Counter of the last variable number appended; it starts at 0, so the first section
            ' looked for has number 1.
            Dim VariableczList As Integer = 0
            Dim curVariablenNummer As String = VariableczList
            Dim curBarcodeSplitter() As String
            'erzeugt eine Variable mit der Barcodekette in Abhängig der Einstellungen
            With BarcodeSplitParameter
                Select Case .MusterType
                    Case MusterTypes.NachLaenge
                        ' Fixed-length mode: section n starts at AbschnittStart(n) (1-based, as
                        ' Mid uses) and has AbschnittsLaenge(n) characters; the loop ends at the
                        ' first empty length.
                        For n As Integer = 0 To .VariablenIDs.Length - 1 ' Abschnitte werden abgefragt + der Abschnittslänge
                            'Abschnittsstart und Abschnitslänge müssen immer in gleicher anzahl vorhanden sein
                            If .AbschnittsLaenge(n) = "" Or IsNothing(.AbschnittsLaenge(n)) Then Exit For
                            If .AbschnittStart(n) <> "" And Not IsNothing(.AbschnittStart(n)) Then
                                Dim neuTeilkette As String = ""
                                ' When this test passes, Mid copies the section; Mid itself
                                ' returns fewer characters, or "", when the barcode ends early.
                                If CDbl(.AbschnittStart(n).ToString.Length) <= CDbl(BarcodeString.ToString.Length) And (CDbl(.AbschnittStart(n).ToString.Length) + CDbl(.AbschnittStart(n).ToString.Length - 1) <= CDbl(BarcodeString.ToString.Length)) Then
                                    'String reicht aus, um den Start mit der Länge zu kopieren
                                    neuTeilkette = Mid(BarcodeString, CInt(.AbschnittStart(n)), CInt(.AbschnittsLaenge(n)))
                                Else
                                    ' Otherwise a start beyond the barcode gives "", and a section
                                    ' that runs past the end is cut at the end: for "ABCDEFGH" (8
                                    ' chars), start 6 and length 5 gives 6+5=11>8, so Mid(…, 6,
                                    ' 8-6+1=3) = "FGH". A start equal to the barcode length
                                    ' matches neither case and leaves "".
                                    Select Case True
                                        Case CDbl(.AbschnittStart(n)) > CDbl(BarcodeString.ToString.Length)
                                            neuTeilkette = ""
                                        Case CDbl(.AbschnittStart(n)) < CDbl(BarcodeString.ToString.Length) And (CInt(.AbschnittStart(n)) + CInt(.AbschnittsLaenge(n))) > CDbl(BarcodeString.ToString.Length)
                                            'String reicht nur, um den Teil ab Start zu kopieren, der noch im String ist
                                            neuTeilkette = Mid(BarcodeString, CInt(.AbschnittStart(n)), CInt(CDbl(BarcodeString.ToString.Length) - CDbl(.AbschnittStart(n)) + 1))
                                    End Select
                                End If
                                'BarcodeSplitter Array um ein Element vergrößern
                                ReDim Preserve curBarcodeSplitter(n)
                                'am Ende das Element ergänzen
                                curBarcodeSplitter(n) = neuTeilkette
                            End If
                        Next
                    ' Separator mode: the barcode is split at TrennString, for example "A;B;C"
                    ' with ";" gives three sections; a barcode without the separator becomes a
                    ' single section holding the whole barcode.
                    Case MusterTypes.NachTrennzeichen
                        'Zählt die Vorkommen des Trennzeichens und passt die länge an
                        'neues Trennzeichenarray erzeugt
                        ReDim curBarcodeSplitter(Split(BarcodeString, .TrennString).Length - 1)
                        'String in Array aufteilen
                        Select Case curBarcodeSplitter.Length
                            Case 1
                                ReDim Preserve curBarcodeSplitter(0)
                                curBarcodeSplitter(0) = BarcodeString
                            Case Else
                                curBarcodeSplitter = Split(BarcodeString, .TrennString)
                        End Select
                End Select
                'Wertspeicherarray kleiner als Parameterarray
                ReDim .VariablenWert(.VariablenAnzahl - 1)

                ' Sections beyond the end of the split array get "" as their value.
                For n As Integer = 0 To .VariablenIDs.Length - 1 ' Abschnitte werden abgefragt + der Abschnittslänge
                    Select Case n <= curBarcodeSplitter.Length - 1
                        Case True
                            'BarcodeSplittSring n-ten element in Wertspeicherarray übertragen
                            .VariablenWert(n) = curBarcodeSplitter(n)
                        Case False
                            'Wert ist vorhanden, Variable aber fehlt im Teilkette array
                            .VariablenWert(n) = ""
                    End Select
                Next

                ' Each outer pass searches all entries for the one numbered one higher than the
                ' last appended. With numbers {"2","","1"} and sections {"AB","X","CD"}: pass 1
                ' appends "CD", pass 2 appends "AB", pass 3 finds no 3, giving "CDAB". A gap in
                ' the numbering (1, 3) stops the appending after 1.
                For y As Integer = 0 To .VariablenIDs.Length - 1

                    For n As Integer = 0 To .VariablenIDs.Length - 1
                        Select Case .MusterType
                            ' In fixed-length mode the counter moves on even when the numbered
                            ' section does not exist, so later numbers are still appended.
                            Case MusterTypes.NachLaenge
                                'Variablen Nummer kleiner Länge aktueller VariablenArray??
                                If Not .VariablenNummern(n) = "" Then
                                    'Laufvariable?
                                    If curVariablenNummer + 1 = CDbl(.VariablenNummern(n)) Then
                                        'Dann Abschnitt an PPName anhängen
                                        If n <= curBarcodeSplitter.Length - 1 Then PPName = PPName & curBarcodeSplitter(n)
                                        ' Variablen Index erhöhen
                                        curVariablenNummer = (curVariablenNummer + 1)
                                        Exit For
                                    Else
                                        'Wurde übergangen, weiter suchen mit nächsten
                                    End If
                                End If
                            ' In separator mode the counter moves on only when the section exists,
                            ' so a missing section stops all further appending.
                            Case MusterTypes.NachTrennzeichen
                                'Feststellen ob Variablen nötig sind und ob keine Lücken bestehen.
                                If Not .VariablenNummern(n) = "" Then
                                    If curVariablenNummer + 1 = CDbl(.VariablenNummern(n)) Then
                                        If n <= curBarcodeSplitter.Length - 1 Then
                                            PPName = PPName & curBarcodeSplitter(n)
                                            ' Variablen Index erhöhen
                                            curVariablenNummer = (curVariablenNummer + 1)
                                            Exit For
                                        End If
                                    Else
                                        'Lücke, Variable vorhanden aber in Teilkette fehlt
                                    End If
                                End If
                        End Select
                    Next
                Next


            End With

            Return PPName

        Catch ex As Exception
            'Fehlermeldung
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
        ' Reached only after an exception, so callers receive "" rather than a partial name.
        Return ""
    End Function
    ''' <summary>
    ''' Picks the barcode text box that belongs to the selected tab (captions Registerkarten 1, 2
    ''' and 17). Depending on the BarcodeNichtSplitten setting it returns either the parsed start
    ''' string or the raw box text.
    ''' </summary>
    Private Function MyStartBarcodeString() As String
        'Holt den aktuellen / richtigen barcodestringgenau nach Registerkartenselektierung
        'In Abhängigkeit von Parameterbarcode nicht splitten
        Dim b1 As Boolean = True

        Try
            ' False means the barcode is parsed by StartstringErmitteln.
            Select Case APPSetting.BarcodeNichtSplitten
                Case False
                    'Splitten = richtig = false
                    Select Case RegisterKarten.TabPages(RegisterKarten.SelectedIndex).Text
                        Case Languege.Registerkarten(1)
                            Return StartstringErmitteln(tbx_BarkodeStart.Text)
                        Case Languege.Registerkarten(2)
                            Return StartstringErmitteln(tbxBarkodeListenListe.Text)
                        Case Languege.Registerkarten(17)
                            Return StartstringErmitteln(tbxBarkodeProgrammListePalettenlauf.Text)
                    End Select
                ' b1 is always True, so this branch returns the unparsed box text.
                Case b1
                    Select Case RegisterKarten.TabPages(RegisterKarten.SelectedIndex).Text
                        Case Languege.Registerkarten(1)
                            Return tbx_BarkodeStart.Text
                        Case Languege.Registerkarten(2)
                            Return tbxBarkodeListenListe.Text
                        Case Languege.Registerkarten(17)
                            Return tbxBarkodeProgrammListePalettenlauf.Text
                    End Select
            End Select
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
        ' Nothing is returned when the selected tab is none of the three listed, or after an
        ' exception.
        Return Nothing
    End Function

    Private Sub BCMessung_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles TimerBCMessung.Tick

        Try

            ' One-shot timer, disabled first so the measurement start runs once per enabling.
            TimerBCMessung.Enabled = False
            ' When BCFrei is set, the single-run tab prepares a measurement and the pallet tab
            ' hides both grids, switches to the program settings view and starts the pallet run;
            ' on any other tab nothing starts.
            If BCFrei Then
                Select Case RegisterKarten.TabPages(RegisterKarten.SelectedIndex).Text
                    Case Languege.Registerkarten(1)
                        WirdGemessen = True
                        MessungVorbereiten()

                    Case Languege.Registerkarten(17)
                        dgvMessauftragListenPalettenlauf.Visible = False
                        rbtAnsichtProgrammeinstellungen.Checked = True
                        dgvFictureAssignment.Visible = False
                        PalettenlaufStart()
                End Select
            Else

                ' When BCFrei is not set, the barcode box of the current tab is cleared and
                ' focused for a new scan, and the end-of-run timer is enabled.
                Select Case RegisterKarten.TabPages(RegisterKarten.SelectedIndex).Text
                    Case Languege.Registerkarten(1)
                        tbx_BarkodeStart.Text = ""
                        tbx_BarkodeStart.Focus()
                    Case Languege.Registerkarten(17)
                        tbxBarkodeProgrammListePalettenlauf.Text = ""
                        tbxBarkodeProgrammListePalettenlauf.Focus()
                End Select
                ' The timer tick already runs on the UI thread, so Invoke runs this at once.
                Invoke(Sub() TimerProgrammLaufEnde.Enabled = True)

            End If

            Refresh()

        Catch ex As Exception
            'Fehlermeldung
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try

    End Sub

    Private Sub BCFokus_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles TimerBCFokus.Tick
        Try
            ' Stopped first so focus is set only once per start of the timer.
            TimerBCFokus.Stop()
            ' Brings the window whose title matches this form's caption to the foreground, then
            ' puts the caret into the barcode box so the next scan lands there.
            AufProcessFocusSetzen(Me.Text)
            tbx_BarkodeStart.Focus()

        Catch ex As Exception
            'Fehlermeldung
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub grt_MessauftragEinzell_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles dgvMessauftragEinzell.MouseMove
        Try
            ' Stores the last mouse position in the grid's own client coordinates for use by other
            ' handlers.
            curMausPosY = e.Y
            curMausPosX = e.X
        Catch ex As Exception
            'Fehlermeldung
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub grt_MessauftragEinzell_RowHeaderMouseDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs) Handles dgvMessauftragEinzell.RowHeaderMouseDoubleClick
        Try
            ' Adding a row is allowed only while Freigabe is set and no program filter text is
            ' entered.
            If Freigabe And tbx_PPFilter.Text = "" Then
                ' A double-click on the grid's last row index is ignored.
                If dgvMessauftragEinzell.RowCount - 1 <> e.RowIndex Then
                    ' The list is marked as changed before the row is added.
                    GeladeneListeGeaendert = True

                    ZeileEinzelllaufHinzufügen(e.RowIndex)
                End If
            End If
        Catch ex As Exception
            'Fehlermeldung
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub ShowFictureGrid()
        Try
            'Wenn ein Programm ausgewählt ist kann das Grid angezeigt werden. 
            If Not lbl_AusgewaehltesProgramm.Text = "..." Then
                ShowFictureSettings()
                'Wenn kei Messablauft laufen 
                If Not MessauftragLaeuft Then
                    StatusFixturePlaces()
                End If
                myToolTip.Show(Languege.Menu(39), butConfigPallet)
                dgvFictureAssignment.Visible = True
                ' Tints the pallet button's image by passing the resource image and fixed factors
                ' to BildMitGeaenderteFarbe.
                butConfigPallet.BackgroundImage = BildMitGeaenderteFarbe(My.Resources.button_action_make_fav, 1.0F, -0.1F, 1.0F, 0.0F, 4)
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the pallet offsets and directions from the text boxes into APPSetting in order. A
    ''' non-numeric box makes CInt or CDbl throw, which ends the copy there and leaves the fields
    ''' before it already updated.
    ''' </summary>
    Public Sub AktuelleWerteUebernahme()
        Try
            APPSetting.SpannplatzRichtung = Lbl_SpannplatzRichtung.Text
            APPSetting.ReihenRichtung = Lbl_ReihenRichtung.Text
            APPSetting.SpannplatzRichtungAnzahlDerVersaetze = CInt(tbx_SpannplatzRichtungAnzahlDerVersaetze.Text)
            APPSetting.ReihenRichtungAnzahlDerVersaetze = CInt(tbx_ReihenRichtungAnzahlDerVersaetze.Text)
            APPSetting.SpannplatzRichtungOffset = CDbl(tbx_SpannplatzRichtungOffset.Text)
            APPSetting.ReihenRichtungOffset = CDbl(tbx_ReihenRichtungOffset.Text)
            APPSetting.AktuellerLaufPalette = CDbl(tbx_AktuellerLauf.Text)
            APPSetting.StartOffsetX = CDbl(tbx_StartOffsetX.Text)
            APPSetting.StartOffsetY = CDbl(tbx_StartOffsetY.Text)
            APPSetting.StartOffsetZ = CDbl(tbx_StartOffsetZ.Text)
            WKSFileFuerPalettenVersatz = cbx_ListeDerExtAusrichtungen.Text
            ' An empty alignment selection clears the alignment ID; otherwise the ID is read from
            ' the selected file by AusrichtungIDAusDatei.
            Select Case WKSFileFuerPalettenVersatz
                Case ""
                    WKSFuerPalettenVersatz = ""
                Case Else
                    WKSFuerPalettenVersatz = AusrichtungIDAusDatei(WKSFileFuerPalettenVersatz)
            End Select
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub
End Class
