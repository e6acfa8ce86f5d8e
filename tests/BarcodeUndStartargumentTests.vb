Imports System.Drawing
Imports System.Reflection
Imports PCDMIS_OI

''' <summary>
''' Checks that a barcode entered in the main window, a barcode file or the start-argument settings
''' leads to the right measuring program or list. Each test runs its body through ImUiThread and
''' gets the main window from Starten. Most tests prepare the two-row single-run list with
''' EinzellisteEinrichten. A scan is made by setting the text of tbxBarkodeStart.
''' GestartetesProgramm then reads the part the shared host has opened, so these tests rely on
''' PCD.Part being cleared before the scan. All settings sit in the shared APPSetting object, so
''' each test sets the flags it depends on before it acts.
''' </summary>
Public Class BarcodeUndStartargumentTests

    ''' <summary>Single list with A.PRG (barcode 111) and B.PRG (barcode 222); returns the program folder.
    ''' The main window counts as created, so the end of a run does not run its Load.</summary>
    Private Function EinzellisteEinrichten(Haupt As FrmHaupt) As String
        OhneLoad(Haupt)
        ' The cell assignments below address columns by name (Programm_Einzell, Barcode_Einzell),
        ' and those columns come from this formatting, so it has to run before the rows are
        ' filled.
        GridMessauftragEinzellFormatierung()
        APPSetting.Lauftyp = "Einfachlauf"
        ' A high counter means the host is not restarted during the run, as in Vorbereiten of the
        ' run tests.
        APPSetting.ShutDownCounter = 100
        ' With splitting off, the whole scanned text is compared with Barcode_Einzell; the
        ' split-pattern test turns this back on.
        APPSetting.BarcodeNichtSplitten = True
        APPSetting.BildBeiBCAnzeigen = False
        ' Off here, so a scan starts the program of the matching row; the locked-row test switches
        ' it on to check the fixed program.
        APPSetting.NachEinscannenImmerEinProgrammStartenEinfachlauf = False
        ' Kept small so the start after a scan does not hold up the waits below.
        APPSetting.VerzoegerungsZeitBeimBCStart = 1
        ' Set by the list load of the command-line start (SchaltflaecheEinzelllaufLadenUeberKommandozeile).
        APPSetting.FarbeFrei = Color.Black
        APPSetting.FarbeGesperrt = Color.LightBlue
        ' GestartetesProgramm waits for PCD.Part to become non-Nothing, so a part left by an
        ' earlier test would look like an immediate start.
        PCD.Part = Nothing
        Dim Ordner As String = APPSetting.FolderAlleUserEinstellungen & "Programme/"
        Directory.CreateDirectory(Ordner)
        File.WriteAllLines(Ordner & "A.PRG", {"ASSIGN/V1=5"})
        File.WriteAllLines(Ordner & "B.PRG", {"ASSIGN/V1=6"})
        With Haupt.dgvMessauftragEinzell
            ' The tests address the rows by index: Rows(1) is the B.PRG row that gets locked or
            ' coloured.
            .Rows.Add(2)
            .Rows(0).Cells("Programm_Einzell").Value = "A.PRG"
            .Rows(0).Cells("Pfad_Einzell").Value = Ordner
            .Rows(0).Cells("Barcode_Einzell").Value = "111"
            .Rows(1).Cells("Programm_Einzell").Value = "B.PRG"
            .Rows(1).Cells("Pfad_Einzell").Value = Ordner
            .Rows(1).Cells("Barcode_Einzell").Value = "222"
        End With
        ' Callers join this folder with a file name and compare the result with PCD.Part.FullName.
        Return Ordner
    End Function

    ''' <summary>The program the host has open once the run has been started (Nothing if none within the time).</summary>
    Private Function GestartetesProgramm(Optional Sekunden As Integer = 10) As String
        ' The result of the wait is ignored. PCD.Part is checked again afterwards, so a timeout
        ' gives Nothing instead of failing on a missing part.
        WartenBis(Function() PCD.Part IsNot Nothing, Sekunden)
        Return If(PCD.Part Is Nothing, Nothing, PCD.Part.FullName)
    End Function

    <Fact>
    Public Sub BarcodeImEinzellaufStartetDasProgrammDerPassendenZeile()
        ImUiThread(Sub()
                       Dim Haupt = Starten()
                       Dim Ordner = EinzellisteEinrichten(Haupt)
                       ' With splitting off, "222" matches the barcode of row 1, so B.PRG is
                       ' expected to open.
                       Haupt.tbxBarkodeStart.Text = "222"
                       Assert.Equal(Ordner & "B.PRG", GestartetesProgramm())
                       ' The box is emptied after the scan, ready for the next one.
                       Assert.Equal("", Haupt.tbxBarkodeStart.Text)
                       Assert.True(WartenBis(Function() Haupt.StatusText.Text = MessauftragErgfolgreich, 15), Haupt.StatusText.Text)
                       ' B.PRG holds only an ASSIGN and no dimension, and its row still gets the
                       ' single-run in-tolerance colour.
                       Assert.Equal(APPSetting.FarbeGemessen_IOEinzell, Haupt.dgvMessauftragEinzell.Rows(1).DefaultCellStyle.BackColor)
                   End Sub)
    End Sub

    ''' <summary>The split pattern cuts the start string out of the scan: by length, and by separator.</summary>
    <Fact>
    Public Sub SplitmusterNachLaengeUndNachTrennzeichen()
        ImUiThread(Sub()
                       Dim Haupt = Starten()
                       Dim Ordner = EinzellisteEinrichten(Haupt)
                       ' With splitting on, BarcodeSplitParameter decides which part of the scan
                       ' is compared with the barcodes of the list.
                       APPSetting.BarcodeNichtSplitten = False
                       ' Starts are 1-based. "XYZ111" is cut into "XYZ" (start 1, length 3) and
                       ' "111" (start 4, length 3). A.PRG is expected, so the second section, the
                       ' one with an entry in VariablenNummern, is the start string.
                       BarcodeSplitParameter = New Trennmuster With {.MusterType = MusterTypes.NachLaenge, .VariablenAnzahl = 2,
                           .VariablenIDs = {"1", "2"}, .VariablenNummern = {"", "1"}, .AbschnittStart = {"1", "4"}, .AbschnittsLaenge = {"3", "3"}}
                       Haupt.tbxBarkodeStart.Text = "XYZ111"
                       Assert.Equal(Ordner & "A.PRG", GestartetesProgramm())
                   End Sub)
        ' A fresh window and list are set up, and EinzellisteEinrichten clears PCD.Part again, so
        ' the part opened by the first case cannot satisfy the second.
        ImUiThread(Sub()
                       Dim Haupt = Starten()
                       Dim Ordner = EinzellisteEinrichten(Haupt)
                       APPSetting.BarcodeNichtSplitten = False
                       ' At "-", "XYZ-222" splits into "XYZ" and "222"; the second matches row 1,
                       ' B.PRG.
                       BarcodeSplitParameter = New Trennmuster With {.MusterType = MusterTypes.NachTrennzeichen, .TrennString = "-",
                           .VariablenAnzahl = 2, .VariablenIDs = {"1", "2"}, .VariablenNummern = {"", "1"}}
                       Haupt.tbxBarkodeStart.Text = "XYZ-222"
                       Assert.Equal(Ordner & "B.PRG", GestartetesProgramm())
                   End Sub)
    End Sub

    ''' <summary>A locked row and an unknown barcode start nothing (the message is answered); a fixed
    ''' program starts whatever is scanned.</summary>
    <Fact>
    Public Sub GesperrteZeileUnbekannterBarcodeUndFestesProgramm()
        ImUiThread(Sub()
                       Dim Haupt = Starten()
                       Dim Ordner = EinzellisteEinrichten(Haupt)
                       ' A row counts as locked only through its fore colour, which must equal
                       ' FarbeGesperrt set in EinzellisteEinrichten.
                       Haupt.dgvMessauftragEinzell.Rows(1).DefaultCellStyle.ForeColor = APPSetting.FarbeGesperrt
                       ' Arranged before the scan because the message appears while the scan is
                       ' handled on this thread.
                       DialogBeantworten()
                       Haupt.tbxBarkodeStart.Text = "222"
                       ' Only 4 seconds, since nothing should start; Nothing here means no part
                       ' opened within that time.
                       Assert.Null(GestartetesProgramm(4))
                       ' The second answer is for the message about the unknown barcode 999.
                       DialogBeantworten()
                       Haupt.tbxBarkodeStart.Text = "999"
                       Assert.Null(GestartetesProgramm(4))
                       ' The box is emptied even when nothing was started.
                       Assert.Equal("", Haupt.tbxBarkodeStart.Text)

                       APPSetting.NachEinscannenImmerEinProgrammStartenEinfachlauf = True
                       APPSetting.StartProgrammNameEinfachlauf = Ordner & "A.PRG"
                       ' PCD.Part is still Nothing because neither scan above opened anything, so
                       ' the wait sees only this start. 999 matches no row, yet A.PRG opens.
                       Haupt.tbxBarkodeStart.Text = "999"
                       Assert.Equal(Ordner & "A.PRG", GestartetesProgramm())
                   End Sub)
    End Sub

    <Fact>
    Public Sub BarcodeInDerListenuebersichtLaedtUndMisstDieListe()
        ImUiThread(Sub()
                       Dim Haupt = Starten()
                       Dim Programme = EinzellisteEinrichten(Haupt)
                       ' Switching to the multiple run and formatting both grids gives the column
                       ' names Liste_Liste, Barcode_Liste and Programm_Mehrfach that are used
                       ' below.
                       APPSetting.Lauftyp = "Mehrfachlauf"
                       GridMessauftragListeFormatierung()
                       GridMessauftragFormatierung()
                       APPSetting.BestaetigungBeiPPStartMitBCOhneBestaetigungMehrfachlauf = False
                       Dim Ordner As String = APPSetting.FolderAlleUserEinstellungen & "Listen/"
                       Directory.CreateDirectory(Ordner)
                       ' L1 refers to an unused folder "/x/"; it is only the non-matching row,
                       ' since only L-2 is scanned.
                       File.WriteAllLines(Ordner & "L1.QMA", {"1;A.PRG;/x/;1"})
                       ' Lines are in run order, so the loaded grid shows B.PRG in row 0 and A.PRG
                       ' in row 1.
                       File.WriteAllLines(Ordner & "L2.QMA", {"1;B.PRG;" & Programme & ";1", "2;A.PRG;" & Programme & ";1"})
                       With Haupt.dgvMessauftragListen
                           .Rows.Add(2)
                           .Rows(0).Cells("Liste_Liste").Value = "L1.QMA"
                           .Rows(0).Cells("Pfad_Liste").Value = Ordner
                           .Rows(0).Cells("Barcode_Liste").Value = "L-1"
                           .Rows(1).Cells("Liste_Liste").Value = "L2.QMA"
                           .Rows(1).Cells("Pfad_Liste").Value = Ordner
                           .Rows(1).Cells("Barcode_Liste").Value = "L-2"
                       End With
                       ' The scan is looked up in the list overview, so its tab and the list view
                       ' are selected first.
                       Haupt.RegisterKarten.SelectedIndex = 1
                       Haupt.rbt_AnsichtListen.Checked = True
                       ' BarcodeNichtSplitten is still True from EinzellisteEinrichten, so "L-2"
                       ' is compared whole and not cut at the "-".
                       Haupt.tbxBarkodeStart.Text = "L-2"
                       ' Messauftrag holds the full path of the loaded list, which is folder plus
                       ' file name.
                       Assert.True(WartenBis(Function() APPSetting.GeladeneListe.Mehrfachlauf.Messauftrag = Ordner & "L2.QMA", 10))
                       Assert.Equal("B.PRG", Haupt.dgvMessauftragMehrfachlauf.Rows(0).Cells("Programm_Mehrfach").Value)
                       Assert.Equal("A.PRG", Haupt.dgvMessauftragMehrfachlauf.Rows(1).Cells("Programm_Mehrfach").Value)
                       ' Without confirmation the scan runs the list.
                       Assert.True(WartenBis(Function() Haupt.StatusText.Text = MessauftragErgfolgreich, 30), Haupt.StatusText.Text)
                       ' Row 1 is A.PRG; a multiple run uses FarbeGemessen_IO, not the single-run
                       ' colour.
                       Assert.Equal(APPSetting.FarbeGemessen_IO, Haupt.dgvMessauftragMehrfachlauf.Rows(1).DefaultCellStyle.BackColor)
                   End Sub)
    End Sub

    ''' <summary>The barcode checkbox switches barcode start on and off: setting, barcode box and lamp.</summary>
    <Fact>
    Public Sub CheckboxSchaltetDenBarcodestart()
        ImUiThread(Sub()
                       Dim Haupt = Starten()
                       APPSetting.APP_Open = True
                       APPSetting.EinstellungenPasswort = ""
                       ' Each change of Checked is asserted straight after, so its effects are in
                       ' place when the property set returns. The lamp checked here is the same
                       ' menu item whose colour shows the file-monitoring state in the next test.
                       Haupt.cbx_MitBarcodeStarten.Checked = True
                       Assert.True(APPSetting.StartMitBarCodeActiv)
                       Assert.True(Haupt.tbxBarkodeStart.Available)
                       Assert.Equal(Color.GreenYellow, Haupt.MenueBarcodeFileReadingActivate.BackColor)
                       Haupt.cbx_MitBarcodeStarten.Checked = False
                       Assert.False(APPSetting.StartMitBarCodeActiv)
                       Assert.False(Haupt.tbxBarkodeStart.Available)
                       Assert.Equal(Color.Red, Haupt.MenueBarcodeFileReadingActivate.BackColor)
                   End Sub)
    End Sub

    ''' <summary>Double-click on the lamp switches file monitoring on: the first line of the barcode file
    ''' starts its program and the file is deleted; a second double-click switches monitoring off.</summary>
    <Fact>
    Public Sub BarcodedateiWirdUeberwachtGelesenUndGeloescht()
        ImUiThread(Sub()
                       Dim Haupt = Starten()
                       Dim Ordner = EinzellisteEinrichten(Haupt)
                       ' Barcode start on, reading not by hand and no measurement running: with
                       ' these, the double click starts the monitoring timer instead of reading
                       ' once, as it does in the by-hand test below.
                       APPSetting.StartMitBarCodeActiv = True
                       APPSetting.StartBarcodeReadingByHand = False
                       APPSetting.WirdGemessen = False
                       APPSetting.BarcodeFileForReading = APPSetting.FolderAlleUserEinstellungen & "BarcodeStartFile.txt"
                       ' The handler is called directly in place of a double click on the lamp.
                       Haupt.MenueBarcodeFileReadingActivateDoubleClick()
                       Assert.True(WartenBis(Function() Haupt.TimerMonitoringBarcodeFileExists.Enabled, 5))
                       Assert.Equal(Color.Orange, Haupt.MenueBarcodeFileReadingActivate.BackColor)
                       ' Written only after the timer runs. Only the first line, "222", is used
                       ' and B.PRG opens; the file is then deleted, so "111" never starts.
                       File.WriteAllLines(APPSetting.BarcodeFileForReading, {"222", "111"})
                       Assert.Equal(Ordner & "B.PRG", GestartetesProgramm())
                       Assert.False(File.Exists(APPSetting.BarcodeFileForReading))
                       ' Lets the run finish so the second double click meets no running
                       ' measurement, as the first did.
                       WartenBis(Function() Not APPSetting.WirdGemessen, 10)

                       Haupt.MenueBarcodeFileReadingActivateDoubleClick()
                       Assert.True(WartenBis(Function() Not Haupt.TimerMonitoringBarcodeFileExists.Enabled, 5))
                       ' The off colour YellowGreen is not the GreenYellow that the checkbox sets.
                       Assert.Equal(Color.YellowGreen, Haupt.MenueBarcodeFileReadingActivate.BackColor)
                   End Sub)
    End Sub

    ''' <summary>Reading by hand: one double-click reads once. An empty file is deleted and starts nothing.</summary>
    <Fact>
    Public Sub BarcodedateiVonHandLeereDateiWirdGeloescht()
        ImUiThread(Sub()
                       Dim Haupt = Starten()
                       EinzellisteEinrichten(Haupt)
                       APPSetting.StartMitBarCodeActiv = True
                       APPSetting.StartBarcodeReadingByHand = True
                       APPSetting.WirdGemessen = False
                       APPSetting.BarcodeFileForReading = APPSetting.FolderAlleUserEinstellungen & "BarcodeStartFile.txt"
                       ' An empty file, so there is no barcode to read.
                       File.WriteAllText(APPSetting.BarcodeFileForReading, "")
                       Haupt.MenueBarcodeFileReadingActivateDoubleClick()
                       Assert.True(WartenBis(Function() Not File.Exists(APPSetting.BarcodeFileForReading), 5))
                       ' In by-hand mode the double click reads once and does not start the
                       ' monitoring timer.
                       Assert.False(Haupt.TimerMonitoringBarcodeFileExists.Enabled)
                       Assert.Null(GestartetesProgramm(3))
                   End Sub)
    End Sub

    ''' <summary>The start-argument list: CmdsList.set is shown, an added row is written as NAME;LIST in
    ''' upper case (rows without a list are left out); with no rows the file is deleted.</summary>
    <Fact>
    Public Sub StartargumentlisteLesenSchreibenUndLoeschen()
        ImUiThread(Sub()
                       Dim Haupt = Starten()
                       Dim Datei As String = APPSetting.FolderAlleUserEinstellungen & "CmdsList.set"
                       File.WriteAllLines(Datei, {"LINIE1;/LISTEN/L1.SIN"})
                       ' The menu opens the default instance of frmStartargumentEinrichten, which
                       ' is why the form is taken from My.Forms next.
                       Haupt.StartargumentlisteEinrichtenMenu.PerformClick()
                       Dim Fenster = Global.PCDMIS_OI.My.MyProject.Forms.frmStartargumentEinrichten
                       With Fenster.dgvStartargumentEinrichtung
                           Assert.Equal("LINIE1", .Rows(0).Cells("Kommandoname").Value)
                           Assert.Equal("/LISTEN/L1.SIN", .Rows(0).Cells("Liste").Value)
                           ' With every row removed, Übernehmen deletes CmdsList.set instead of
                           ' writing an empty file.
                           .Rows.Clear()
                       End With
                       Fenster.but_Uebernehmen.PerformClick()
                       Assert.False(File.Exists(Datei))

                       With Fenster.dgvStartargumentEinrichtung
                           .Rows.Add(2)
                           ' Worked through: "linie2" with "/listen/l2.sim" is written as
                           ' "LINIE2;/LISTEN/L2.SIM", and the "ohneliste" row without a list is
                           ' not written at all.
                           .Rows(0).Cells("Kommandoname").Value = "linie2"
                           .Rows(0).Cells("Liste").Value = "/listen/l2.sim"
                           .Rows(1).Cells("Kommandoname").Value = "ohneliste"
                       End With
                       ' Closing shows the main window again, whose Load ends at the licence check: the
                       ' test takes that FormClosed handler off before the form closes itself.
                       Dim Ereignisse = CType(GetType(System.ComponentModel.Component).GetProperty("Events", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Fenster), System.ComponentModel.EventHandlerList)
                       ' Events is keyed by the static FormClosedEvent object, so setting that
                       ' entry to Nothing removes every FormClosed handler of this form.
                       Ereignisse(GetType(Form).GetField("FormClosedEvent", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)) = Nothing
                       Fenster.but_Uebernehmen.PerformClick()
                       Assert.Equal({"LINIE2;/LISTEN/L2.SIM"}, File.ReadAllLines(Datei))
                       Assert.True(Fenster.IsDisposed)
                   End Sub)
    End Sub

    ''' <summary>Started with an argument, the program polls for QuitOI.dat: the file is deleted and the
    ''' window closes. (The argument handling itself runs only after the licence check.)</summary>
    <Fact>
    Public Sub QuitOIDatBeendetDasMitArgumentGestarteteFenster()
        ImUiThread(Sub()
                       ' Starten prepares the shared state; the new FrmHaupt is never shown, so
                       ' its Load does not run.
                       Starten()
                       Dim Fenster As New FrmHaupt()
                       Dim Marke As String = APPAdresse & "QuitOI.dat"
                       File.WriteAllText(Marke, "")
                       ' The timer is switched on directly, as a start with an argument would do,
                       ' since that start path does not get past the licence check here.
                       Fenster.TimerOIMitArgumentGestartet.Enabled = True
                       ' Disposal is how a closed form is detected; the marker file must be gone
                       ' as well.
                       Assert.True(WartenBis(Function() Fenster.IsDisposed, 5))
                       Assert.False(File.Exists(Marke))
                   End Sub)
    End Sub
End Class
