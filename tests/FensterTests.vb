Imports System.Diagnostics
Imports System.Drawing
Imports System.Reflection
Imports PCDMIS_OI

''' <summary>Programm schließen und Beenden, Lizenzinfo und Info, Sicherheit, Bildanzeigen, Add-ons.</summary>
Public Class FensterTests

    ''' <summary>
    ''' Private instance members: Meldung reads the message box's private string fields with it, and
    ''' the tests reach protected mouse methods and private event handlers by reflection with it.
    ''' </summary>
    Private Const NP As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    ''' <summary>Führt den Auslöser aus und gibt die Texte der MessageBox zurück, die er zeigt; sie wird
    ''' dabei geschlossen (Mono: MessageBoxForm).</summary>
    Private Shared Function Meldung(Ausloeser As Action) As String
        Dim Text As String = Nothing
        ' The timer ticks on the UI thread every 100 ms. It keeps ticking while the message box
        ' runs its own modal loop inside Ausloeser, so it is the tick that closes the box and lets
        ' Ausloeser return.
        Dim T As New System.Windows.Forms.Timer With {.Interval = 100}
        AddHandler T.Tick, Sub()
                               ' ToList takes a snapshot first, because closing a form while
                               ' walking Application.OpenForms directly would change the
                               ' collection being enumerated.
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If f.GetType().Name = "MessageBoxForm" Then
                                       ' The timer is disposed before the box is closed, so no
                                       ' later tick looks for another box. Each call of Meldung
                                       ' therefore catches only the first message box shown.
                                       T.Dispose()
                                       ' All private string fields of the box are joined with line
                                       ' feeds. Callers can only check the result with Contains,
                                       ' never for equality. If no box appears, Text stays
                                       ' Nothing.
                                       Text = String.Join(vbLf, f.GetType().GetFields(NP).Where(Function(x) x.FieldType Is GetType(String)).Select(Function(x) CStr(x.GetValue(f))))
                                       f.Close()
                                       Exit For
                                   End If
                               Next
                           End Sub
        T.Start()
        ' This returns only after the tick has closed the box, so Text is already filled when it
        ' is returned.
        Ausloeser()
        Return Text
    End Function

    ''' <summary>Runs the body on the UI thread with the add-ons' trace written down (ImUiThread).</summary>
    Private Shared Sub MitMitschrift(Rumpf As Action(Of AddOnMitschrift))
        Dim Mitschrift As New AddOnMitschrift
        ' Trace.Listeners is process-wide. Every line written through Trace while the body runs
        ' lands in Zeilen, not only lines from the add-ons.
        Trace.Listeners.Add(Mitschrift)
        Try
            ImUiThread(Sub() Rumpf(Mitschrift))
        Finally
            ' The listener is removed in Finally, so a failed assertion does not leave it
            ' collecting the trace lines of later tests.
            Trace.Listeners.Remove(Mitschrift)
        End Try
    End Sub

    ''' <summary>Schreibt mit, was die Add-ons (Platzhalter) über Trace melden.</summary>
    Private Class AddOnMitschrift
        Inherits TraceListener
        Public ReadOnly Zeilen As New List(Of String)
        ''' <summary>
        ''' Write is ignored, so only whole lines written with WriteLine are recorded. A message
        ''' written in parts leaves no entry.
        ''' </summary>
        Public Overrides Sub Write(message As String)
        End Sub
        Public Overrides Sub WriteLine(message As String)
            Zeilen.Add(message)
        End Sub
        ''' <summary>Die Zugriffspunkte der gerufenen Add-ons, in ihrer Reihenfolge.</summary>
        Public Function AddOns() As IEnumerable(Of String)
            ' Takes the second space-separated word and drops the prefix. For example, "x
            ' PCDOIAddOn_BeforeProgramStart y" gives "BeforeProgramStart". A recorded line without
            ' a space makes the index 1 throw.
            Return Zeilen.Select(Function(z) z.Split(" "c)(1).Replace("PCDOIAddOn_", ""))
        End Function
    End Class

    ''' <summary>
    ''' Writes an 8 x 6 pixel PNG under Name into the settings folder and returns the full path. The
    ''' image tests assert that size to show the file itself was loaded.
    ''' </summary>
    Private Shared Function BildDatei(Name As String) As String
        Dim Datei As String = APPSetting.FolderAlleUserEinstellungen & Name
        Using Bild As New Bitmap(8, 6)
            Bild.Save(Datei, Imaging.ImageFormat.Png)
        End Using
        Return Datei
    End Function

    <Fact>
    Public Sub ProgrammSchliessenSchliesstDasGeoeffneteMessprogramm()
        ImUiThread(Sub()
                       Dim Haupt = OhneLoad(Starten())
                       Dim Datei As String = APPSetting.FolderAlleUserEinstellungen & "Teil.PRG"
                       File.WriteAllLines(Datei, {"ASSIGN/V1=1"})
                       ' The count is taken before opening, so the equal count after the click
                       ' shows that the opened program, and only it, was closed again.
                       Dim Offen As Integer = PCD.App.PartPrograms.Count
                       PCD.Part = PCD.App.PartPrograms.Open(Datei, "OFFLINE")
                       ' The open flag and the enabled menu are set by hand, as opening would set
                       ' them. The click then has a state to undo, and each assertion below checks
                       ' one piece of it.
                       PP_Geöffnet = True
                       Haupt.ProgrammSchließenMenu.Enabled = True

                       Haupt.ProgrammSchließenMenu.PerformClick()

                       Assert.Equal(Offen, PCD.App.PartPrograms.Count)
                       Assert.Null(PCD.Part)
                       Assert.False(PP_Geöffnet)
                       Assert.False(Haupt.ProgrammSchließenMenu.Enabled)
                   End Sub)
    End Sub

    <Fact>
    Public Sub LizenzinfoUndInfoZeigenDieVerweigerteLizenz()
        ImUiThread(Sub()
                       Dim Haupt = OhneLoad(Starten())
                       ' The license box names the license file and reports it as not valid.
                       ' Meldung closes the box and returns its texts.
                       Dim Lizenz As String = Meldung(Sub() Haupt.LizenzinfoMenu.PerformClick())
                       Assert.Contains("PCDOI_license.dat", Lizenz)
                       Assert.Contains("Valid: No", Lizenz)

                       Dim Info As String = Meldung(Sub() Haupt.InfoUeberMenu.PerformClick())
                       ' The info box names the settings folder and repeats the refused license.
                       ' The main window stays visible through both boxes.
                       Assert.Contains(APPSetting.FolderAlleUserEinstellungen, Info)
                       Assert.Contains("License valid: No", Info)
                       Assert.True(Haupt.Visible)

                       ' The start screens follow the mouse that drags them, by the mouse's own way.
                       For Each Anzeige As Form In {Global.PCDMIS_OI.My.MyProject.Forms.frmStartanzeige, New Splash()}
                           Anzeige.Show()
                           Anzeige.Location = New Point(100, 100)
                           ' OnMouseDown and OnMouseMove are protected on Control, so they are
                           ' called by reflection with the left button pressed.
                           GetType(Control).GetMethod("OnMouseDown", NP).Invoke(Anzeige, {New MouseEventArgs(MouseButtons.Left, 1, 10, 10, 0)})
                           GetType(Control).GetMethod("OnMouseMove", NP).Invoke(Anzeige, {New MouseEventArgs(MouseButtons.Left, 0, 30, 20, 0)})
                           ' Down at (10,10) and a move to (30,20) is a shift of (20,10). The form
                           ' therefore goes from (100,100) to (120,110).
                           Assert.Equal(New Point(120, 110), Anzeige.Location)
                       Next
                   End Sub)
    End Sub

    <Fact>
    Public Sub SicherheitGibtMitDemPasswortEinstellungenUndLoeschenFrei()
        ImUiThread(Sub()
                       Dim Haupt = OhneLoad(Starten())
                       ' With Freigabe False and the settings menu disabled, every assertion after
                       ' the password shows a change made by the release itself.
                       APPSetting.EinstellungenPasswort = "geheim"
                       Freigabe = False
                       Haupt.EinstellungenMenu.Enabled = Freigabe

                       Haupt.SicherheitMenu.PerformClick()
                       Dim Passwort = Global.PCDMIS_OI.My.MyProject.Forms.frmPasswort
                       Assert.True(Passwort.Visible)
                       ' The password form replaces the main window until it is left again.
                       Assert.False(Haupt.Visible)
                       Passwort.tbx_Passwort.Text = "geheim"
                       Passwort.but_Uebernehmen.PerformClick()

                       ' After the correct password the release is set. The password form gives
                       ' way to the main window, and rows can now be deleted in all three job
                       ' grids.
                       Assert.True(Freigabe)
                       Assert.False(Passwort.Visible)
                       Assert.True(Haupt.Visible)
                       Assert.True(Haupt.EinstellungenMenu.Enabled)
                       Assert.True(Haupt.dgvMessauftragEinzell.AllowUserToDeleteRows)
                       Assert.True(Haupt.dgvMessauftragListen.AllowUserToDeleteRows)
                       Assert.True(Haupt.dgvMessauftragListenPalettenlauf.AllowUserToDeleteRows)

                       Haupt.EinstellungenMenu.PerformClick()
                       Dim Einstellungen = Global.PCDMIS_OI.My.MyProject.Forms.FrmEinstellungen
                       ' The settings dialog opened after release has both the add-on group and
                       ' the PCDMIS group enabled.
                       Assert.True(Einstellungen.GrpUseAddOns.Enabled)
                       Assert.True(Einstellungen.grb_PCDMIS.Enabled)
                   End Sub)
    End Sub

    <Fact>
    Public Sub FalschesPasswortGibtNichtsFrei()
        ImUiThread(Sub()
                       Dim Haupt = OhneLoad(Starten())
                       APPSetting.EinstellungenPasswort = "geheim"
                       Freigabe = False
                       Haupt.EinstellungenMenu.Enabled = Freigabe
                       Haupt.SicherheitMenu.PerformClick()
                       Dim Passwort = Global.PCDMIS_OI.My.MyProject.Forms.frmPasswort
                       Passwort.tbx_Passwort.Text = "falsch"

                       ' The wrong password shows a box whose text contains message 14 of
                       ' KommentareFuerMSGBOX. Meldung closes that box so the click returns.
                       Dim Hinweis As String = Meldung(Sub() Passwort.but_Uebernehmen.PerformClick())

                       Assert.Contains(Languege.KommentareFuerMSGBOX(14), Hinweis)
                       Assert.False(Freigabe)
                       ' Nothing is released. The password form stays open with its field emptied,
                       ' so a new attempt starts blank.
                       Assert.False(Haupt.EinstellungenMenu.Enabled)
                       Assert.True(Passwort.Visible)
                       Assert.Equal("", Passwort.tbx_Passwort.Text)
                   End Sub)
    End Sub

    <Fact>
    Public Sub KlickAufDasTeilbildZeigtEsGrossUndWiederZurueck()
        ImUiThread(Sub()
                       Dim Haupt = OhneLoad(Starten())
                       ' The picture is set directly as a Bitmap, with no file behind it.
                       Haupt.pic_Teil.Image = New Bitmap(8, 6)

                       Klicken(Haupt.pic_Teil)
                       Dim Gross = Global.PCDMIS_OI.My.MyProject.Forms.FrmAnzeigeBildPalette
                       Assert.True(Gross.Visible)
                       Assert.False(Haupt.Visible)
                       ' Assert.Same shows that the large view is given the very Image object of
                       ' pic_Teil.
                       Assert.Same(Haupt.pic_Teil.Image, Gross.pic_Anzeige.Image)

                       ' A click on the large picture closes the view and brings the main window
                       ' back.
                       Klicken(Gross.pic_Anzeige)
                       Assert.False(Gross.Visible)
                       Assert.True(Haupt.Visible)
                   End Sub)
    End Sub

    <Fact>
    Public Sub KlickAufDasGruppenbildZeigtDieBilddatei()
        ImUiThread(Sub()
                       Dim Haupt = OhneLoad(Starten())
                       ' Here the picture comes from a file: BildGruppe holds its path. The 8 x 6
                       ' size of the shown image proves that this file was read.
                       BildGruppe = BildDatei("Gruppe.png")

                       Klicken(Haupt.Pic_Gruppe)
                       Dim Gross = Global.PCDMIS_OI.My.MyProject.Forms.frmAnzeigeBildGruppe
                       Assert.True(Gross.Visible)
                       Assert.False(Haupt.Visible)
                       Assert.Equal(New Size(8, 6), Gross.pic_Anzeige.Image.Size)

                       Klicken(Gross.pic_Anzeige)
                       Assert.False(Gross.Visible)
                       Assert.True(Haupt.Visible)
                   End Sub)
    End Sub

    ''' <summary>Rechtsklick auf den Zeilenkopf der Palettenliste zeigt das Bild der Zeile; beim Schließen
    ''' läuft das Add-on "nach dem Schließen des Bildfensters".</summary>
    <Fact>
    Public Sub BildanzeigeDerPalettenlisteUndIhrAddOnBeimSchliessen()
        MitMitschrift(Sub(Mitschrift)
                          Dim Haupt = OhneLoad(Starten())
                          ' Selecting tab 2 and formatting the pallet list creates the
                          ' BildPfad_Liste column before the two rows are filled.
                          Haupt.RegisterKarten.SelectedIndex = 2
                          PalettenlaufProgrammeListeFormatierung()
                          Haupt.dgvMessauftragListenPalettenlauf.RowCount = 2
                          Haupt.dgvMessauftragListenPalettenlauf.Rows(0).Cells("BildPfad_Liste").Value = BildDatei("Teil.png")
                          ' The add-on after closing the picture form is switched on with the
                          ' single entry "Main", so one trace line is expected when the form
                          ' closes.
                          APPSetting.UseAddOns.UseAddOnAfterClosingOfPictureForm.Use = True
                          APPSetting.UseAddOns.UseAddOnAfterClosingOfPictureForm.ListOfUsedMethod = "Main"

                          ' Column -1 and row 0 address the row header of the first row. The right
                          ' button is the one the handler reacts to.
                          Dim e As New DataGridViewCellMouseEventArgs(-1, 0, 2, 2, New MouseEventArgs(MouseButtons.Right, 1, 2, 2, 0))
                          ' Monos DataGridView.OnCellMouseDown kennt den Zeilenkopf (Spalte -1) nicht: der Handler direkt.
                          GetType(FrmHaupt).GetMethod("DgvMessauftragListenPalettenlauf_CellMouseDown", NP).Invoke(Haupt, {Haupt.dgvMessauftragListenPalettenlauf, e})
                          Dim Bild = Global.PCDMIS_OI.My.MyProject.Forms.FrmBildanzeige
                          Assert.True(Bild.Visible)
                          Assert.False(Haupt.Visible)
                          Assert.Equal(New Size(8, 6), Bild.pic_Anzeige.Image.Size)
                          ' No add-on has run while the picture is shown; only closing the form
                          ' calls it.
                          Assert.Empty(Mitschrift.Zeilen)

                          Bild.Close()
                          Assert.True(Haupt.Visible)
                          ' Assert.Single with a predicate requires exactly one recorded line
                          ' naming that access point.
                          Assert.Single(Mitschrift.Zeilen, Function(z) z.Contains("PCDOIAddOn_AfterClosingOfPictureForm"))
                      End Sub)
    End Sub

    ''' <summary>Jeder Eintrag der Methodenliste ruft das Add-on einmal; ausgeschaltet läuft keins.</summary>
    <Fact>
    Public Sub AddOnsLaufenJeEintragDerListeUndNurEingeschaltet()
        MitMitschrift(Sub(Mitschrift)
                          OhneLoad(Starten())
                          ' "Main||Zweite|" holds two empty entries. Two recorded lines, both at
                          ' BeforeProgramStart, show that only the nonempty entries Main and
                          ' Zweite call the add-on, each once.
                          Assert.True(RunAddOns(True, "Main||Zweite|", "", "Before start part program"))
                          Assert.Equal(2, Mitschrift.Zeilen.Count)
                          Assert.All(Mitschrift.Zeilen, Sub(z) Assert.Contains("PCDOIAddOn_BeforeProgramStart", z))

                          ' Switched off, no add-on runs: the call still returns True, and the
                          ' count stays at 2.
                          Assert.True(RunAddOns(False, "Main", "", "Before start part program"))
                          Assert.Equal(2, Mitschrift.Zeilen.Count)
                      End Sub)
    End Sub

    ''' <summary>Einstellungen in der INI-Datei (Einstellungspfad wählbar): der Start liest die Liste des
    ''' Add-ons beim Start der Oberfläche so, wie Übernehmen sie gespeichert hat, und ruft es je Eintrag.</summary>
    <Fact>
    Public Sub ImIniModusLiestDerStartDieGespeicherteListeDesStartAddOns()
        MitMitschrift(Sub(Mitschrift)
                          Dim Haupt = OhneLoad(Starten())
                          Freigabe = True
                          Haupt.EinstellungenMenu.Enabled = Freigabe
                          Haupt.EinstellungenMenu.PerformClick()
                          Dim Einstellungen = Global.PCDMIS_OI.My.MyProject.Forms.FrmEinstellungen
                          ' Checking the path option keeps the settings in the INI form. The added
                          ' row joins the list for the start of the interface, and Übernehmen
                          ' saves it.
                          Einstellungen.chk_APPEinstellungenPfadWaehlbar.Checked = True
                          Einstellungen.chkUseAddOnStartOfOperatorInterface.Checked = True
                          Einstellungen.dgvUseAddOnStartOfOperatorInterface.Rows.Add("Zweite")
                          Einstellungen.but_Uebernehmen.PerformClick()
                          ' The list in memory is cleared, so the value asserted later can only
                          ' come from reading the saved settings.
                          APPSetting.UseAddOns.UseAddOnStartOfOperatorInterface.ListOfUsedMethod = ""

                          ' Load liest die Einstellungen in UserRights (vor der Lizenzprüfung).
                          GetType(FrmHaupt).GetMethod("UserRights", NP).Invoke(Haupt, Nothing)
                          ' After UserRights the path option is read back set. The list comes back
                          ' as its entries joined by "|". The add-on at the start of the interface
                          ' ran once for each of its two entries.
                          Assert.True(APPSetting.APPEinstellungenPfadWaehlbar)
                          Assert.Equal("Main|Zweite", APPSetting.UseAddOns.UseAddOnStartOfOperatorInterface.ListOfUsedMethod)
                          Assert.Equal({"OnStartOfOperatorInterface", "OnStartOfOperatorInterface"}, Mitschrift.AddOns())
                      End Sub)
    End Sub

    ''' <summary>Eine Barcodedatei startet einen Einzellauf: nach dem Lesen der Datei, beim Start über das
    ''' Barcodefeld und vor dem Ausführen läuft das Add-on des Zugriffspunkts je Eintrag seiner eigenen Liste.</summary>
    <Fact>
    Public Sub BarcodedateiUndLaufstartRufenIhreAddOnsMitDerEigenenListe()
        MitMitschrift(Sub(Mitschrift)
                          Dim Haupt = OhneLoad(Starten())
                          APPSetting.Lauftyp = "Einfachlauf"
                          ' A single run started from a barcode file. The file holds "111" and is
                          ' not split. Scanning always starts A.PRG, which holds one assignment.
                          APPSetting.ShutDownCounter = 100
                          APPSetting.VerzoegerungsZeitBeimBCStart = 1
                          APPSetting.BarcodeNichtSplitten = True
                          APPSetting.NachEinscannenImmerEinProgrammStartenEinfachlauf = True
                          APPSetting.StartProgrammNameEinfachlauf = APPSetting.FolderAlleUserEinstellungen & "A.PRG"
                          File.WriteAllLines(APPSetting.StartProgrammNameEinfachlauf, {"ASSIGN/V1=5"})
                          APPSetting.StartMitBarCodeActiv = True
                          APPSetting.StartBarcodeReadingByHand = True
                          APPSetting.BarcodeFileForReading = APPSetting.FolderAlleUserEinstellungen & "BarcodeStartFile.txt"
                          File.WriteAllLines(APPSetting.BarcodeFileForReading, {"111"})
                          With APPSetting.UseAddOns
                              ' The textbox access point and BeforeProgramStart get their own
                              ' lists. The first access point gets none set here and is expected
                              ' once.
                              .UseAddOnAfterReceivedDataFromBarCodeReader.Use = True
                              .UseAddOnAfterReceivedDataFromBarCodeReaderForTextBox.Use = True
                              .UseAddOnAfterReceivedDataFromBarCodeReaderForTextBox.ListOfUsedMethod = "Main|Zweite|Dritte"
                              .UseAddOnBeforeProgramStart.Use = True
                              .UseAddOnBeforeProgramStart.ListOfUsedMethod = "Main|Zweite"
                          End With

                          ' WartenBis (limit 20) covers the time until the program is executed,
                          ' which ends the sequence with BeforeProgramStart.
                          Haupt.MenueBarcodeFileReadingActivateDoubleClick()
                          ' Bis der Host das Programm ausführt.
                          Assert.True(WartenBis(Function() Mitschrift.Zeilen.Any(Function(z) z.Contains("BeforeProgramStart")), 20))
                          ' Each access point runs once per entry of its own list: one reader
                          ' call, three textbox calls for "Main|Zweite|Dritte", then two
                          ' program-start calls for "Main|Zweite". The textbox point reports
                          ' itself as ByTextbox.
                          Assert.Equal({"AfterReceivedDataFromBarCodeReader", "AfterReceivedDataFromBarCodeReaderByTextbox", "AfterReceivedDataFromBarCodeReaderByTextbox",
                                        "AfterReceivedDataFromBarCodeReaderByTextbox", "BeforeProgramStart", "BeforeProgramStart"},
                                       Mitschrift.AddOns())
                      End Sub)
    End Sub

    ''' <summary>Am Ende eines Palettenlaufs läuft das Add-on vor dem Schließen des Programms je Eintrag
    ''' seiner Liste, dann das nach dem Schließen.</summary>
    <Fact>
    Public Sub PalettenlaufendeRuftDieAddOnsVorUndNachDemSchliessen()
        MitMitschrift(Sub(Mitschrift)
                          ' Starten is used here without OhneLoad. PalettenlaufTests.Vorbereiten
                          ' prepares the pallet run with the given program lines.
                          Dim Haupt = Starten()
                          PalettenlaufTests.Vorbereiten(Haupt, 1, 1, "SET_ACTIVE_TIP/ID=T1A0B0", "START_ALIGN/ID=A1,REF_ID#1=STARTUP", "END_ALIGN/", "MAN_DCC_MODE/MODE_TYPE=1")
                          With APPSetting.UseAddOns
                              .UseAddOnBeforeProgramClose.Use = True
                              .UseAddOnBeforeProgramClose.ListOfUsedMethod = "Main|Zweite"
                              ' The after-close add-on is switched on without a list of its own
                              ' being set, and it is expected once.
                              .UseAddOnIfProgramClosed.Use = True
                          End With

                          Klicken(Haupt.but_Palettenprogramm_Start)
                          ' The run is over once MessauftragLaeuft turns False. Then the
                          ' before-close add-on has run twice for "Main|Zweite", followed by the
                          ' after-close add-on once.
                          Assert.True(WartenBis(Function() Not MessauftragLaeuft, 20))
                          Assert.Equal({"BeforeClosingPartProgram", "BeforeClosingPartProgram", "AfterClosingPartProgram"},
                                       Mitschrift.AddOns())
                      End Sub)
    End Sub

    ''' <summary>Beenden (Menü und Schließen des Fensters) läuft über APPSchliessen, das mit End den Prozess
    ''' beendet; es wird darum nicht aufgerufen. Geprüft werden seine Schritte davor: beim Schließen
    ''' speichert EinstellungenSchreiben, ohne die geänderte Einzellaufliste aus der Datei neu zu laden (sonst
    ''' ginge die Änderung vor der Frage verloren), und die Frage nennt die Registerkarte und gibt die
    ''' Antwort zurück.</summary>
    <Fact>
    Public Sub BeimBeendenBleibtDieGeaenderteListeFuerDieSpeicherfrageErhalten()
        ImUiThread(Sub()
                       Dim Haupt = OhneLoad(Starten())
                       ' The grid is formatted and EinzellaufEinrichtung.ini is given a single
                       ' entry line. This differs from the four rows put into the grid next, so a
                       ' reload can be told apart from a kept list.
                       GridMessauftragEinzellFormatierung()
                       File.WriteAllLines(APPSetting.FolderAlleUserEinstellungen & "EinzellaufEinrichtung.ini", {"A.PRG;" & APPSetting.FolderAlleUserEinstellungen & ";;;0"})
                       Haupt.dgvMessauftragEinzell.RowCount = 4
                       GeladeneListeGeaendert = True

                       ' While APP_WirdGeschlossen is set, EinstellungenSchreiben keeps the 4
                       ' changed rows. Without it, the list is loaded again from the file, which
                       ' yields the 2 rows asserted below.
                       APP_WirdGeschlossen = True
                       EinstellungenSchreiben()
                       Assert.Equal(4, Haupt.dgvMessauftragEinzell.RowCount)
                       APP_WirdGeschlossen = False
                       EinstellungenSchreiben()
                       Assert.Equal(2, Haupt.dgvMessauftragEinzell.RowCount)

                       Dim Antwort As Boolean = True
                       ' InfoListeSpeichern puts the tab text in upper case into its question. The
                       ' box closed by Meldung makes it return False.
                       Dim Frage As String = Meldung(Sub() Antwort = InfoListeSpeichern(Haupt.RegisterKarten.TabPages.Item(0).Text))
                       Assert.Contains(Haupt.RegisterKarten.TabPages.Item(0).Text.ToUpper, Frage)
                       Assert.False(Antwort)
                   End Sub)
    End Sub

End Class
