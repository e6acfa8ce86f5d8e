Imports System.Reflection
Imports PCDMIS_OI

''' <summary>
''' Runs single and multiple measuring runs against the host shared by all tests and checks the
''' result in the grids and in files. Each test prepares the main window with Vorbereiten and writes
''' small programs with Programm and Abmessung. It fills a grid with ListeFuellen, starts through a
''' simulated click in a cell or the start button, and waits for the status text. Abmessung fixes
''' the nominal at 10 with ±0.05, so the measured value chosen per program decides the
''' in/out-of-tolerance colours. Because the host is shared, tests check or close the parts that are
''' left open.
''' </summary>
Public Class EinzelUndMehrfachlaufTests

    ''' <summary>
    ''' Reaches the protected On... methods of DataGridView by reflection, to raise its click events
    ''' without a visible window.
    ''' </summary>
    Private Const NP As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    ''' <summary>
    ''' Hauptfenster wie nach dem Start, dazu die Spaltennamen der Listen (StarteinstellungenHauptForm)
    ''' und ein Lauf ohne Neustart des Hosts. Das Fenster gilt als erzeugt: Show() am Laufende löst dann
    ''' sein Load nicht aus, das an der Lizenzprüfung endet (Mono: Control.is_created).
    ''' </summary>
    Private Shared Function Vorbereiten() As FrmHaupt
        Dim Haupt = Starten()
        OhneLoad(Haupt)
        GridMessauftragEinzellFormatierung()
        GridMessauftragFormatierung()
        APPSetting.ShutDownCounter = 100
        Directory.CreateDirectory(APPSetting.FolderAlleUserEinstellungen & "Programme/")
        Return Haupt
    End Function

    ''' <summary>Schreibt ein Messprogramm für den Host-Platzhalter; gibt den Ordner zurück.</summary>
    Private Shared Function Programm(Name As String, ParamArray Zeilen() As String) As String
        ' All programs go into one folder, and callers join the returned folder with the file
        ' name.
        Dim Ordner As String = APPSetting.FolderAlleUserEinstellungen & "Programme/"
        File.WriteAllLines(Ordner & Name, Zeilen)
        Return Ordner
    End Function

    Private Shared Function Abmessung(Gemessen As String) As String
        ' Worked through: 10.01 is 0.01 off the nominal, inside ±0.05, so it is in tolerance;
        ' 10.08 is 0.08 off and out of tolerance.
        Return "DIM/ID=D1,NOMINAL=10,PLUS_TOL=0.05,MINUS_TOL=0.05,MEASURED=" & Gemessen
    End Function

    ''' <summary>
    ''' Füllt eine Liste wie ihre Ladefunktionen (RowCount, dann Zellen); jede Zeile bekommt ihren eigenen
    ''' Stil, wie in .NET (Mono teilt sonst den Stil der Zeilenvorlage zwischen allen Zeilen).
    ''' </summary>
    Private Shared Sub ListeFuellen(Liste As DataGridView, Spalten() As String, ParamArray Zeilen()() As String)
        ' One row more than there are data rows: two programs give RowCount 3, and the last row
        ' stays empty.
        Liste.RowCount = Zeilen.Length + 1
        For i As Integer = 0 To Liste.RowCount - 1
            Liste.Rows(i).DefaultCellStyle = New DataGridViewCellStyle()
        Next
        For i As Integer = 0 To Zeilen.Length - 1
            For s As Integer = 0 To Spalten.Length - 1
                ' Values are matched to columns by position, so each row array must follow the
                ' order of Spalten.
                Liste.Rows(i).Cells(Spalten(s)).Value = Zeilen(i)(s)
            Next
        Next
    End Sub

    ''' <summary>Ein Mausklick in eine Zelle der Einzellauf-Liste (löst CellMouseClick aus).</summary>
    Private Shared Sub BildzelleKlicken(Haupt As FrmHaupt, Zeile As Integer)
        ' Column index of Grafik_Einzell, the row, a point 5,5 inside the cell, and a single left
        ' click.
        Dim Klick As New DataGridViewCellMouseEventArgs(Haupt.dgvMessauftragEinzell.Columns("Grafik_Einzell").Index, Zeile, 5, 5, New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
        ' Calling the protected OnCellMouseClick raises CellMouseClick as a real click would, and
        ' the handler starts the run of that row.
        GetType(DataGridView).GetMethod("OnCellMouseClick", NP).Invoke(Haupt.dgvMessauftragEinzell, {Klick})
    End Sub

    <Fact>
    Public Sub EinzellaufPerKlickMisstDasProgrammUndFaerbtDieZeile()
        ImUiThread(Sub()
                       Dim Haupt = Vorbereiten()
                       APPSetting.Lauftyp = "Einfachlauf"
                       APPSetting.ProgrammAmEndeSchliessen = False
                       ' A.PRG holds ULAUFTYP as its first command; B.PRG below adds
                       ' UPROGRAMMSTATUS as its second, which the assertions read back.
                       Dim Ordner = Programm("A.PRG", "ASSIGN/ULAUFTYP=""""", Abmessung("10.01"))
                       Programm("B.PRG", "ASSIGN/ULAUFTYP=""""", "ASSIGN/UPROGRAMMSTATUS=""""", Abmessung("10.08"))
                       ListeFuellen(Haupt.dgvMessauftragEinzell, {"Programm_Einzell", "Pfad_Einzell"}, {"A.PRG", Ordner}, {"B.PRG", Ordner})

                       ' Row 1 is B.PRG, whose 10.08 is out of tolerance.
                       BildzelleKlicken(Haupt, 1)

                       Assert.True(WartenBis(Function() Haupt.StatusText.Text = MessauftragErgfolgreich, 15), Haupt.StatusText.Text)
                       ' B ist außer Toleranz: seine Zeile wird NIO gefärbt, A bleibt ungefärbt.
                       Assert.Equal(APPSetting.FarbeGemessen_NIOEinzell, Haupt.dgvMessauftragEinzell.Rows(1).DefaultCellStyle.BackColor)
                       Assert.NotEqual(APPSetting.FarbeGemessen_NIOEinzell, Haupt.dgvMessauftragEinzell.Rows(0).DefaultCellStyle.BackColor)
                       ' Das Programm bleibt offen (ProgrammAmEndeSchliessen aus), mit Lauftyp und Status in seinen Variablen.
                       Assert.Equal(Ordner & "B.PRG", PCD.Part.FullName)
                       ' Commands.Item is 1-based: item 1 is the ULAUFTYP line, item 2 the
                       ' UPROGRAMMSTATUS line, both now filled in quotes.
                       Assert.Equal("""Einfachlauf""", PCD.Part.Commands.Item(1).FlowControlCommand.GetRightSideOfExpression())
                       Assert.Equal("""True""", PCD.Part.Commands.Item(2).FlowControlCommand.GetRightSideOfExpression())
                       Assert.False(APPSetting.WirdGemessen)
                       PCD.Parts.CloseAll()   ' der Host ist allen Tests gemeinsam
                   End Sub)
    End Sub

    <Fact>
    Public Sub EinzellaufMitLokalerKopieHinterlaesstKurzberichtDatierteKopieUndPPLog()
        ImUiThread(Sub()
                       Dim Haupt = Vorbereiten()
                       APPSetting.Lauftyp = "Einfachlauf"
                       APPSetting.MessungMitLokalerProgrammKopie = True
                       APPSetting.ProgrammDefaultPath = APPSetting.FolderAlleUserEinstellungen & "Lokal/"
                       APPSetting.ProgrammkopieAnlegen = True
                       APPSetting.LogDateiSchreiben = True
                       APPSetting.KurzberichtAnzeigen = True
                       APPSetting.FolderForErgebnisKonverterInfos = APPSetting.FolderAlleUserEinstellungen & "Files/"
                       ' The local folder must exist before the run copies the program into it.
                       Directory.CreateDirectory(APPSetting.ProgrammDefaultPath)
                       Dim Ordner = Programm("Teil.PRG", "ASSIGN/ULAUFTYP=""""", Abmessung("10.01"))
                       ListeFuellen(Haupt.dgvMessauftragEinzell, {"Programm_Einzell", "Pfad_Einzell"}, {"Teil.PRG", Ordner})

                       BildzelleKlicken(Haupt, 0)

                       Assert.True(WartenBis(Function() Haupt.StatusText.Text = MessauftragErgfolgreich, 15), Haupt.StatusText.Text)
                       Assert.Equal(APPSetting.FarbeGemessen_IOEinzell, Haupt.dgvMessauftragEinzell.Rows(0).DefaultCellStyle.BackColor)
                       Assert.Equal(0, PCD.Parts.Count)
                       ' Gemessen wurde die lokale Kopie: sie ist wieder gelöscht, das Original unverändert,
                       ' die datierte Kopie neben dem Original trägt den geschriebenen Lauftyp.
                       Assert.False(File.Exists(APPSetting.ProgrammDefaultPath & "Teil.PRG"))
                       Assert.Equal("ASSIGN/ULAUFTYP=""""", File.ReadAllLines(Ordner & "Teil.PRG")(0))
                       ' Assert.Single also checks that exactly one dated copy was made next to
                       ' the original.
                       Dim Kopie As String = Assert.Single(Directory.GetFiles(Ordner, "*____CopyOf_Teil.PRG"))
                       Assert.Equal("ASSIGN/ULAUFTYP=""Einfachlauf""", File.ReadAllLines(Kopie)(0))
                       ' Kurzbericht: LastRunFile.dat mit einem Block für das Teil, im Fenster angezeigt.
                       Dim Bericht() As String = File.ReadAllLines(APPSetting.FolderForErgebnisKonverterInfos & "LastRunFile.dat")
                       Assert.Equal("New Part", Bericht(0))
                       Assert.StartsWith("Name=Teil (", Bericht(1))
                       Dim Anzeige = Assert.Single(Application.OpenForms.OfType(Of frmAnzeigeKurzReport))
                       ' Substring(5) drops "Name=", 5 characters, so "Name=Teil (…" becomes "Teil
                       ' (…", the name shown in the short report.
                       Assert.Equal(Bericht(1).Substring(5), Anzeige.dgvKurzReport.Rows(0).Cells("Teilname").Value)
                       ' PP.log: Start mit Art und Programm, dann das Ende.
                       Dim Log() As String = File.ReadAllLines(APPSetting.FolderAlleUserEinstellungen & "PP.log")
                       Assert.Equal(2, Log.Length)
                       Assert.Contains("Manual-Singles", Log(0))
                       ' The log names the local copy that was measured, not the program in its
                       ' original folder.
                       Assert.Contains(APPSetting.ProgrammDefaultPath & "Teil.PRG", Log(0))
                       Assert.Contains("Successful", Log(1))
                   End Sub)
    End Sub

    <Fact>
    Public Sub ProgrammendeWartetAufDieProzesseAusDerProzessliste()
        ImUiThread(Sub()
                       Dim Haupt = Vorbereiten()
                       APPSetting.Lauftyp = "Einfachlauf"
                       ' The name of the running test process is sure to be found, while
                       ' "KeinSolcherProzess" is not.
                       Dim Prozess As String = Process.GetCurrentProcess().ProcessName
                       File.WriteAllLines(APPSetting.FolderAlleUserEinstellungen & "ProcessList.prl", {"KeinSolcherProzess", Prozess})
                       Dim Ordner = Programm("Teil.PRG", Abmessung("10.01"))
                       ListeFuellen(Haupt.dgvMessauftragEinzell, {"Programm_Einzell", "Pfad_Einzell"}, {"Teil.PRG", Ordner})

                       BildzelleKlicken(Haupt, 0)

                       ' Solange ein Prozess der Liste läuft, zeigt das Fenster ihn und die Zeile bleibt ungefärbt.
                       Assert.True(WartenBis(Function() Application.OpenForms.OfType(Of frmAnzeigeDerProzesse).Any(), 15))
                       ' Only the running process is listed, with ".exe" appended to its name.
                       Assert.Equal({Prozess & ".exe"}, Application.OpenForms.OfType(Of frmAnzeigeDerProzesse).First().lbxProzesse.Items.Cast(Of String).ToArray())
                       ' The run must not end within 2 seconds while that process is on the list.
                       Assert.False(WartenBis(Function() Haupt.StatusText.Text = MessauftragErgfolgreich, 2))
                       Assert.NotEqual(APPSetting.FarbeGemessen_IOEinzell, Haupt.dgvMessauftragEinzell.Rows(0).DefaultCellStyle.BackColor)

                       ' Removing the running process from the file lets the run end, so the list
                       ' is read again while the run waits.
                       File.WriteAllLines(APPSetting.FolderAlleUserEinstellungen & "ProcessList.prl", {"KeinSolcherProzess"})
                       Assert.True(WartenBis(Function() Haupt.StatusText.Text = MessauftragErgfolgreich, 15), Haupt.StatusText.Text)
                       Assert.Equal(APPSetting.FarbeGemessen_IOEinzell, Haupt.dgvMessauftragEinzell.Rows(0).DefaultCellStyle.BackColor)
                       Assert.False(Application.OpenForms.OfType(Of frmAnzeigeDerProzesse).Any())
                   End Sub)
    End Sub

    <Fact>
    Public Sub GesperrteZeileStartetNichts()
        ImUiThread(Sub()
                       Dim Haupt = Vorbereiten()
                       APPSetting.Lauftyp = "Einfachlauf"
                       ' Die Farben, die SchaltflaecheEinzelllaufLadenUeberKommandozeile setzt (sonst setzt sie niemand).
                       APPSetting.FarbeFrei = Drawing.Color.Black
                       APPSetting.FarbeGesperrt = Drawing.Color.LightBlue
                       Try
                           Dim Ordner = Programm("Teil.PRG", Abmessung("10.01"))
                           ListeFuellen(Haupt.dgvMessauftragEinzell, {"Programm_Einzell", "Pfad_Einzell"}, {"Teil.PRG", Ordner})
                           Haupt.dgvMessauftragEinzell.Rows(0).DefaultCellStyle.ForeColor = APPSetting.FarbeGesperrt

                           DialogBeantworten()   ' die Meldung "Programm gesperrt"
                           BildzelleKlicken(Haupt, 0)

                           ' No part is opened within 2 seconds.
                           Assert.False(WartenBis(Function() PCD.Parts.Count > 0, 2))
                           Assert.False(APPSetting.WirdGemessen)
                           Assert.Equal(APPSetting.FarbeGesperrt, Haupt.dgvMessauftragEinzell.Rows(0).DefaultCellStyle.ForeColor)
                       Finally
                           ' Put back to Nothing even when an assertion fails, because APPSetting
                           ' is shared with the later tests.
                           APPSetting.FarbeFrei = Nothing
                           APPSetting.FarbeGesperrt = Nothing
                       End Try
                   End Sub)
    End Sub

    <Fact>
    Public Sub MitCfgDateiFragtDerEinzellaufErstDieVariablenAb()
        ImUiThread(Sub()
                       Dim Haupt = Vorbereiten()
                       APPSetting.Lauftyp = "Einfachlauf"
                       APPSetting.UebergebenImEinzelllauf = True
                       Dim Ordner = Programm("Teil.PRG", "ASSIGN/V1=0", Abmessung("10.01"))
                       ' The [Variablen] section lists V1, the variable assigned in the program,
                       ' so the variable dialog opens before the run.
                       File.WriteAllLines(Ordner & "Teil.cfg", {"[Variablen]", "V1"})
                       ListeFuellen(Haupt.dgvMessauftragEinzell, {"Programm_Einzell", "Pfad_Einzell"}, {"Teil.PRG", Ordner})

                       ' Der Dialog ist modal: ein Timer hält fest, was gilt, solange er offen ist, und bricht ihn ab.
                       Dim OffenBeiStatus As String = Nothing
                       ' A Windows Forms timer ticks on the UI thread, so it still runs while the
                       ' modal dialog's message loop is active.
                       Dim T As New System.Windows.Forms.Timer With {.Interval = 100}
                       AddHandler T.Tick, Sub()
                                              Dim Dialog = Application.OpenForms.OfType(Of FrmVariableEinzelUndMehrfachlaufEinrichten).FirstOrDefault()
                                              ' Ticks before the dialog is shown do nothing.
                                              If Dialog Is Nothing OrElse Not Dialog.Visible Then Return
                                              ' Disposed on the first hit so the dialog is
                                              ' cancelled only once.
                                              T.Dispose()
                                              OffenBeiStatus = PCD.Parts.Count & " " & Haupt.StatusText.Text
                                              Klicken(Dialog.butAbbrechen)
                                          End Sub
                       T.Start()
                       ' Returns only after the modal dialog is closed, so OffenBeiStatus is set
                       ' by the time the next line checks it.
                       BildzelleKlicken(Haupt, 0)

                       ' Offen war das Programm, gestartet noch nicht; Abbrechen schließt es und meldet die Unterbrechung.
                       Assert.Equal("1 " & MessauftragWirdAusgefuehrt, OffenBeiStatus)
                       Assert.True(WartenBis(Function() Haupt.StatusText.Text = MessauftragWurdeUnterbrochen, 15), Haupt.StatusText.Text)
                       Assert.Equal(0, PCD.Parts.Count)
                       Assert.False(APPSetting.WirdGemessen)
                   End Sub)
    End Sub

    <Fact>
    Public Sub MehrfachlaufSchreibtCurRunUndKommentarInJedesFreigegebeneProgramm()
        ImUiThread(Sub()
                       Dim Haupt = Vorbereiten()
                       APPSetting.Lauftyp = "Mehrfachlauf"
                       ' With both switches on, the run number and the row comment are written
                       ' into each released program before it runs.
                       APPSetting.VariableCurRunImPPAktuallisieren = True
                       APPSetting.KommentarVariableAktuallisieren = True
                       APPSetting.ProgrammkopieAnlegen = True
                       Dim Ordner As String = ""
                       For Each Name As String In {"A", "B", "C"}
                           ' Every program starts with CURRUN and CURCOMMENT. Only C measures
                           ' 10.08 and is out of tolerance.
                           Ordner = Programm(Name & ".PRG", "ASSIGN/CURRUN=0", "ASSIGN/CURCOMMENT=""""", Abmessung(If(Name = "C", "10.08", "10.01")))
                       Next
                       With Haupt.dgvMessauftragMehrfachlauf
                           ListeFuellen(Haupt.dgvMessauftragMehrfachlauf, {"Programm_Mehrfach", "Pfad_Mehrfach", "Kommentar_Mehrfach"},
                                        {"A.PRG", Ordner, "Serie A"}, {"B.PRG", Ordner, "Serie B"}, {"C.PRG", Ordner, "Serie C"})
                           ' Ein Klick in die Freigabe-Spalte nimmt B aus dem Lauf.
                           GetType(DataGridView).GetMethod("OnCellClick", NP).Invoke(Haupt.dgvMessauftragMehrfachlauf, {New DataGridViewCellEventArgs(.Columns("Freigabe_Mehrfach").Index, 1)})
                           Assert.Equal(APPSetting.FarbeNichtMessen, .Rows(1).DefaultCellStyle.ForeColor)

                           Klicken(Haupt.but_MessungStarten)

                           ' Waits for the whole job to finish, then checks the status separately.
                           Assert.True(WartenBis(Function() Not MessauftragLaeuft, 30))
                           Assert.Equal(MessauftragErgfolgreich, Haupt.StatusText.Text)
                           ' Laufnummer (1-basiert) und Kommentar der Zeile stehen im gespeicherten Programm.
                           Assert.Equal({"ASSIGN/CURRUN=""1""", "ASSIGN/CURCOMMENT=""Serie A"""}, File.ReadAllLines(Ordner & "A.PRG").Take(2).ToArray())
                           ' The skipped B.PRG is left exactly as it was written.
                           Assert.Equal({"ASSIGN/CURRUN=0", "ASSIGN/CURCOMMENT="""""}, File.ReadAllLines(Ordner & "B.PRG").Take(2).ToArray())
                           Assert.Equal({"ASSIGN/CURRUN=""3""", "ASSIGN/CURCOMMENT=""Serie C"""}, File.ReadAllLines(Ordner & "C.PRG").Take(2).ToArray())
                           ' Ergebnisfarben: A in Toleranz, C nicht; B bleibt als nicht zu messen markiert.
                           Assert.Equal(APPSetting.FarbeGemessen_IO, .Rows(0).DefaultCellStyle.BackColor)
                           Assert.Equal(APPSetting.FarbeGemessen_NIO, .Rows(2).DefaultCellStyle.BackColor)
                           Assert.Equal(APPSetting.FarbeNichtMessen, .Rows(1).DefaultCellStyle.ForeColor)
                           Assert.Equal(0, PCD.Parts.Count)
                       End With
                   End Sub)
    End Sub

    ''' <summary>With a warning limit the rows are coloured by the out-of-tolerance count: none IO, up to the limit
    ''' critical, more NIO.</summary>
    <Fact>
    Public Sub MehrfachlaufMitWarngrenzeFaerbtKritischeZeilen()
        ImUiThread(Sub()
                       Dim Haupt = Vorbereiten()
                       APPSetting.Lauftyp = "Mehrfachlauf"
                       ' The limit is a string. Worked through with limit 1: A has 0 values out of
                       ' tolerance and is IO, B has 1 and is critical, C has 2 and is NIO.
                       APPSetting.WarnGrenze = "1"
                       Dim Ordner = Programm("A.PRG", Abmessung("10.01"), Abmessung("10.01"))
                       Programm("B.PRG", Abmessung("10.08"), Abmessung("10.01"))
                       Programm("C.PRG", Abmessung("10.08"), Abmessung("10.08"))
                       ListeFuellen(Haupt.dgvMessauftragMehrfachlauf, {"Programm_Mehrfach", "Pfad_Mehrfach"}, {"A.PRG", Ordner}, {"B.PRG", Ordner}, {"C.PRG", Ordner})

                       Klicken(Haupt.but_MessungStarten)

                       Assert.True(WartenBis(Function() Haupt.StatusText.Text = MessauftragErgfolgreich, 30), Haupt.StatusText.Text)
                       With Haupt.dgvMessauftragMehrfachlauf
                           Assert.Equal({APPSetting.FarbeGemessen_IO, APPSetting.FarbeGemessen_Crit, APPSetting.FarbeGemessen_NIO},
                                        {.Rows(0).DefaultCellStyle.BackColor, .Rows(1).DefaultCellStyle.BackColor, .Rows(2).DefaultCellStyle.BackColor})
                       End With
                   End Sub)
    End Sub
End Class
