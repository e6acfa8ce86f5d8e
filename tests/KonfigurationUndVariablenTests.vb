Imports PCDMIS_OI

Public Class KonfigurationUndVariablenTests

    ''' <summary>Writes a part program for the host stand-in beside the settings and opens it there.</summary>
    Private Shared Function ProgrammOeffnen(Name As String, ParamArray Zeilen() As String) As String
        ' The program goes into the settings folder with the extension .PRG. The opened program
        ' becomes PCD.Part, which the dialogs under test read and change.
        Dim Datei As String = APPSetting.FolderAlleUserEinstellungen & Name & ".PRG"
        File.WriteAllLines(Datei, Zeilen)
        PCD.Part = PCD.Parts.Open(Datei, "CMM1")
        Return Datei
    End Function

    ''' <summary>The .cfg file beside the program, as FrmPalettenlaufKonfigurieren writes it.</summary>
    Private Shared Sub CfgSchreiben(Programm As String, ParamArray Zeilen() As String)
        ' ChangeExtension turns X.PRG into X.cfg, the name the dialogs look up beside the program.
        File.WriteAllLines(Path.ChangeExtension(Programm, ".cfg"), Zeilen)
    End Sub

    ''' <summary>Opens the dialog modally as the run does; Eingabe fills it once shown, then the dialog is closed by it.</summary>
    Private Shared Sub ModalBedienen(Dialog As Form, Eingabe As Action)
        ' The Tick event makes this a UI-thread timer. ShowDialog below blocks in a modal loop,
        ' and the timer keeps firing inside it.
        Dim T As New Timer With {.Interval = 100}
        AddHandler T.Tick, Sub()
                               ' Ticks before the dialog is shown are skipped. The first tick with
                               ' the dialog visible disposes the timer, so Eingabe runs exactly
                               ' once.
                               If Not Dialog.Visible Then Exit Sub
                               T.Dispose()
                               Eingabe()
                           End Sub
        T.Start()
        ' ShowDialog returns only after Eingabe has closed the dialog, for example through Weiter,
        ' Übernehmen or Abbrechen; otherwise the test blocks here.
        Dialog.ShowDialog()
    End Sub

    ''' <summary>Lines of a file written by the program (INI form), without empty lines.</summary>
    Private Shared Function Zeilen(Datei As String) As String()
        ' Lines of only white space are dropped as well, so comparisons ignore the blank lines
        ' between INI sections.
        Return File.ReadAllLines(Datei).Where(Function(z) z.Trim() <> "").ToArray()
    End Function

    ''' <summary>Left and right side of each assignment of a part program in the host stand-in.</summary>
    Private Shared Function Zuweisungen(Teil As PCDLRN.PartProgram) As String()
        ' Commands are indexed from 1 to Count and only assignments are kept, each as left side,
        ' "=" and right side. For example, ASSIGN/CHARGE="A" gives CHARGE="A".
        Return Enumerable.Range(1, Teil.Commands.Count).Select(Function(i) Teil.Commands.Item(i)).Where(Function(c) c.Type = PCDLRN.OBTYPE.ASSIGNMENT) _
                         .Select(Function(c) c.FlowControlCommand.GetLeftSideOfExpression() & "=" & c.FlowControlCommand.GetRightSideOfExpression()).ToArray()
    End Function

    <Fact>
    Public Sub KonfigurationSchreibtCfgDateiUndZuweisungenInsProgramm()
        ImUiThread(Sub()
                       Dim Haupt = OhneLoad(Starten())
                       ' A comment, a tip and a dimension. The inserted assignments are expected
                       ' after the second command, between tip and dimension.
                       Dim Programm = ProgrammOeffnen("Teil", "COMMENT/DOC,Kopf", "SET_ACTIVE_TIP/ID=T1A0B0", "DIM/ID=D1,NOMINAL=10,PLUS_TOL=0.1,MINUS_TOL=0.1,MEASURED=10")
                       Dim Bild = APPSetting.FolderAlleUserEinstellungen & "Teil.png"
                       Using B As New Drawing.Bitmap(4, 4)
                           B.Save(Bild, Drawing.Imaging.ImageFormat.Png)
                       End Using
                       Haupt.KonfigurierenMenu.PerformClick()
                       Dim Konfig = Global.PCDMIS_OI.My.MyProject.Forms.FrmPalettenlaufKonfigurieren
                       With Konfig.grtProgrammVariable
                           ' Columns of the variable grid: name, predefined entries, shown
                           ' description, emptied at start. Here they are Charge, A|B,
                           ' Chargennummer and True; the fifth column is left unset.
                           .Rows.Add()
                           .Rows(0).Cells(0).Value = "Charge"
                           .Rows(0).Cells(1).Value = "A|B"
                           .Rows(0).Cells(2).Value = "Chargennummer"
                           .Rows(0).Cells(3).Value = True
                       End With
                       Konfig.grtProgrammBereiche.Rows.Add()
                       Konfig.grtProgrammBereiche.Rows(0).Cells(0).Value = "Flansch"
                       ' DialogBeantworten gets the picture path before the picture button is
                       ' clicked. The image then held by pic_Teil shows it was taken.
                       DialogBeantworten(Bild)
                       Konfig.but_BildZuweisen.PerformClick()
                       Assert.NotNull(Konfig.pic_Teil.Image)

                       ' Areas (0), variables and the run variables go in after command 2, in this order.
                       Konfig.butVariablenInsProgramm.PerformClick()
                       ' DialogBeantworten is called without a path before the file is created.
                       DialogBeantworten()
                       Konfig.but_DateiErstellen.PerformClick()

                       PCD.Part.Save()
                       ' After saving, four assignments sit between tip and dimension, in this
                       ' order: the area as 0, the variable and both run variables as empty
                       ' strings.
                       Assert.Equal({"COMMENT/DOC,Kopf", "SET_ACTIVE_TIP/ID=T1A0B0", "ASSIGN/Flansch=0", "ASSIGN/Charge=""""", "ASSIGN/CURRUN=""""", "ASSIGN/CURCOMMENT=""""",
                                     "DIM/ID=D1,NOMINAL=10,PLUS_TOL=0.1,MINUS_TOL=0.1,MEASURED=10"}, File.ReadAllLines(Programm))
                       ' Names are written in capitals, with the description after "=". Cell 3
                       ' gives EintraegeNullen_0=True, and the unset fifth cell gives
                       ' AlleGleich_0=False. The [Bild] section holds the picture path.
                       Assert.Equal({"[Variablen]", "CHARGE=Chargennummer", "[Bereiche]", "FLANSCH", "[Bild]", Bild, "[Additional values]",
                                     "ProgrammVariable_VordefinierteEintraege_0=A|B", "ProgrammVariable_EintraegeNullen_0=True", "ProgrammVariable_AlleGleich_0=False",
                                     "ProgrammBereiche_EintraegeNullen_0=False"}, Zeilen(Path.ChangeExtension(Programm, ".cfg")))
                       ' Read back at once: the declarations are what the runs use.
                       Assert.Equal("CHARGE", PalettenDeklarierteVariablen.Single().Name)
                       ' The predefined entries and the emptying flag from the grid reach the
                       ' declaration as well.
                       Assert.Equal("A|B", PalettenDeklarierteVariablen.Single().VorauswahlString)
                       Assert.True(PalettenDeklarierteVariablen.Single().BeimStartNullen)
                       Assert.Equal("FLANSCH", PalettenDeklarierteBereiche.Single().Name)
                       ' Creating the file also closes the dialog.
                       Assert.False(Konfig.Visible)
                   End Sub)
    End Sub

    <Fact>
    Public Sub KonfigurationImportiertCfgDateiUndLoeschtSie()
        ImUiThread(Sub()
                       Dim Haupt = OhneLoad(Starten())
                       Dim Programm = ProgrammOeffnen("Teil", "COMMENT/DOC,Kopf")
                       Dim Vorlage = APPSetting.FolderAlleUserEinstellungen & "Vorlage.cfg"
                       ' The template has CHARGE with a description, LOS without one, an area with
                       ' a description after "=", an empty picture, and additional values indexed
                       ' by variable row.
                       File.WriteAllLines(Vorlage, {"[Variablen]", "CHARGE=Chargennummer", "LOS", "[Bereiche]", "FLANSCH=Flanschseite", "[Bild]", "", "[Additional values]",
                                                    "ProgrammVariable_VordefinierteEintraege_0=A|B", "ProgrammVariable_EintraegeNullen_0=False", "ProgrammVariable_AlleGleich_0=False",
                                                    "ProgrammVariable_VordefinierteEintraege_1=", "ProgrammVariable_EintraegeNullen_1=True", "ProgrammVariable_AlleGleich_1=True",
                                                    "ProgrammBereiche_EintraegeNullen_0=True"})
                       Haupt.KonfigurierenMenu.PerformClick()
                       Dim Konfig = Global.PCDMIS_OI.My.MyProject.Forms.FrmPalettenlaufKonfigurieren
                       DialogBeantworten(Vorlage)
                       Konfig.but_DateiImportieren.PerformClick()
                       With Konfig.grtProgrammVariable
                           ' Row 0 gets name, entries, description and both flags False. LOS has
                           ' no "=", so it gets empty strings and the True flags of index 1.
                           Assert.Equal({"CHARGE", "A|B", "Chargennummer", False, False}, Enumerable.Range(0, 5).Select(Function(i) .Rows(0).Cells(i).Value).ToArray())
                           Assert.Equal({"LOS", "", "", True, True}, Enumerable.Range(0, 5).Select(Function(i) .Rows(1).Cells(i).Value).ToArray())
                       End With
                       With Konfig.grtProgrammBereiche
                           ' The area row holds name, description and the emptying flag from
                           ' ProgrammBereiche_EintraegeNullen_0.
                           Assert.Equal({"FLANSCH", "Flanschseite", True}, Enumerable.Range(0, 3).Select(Function(i) .Rows(0).Cells(i).Value).ToArray())
                       End With

                       ' Written for the open program, then deleted again: the declarations are gone.
                       DialogBeantworten()
                       Konfig.but_DateiErstellen.PerformClick()
                       Dim Cfg = Path.ChangeExtension(Programm, ".cfg")
                       ' The written file matches the template without its empty line. Only the
                       ' line with the second row's predefined entries is left out of both sides
                       ' of the comparison.
                       Assert.Equal(File.ReadAllLines(Vorlage).Where(Function(z) z <> "").Where(Function(z) Not z.StartsWith("ProgrammVariable_VordefinierteEintraege_1")), Zeilen(Cfg).Where(Function(z) Not z.StartsWith("ProgrammVariable_VordefinierteEintraege_1")))
                       Haupt.KonfigurierenMenu.PerformClick()
                       Konfig = Global.PCDMIS_OI.My.MyProject.Forms.FrmPalettenlaufKonfigurieren
                       ' Reopening the dialog reads the new file back, so LOS is in row 1 again.
                       Assert.Equal("LOS", Konfig.grtProgrammVariable.Rows(1).Cells(0).Value)
                       DialogBeantworten()
                       Konfig.but_DateiLoeschen.PerformClick()
                       Assert.False(File.Exists(Cfg))
                       ' Deleting removes the file and empties both declaration lists.
                       Assert.Empty(PalettenDeklarierteVariablen)
                       Assert.Empty(PalettenDeklarierteBereiche)
                       ' The area grid is emptied with the file, and an import without areas keeps none of the old ones.
                       Assert.Equal(1, Konfig.grtProgrammBereiche.RowCount)
                       DialogBeantworten(Vorlage)
                       Konfig.but_DateiImportieren.PerformClick()
                       Dim OhneBereiche = APPSetting.FolderAlleUserEinstellungen & "OhneBereiche.cfg"
                       ' This file has no [Bereiche] section. The template import just before
                       ' fills FLANSCH, and this import leaves the area grid back at one row.
                       File.WriteAllLines(OhneBereiche, {"[Variablen]", "LOS", "[Bild]", ""})
                       DialogBeantworten(OhneBereiche)
                       Konfig.but_DateiImportieren.PerformClick()
                       Assert.Equal(1, Konfig.grtProgrammBereiche.RowCount)
                   End Sub)
    End Sub

    <Fact>
    Public Sub ZuweisungenWerdenAusDemProgrammGelesenUndNichtDoppeltEingefuegt()
        ImUiThread(Sub()
                       Dim Haupt = OhneLoad(Starten())
                       ' A short program first: its end limits the search for it, not for the next program.
                       ProgrammOeffnen("Kurz", "COMMENT/DOC,Kopf", "COMMENT/DOC,Kopf2")
                       Haupt.KonfigurierenMenu.PerformClick()
                       Dim Konfig = Global.PCDMIS_OI.My.MyProject.Forms.FrmPalettenlaufKonfigurieren
                       Konfig.butVariablenInsProgramm.PerformClick()
                       ' Teil assigns FLANSCH twice (1, then 0), CHARGE the text "A" and CURRUN 0.
                       ' CURCOMMENT is not assigned.
                       ProgrammOeffnen("Teil", "COMMENT/DOC,Kopf", "COMMENT/DOC,Kopf2", "ASSIGN/FLANSCH=1", "ASSIGN/CHARGE=""A""", "ASSIGN/CURRUN=0", "ASSIGN/FLANSCH=0", "COMMENT/DOC,Ende")

                       ' A right side of 0 or 1 makes an area, any other a variable; a name assigned twice is listed once.
                       Konfig.butVariablenAusProgrammLesen.PerformClick()
                       ' FLANSCH and CURRUN have right sides of 0 or 1 and become areas; CHARGE
                       ' becomes a variable. FLANSCH is listed once although it is assigned twice.
                       Assert.Equal({"FLANSCH", "CURRUN"}, Konfig.grtProgrammBereiche.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) r.Cells(0).Value))
                       Assert.Equal({"CHARGE"}, Konfig.grtProgrammVariable.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) r.Cells(0).Value))

                       ' Assignments the program has are not inserted again; only CURCOMMENT is missing.
                       Konfig.butVariablenInsProgramm.PerformClick()
                       ' Only CURCOMMENT="" is inserted, and it comes before all existing
                       ' assignments. None of FLANSCH, CHARGE or CURRUN is added a second time.
                       Assert.Equal({"CURCOMMENT=""""", "FLANSCH=1", "CHARGE=""A""", "CURRUN=0", "FLANSCH=0"}, Zuweisungen(PCD.Part))
                   End Sub)
    End Sub

    <Fact>
    Public Sub VariableneingabeEinzellaufSchreibtWerteInsProgrammUndValDatei()
        ImUiThread(Sub()
                       Dim Haupt = OhneLoad(Starten())
                       ' One variable CHARGE with the description Chargennummer and two areas,
                       ' FLANSCH and NUT, each with an assignment in the program.
                       Dim Programm = ProgrammOeffnen("Welle", "COMMENT/DOC,Kopf", "ASSIGN/CHARGE=""""", "ASSIGN/FLANSCH=0", "ASSIGN/NUT=0", "COMMENT/DOC,Ende")
                       CfgSchreiben(Programm, "[Variablen]", "CHARGE=Chargennummer", "[Bereiche]", "FLANSCH", "NUT", "[Bild]", "")
                       Dim Teil As PCDLRN.PartProgram = PCD.Part
                       APPSetting.Lauftyp = "Einfachlauf"
                       APPSetting.ProgrammQuelle = Programm
                       ' In the dialog, row 0 of the variables shows the description. The NUT row
                       ' is set False, and FLANSCH stays at its shown True.
                       Dim Dialog = Global.PCDMIS_OI.My.MyProject.Forms.FrmVariableEinzelUndMehrfachlaufEinrichten
                       ModalBedienen(Dialog, Sub()
                                                 Assert.Equal("Chargennummer", Dialog.grt_MessauftragVariablen.Rows(0).Cells(0).Value)
                                                 Dialog.grt_MessauftragVariablen.Rows(0).Cells(1).Value = "C-17"
                                                 Dialog.grt_MessauftragBereiche.Rows(1).Cells(1).Value = False
                                                 Dialog.butWeiter.PerformClick()
                                             End Sub)
                       Dim ValDatei = Path.ChangeExtension(Programm, ".val")
                       ' The .val file is written after the dialog closes, so WartenBis (limit 10)
                       ' waits for it.
                       Assert.True(WartenBis(Function() File.Exists(ValDatei), 10))
                       ' Values go into the program quoted, and areas as "1" or "0": FLANSCH left
                       ' True gives "1", NUT set False gives "0".
                       Assert.Equal({"CHARGE=""C-17""", "FLANSCH=""1""", "NUT=""0"""}, Zuweisungen(Teil))
                       ' The .val file counts one clamping place, one value and two areas. Values
                       ' are named Value<variable>_<place> and areas Area<index>.
                       Assert.Equal({"[File settings]", "Number of clamping places=1", "Number of values=1", "Number of areas=2", "[Values settings]", "Value0_0=C-17",
                                     "[Areas settings]", "Area0=1", "Area1=0"}, Zeilen(ValDatei))
                       ' LastUsedValues.dat keys the variable by its shown description and the
                       ' areas by name, with True or False.
                       Assert.Equal({"[Values]", "Chargennummer=C-17", "[Areas]", "FLANSCH=True", "NUT=False"}, Zeilen(APPSetting.FolderAlleUserEinstellungen & "LastUsedValues.dat"))
                   End Sub)
    End Sub

    ''' <summary>A program that declares areas only gets the area choice, also in its last command.</summary>
    <Fact>
    Public Sub NurBereicheWerdenBisZumLetztenBefehlInsProgrammGeschrieben()
        ImUiThread(Sub()
                       Dim Haupt = OhneLoad(Starten())
                       ' NUT's assignment is the program's last command, yet its value must still
                       ' be written there.
                       Dim Programm = ProgrammOeffnen("Nabe", "COMMENT/DOC,Kopf", "ASSIGN/FLANSCH=0", "ASSIGN/NUT=0")
                       CfgSchreiben(Programm, "[Bereiche]", "FLANSCH", "NUT", "[Bild]", "")
                       Dim Teil As PCDLRN.PartProgram = PCD.Part
                       APPSetting.Lauftyp = "Einfachlauf"
                       APPSetting.ProgrammQuelle = Programm
                       Dim Dialog As New FrmVariableEinzelUndMehrfachlaufEinrichten()
                       ModalBedienen(Dialog, Sub()
                                                 Assert.Equal({"FLANSCH", "NUT"}, {Dialog.grt_MessauftragBereiche.Rows(0).Cells(0).Value, Dialog.grt_MessauftragBereiche.Rows(1).Cells(0).Value})
                                                 Dialog.grt_MessauftragBereiche.Rows(0).Cells(1).Value = False
                                                 Dialog.butWeiter.PerformClick()
                                             End Sub)
                       Assert.True(WartenBis(Function() File.Exists(Path.ChangeExtension(Programm, ".val")), 10))
                       ' FLANSCH was set False and gets "0". NUT was left at True and gets "1".
                       Assert.Equal({"FLANSCH=""0""", "NUT=""1"""}, Zuweisungen(Teil))
                   End Sub)
    End Sub

    <Fact>
    Public Sub VariableneingabeSchlaegtGespeicherteWerteVor()
        ImUiThread(Sub()
                       Dim Haupt = OhneLoad(Starten())
                       Dim Programm = ProgrammOeffnen("Welle", "ASSIGN/CHARGE=""""", "ASSIGN/LOS=""""", "ASSIGN/FLANSCH=0", "ASSIGN/NUT=0")
                       ' The .cfg marks LOS, variable index 1, to be emptied at start. The .val
                       ' holds C-17, L-5 and areas 1 and 0. LastUsedValues.dat holds other values,
                       ' X-1 and L-9.
                       CfgSchreiben(Programm, "[Variablen]", "CHARGE=Chargennummer", "LOS", "[Bereiche]", "FLANSCH", "NUT", "[Bild]", "", "[Additional values]", "ProgrammVariable_EintraegeNullen_1=True")
                       File.WriteAllLines(Path.ChangeExtension(Programm, ".val"), {"[File settings]", "Number of clamping places=1", "Number of values=2", "Number of areas=2",
                                                                                   "[Values settings]", "Value0_0=C-17", "Value1_0=L-5", "[Areas settings]", "Area0=1", "Area1=0"})
                       File.WriteAllLines(APPSetting.FolderAlleUserEinstellungen & "LastUsedValues.dat", {"[Values]", "Chargennummer=X-1", "LOS=L-9"})
                       APPSetting.Lauftyp = "Einfachlauf"
                       APPSetting.ProgrammQuelle = Programm
                       ' With this option off, proposals come from the program's own .val file.
                       APPSetting.ZuletztVerwendeteVariablenwertFuerJedesProgrammVorschlagen = False
                       Dim Angezeigt As Func(Of FrmVariableEinzelUndMehrfachlaufEinrichten, Object()) =
                           Function(d) {d.grt_MessauftragVariablen.Rows(0).Cells(1).Value, d.grt_MessauftragVariablen.Rows(1).Cells(1).Value,
                                        d.grt_MessauftragBereiche.Rows(0).Cells(1).Value, d.grt_MessauftragBereiche.Rows(1).Cells(1).Value}

                       ' From the program's .val file; a variable to be emptied at the start stays empty.
                       Dim Werte As Object() = Nothing
                       Dim Dialog As New FrmVariableEinzelUndMehrfachlaufEinrichten()
                       ModalBedienen(Dialog, Sub()
                                                 Werte = Angezeigt(Dialog)
                                                 Dialog.butAbbrechen.PerformClick()
                                             End Sub)
                       ' C-17 is shown, but L-5 is not, because LOS is emptied at start. Areas 1
                       ' and 0 appear as True and False.
                       Assert.Equal({"C-17", "", True, False}, Werte)

                       ' Last used values of any program, by the shown name (here for both variables).
                       APPSetting.ZuletztVerwendeteVariablenwertFuerJedesProgrammVorschlagen = True
                       PCD.Part = PCD.Parts.Open(Programm, "CMM1")
                       Dialog = New FrmVariableEinzelUndMehrfachlaufEinrichten()
                       ModalBedienen(Dialog, Sub()
                                                 Werte = Angezeigt(Dialog)
                                                 Dialog.butAbbrechen.PerformClick()
                                             End Sub)
                       ' With the option on, last used values win over the .val file, matched by
                       ' shown name: Chargennummer for CHARGE and LOS for the variable without a
                       ' description. LOS even shows L-9 despite its emptying flag.
                       Assert.Equal({"X-1", "L-9"}, Werte.Take(2))
                   End Sub)
    End Sub

    ''' <summary>A job loaded from a .QMA file (Messauftrag menu) with the entries passed in the multiple run:
    ''' each released row with a .cfg file is asked first, then all rows run and are coloured.</summary>
    <Fact>
    Public Sub MehrfachlaufSchreibtJederZeileIhreEigenenWerteInsProgramm()
        ImUiThread(Sub()
                       Dim Haupt = OhneLoad(Starten())
                       ' The job grid is formatted before the job file is opened into it.
                       GridMessauftragFormatierung()
                       APPSetting.ShutDownCounter = 100
                       APPSetting.Lauftyp = "Mehrfachlauf"
                       APPSetting.UebergebenImMehrfachlauf = True
                       Dim Ordner = APPSetting.FolderAlleUserEinstellungen
                       File.WriteAllLines(Ordner & "A.PRG", {"ASSIGN/CHARGE=""""", "DIM/ID=D1,NOMINAL=10,PLUS_TOL=0.05,MINUS_TOL=0.05,MEASURED=10"})
                       File.WriteAllLines(Ordner & "B.PRG", {"ASSIGN/CHARGE=""B""", "DIM/ID=D1,NOMINAL=10,PLUS_TOL=0.05,MINUS_TOL=0.05,MEASURED=10.08"})
                       CfgSchreiben(Ordner & "A.PRG", "[Variablen]", "CHARGE", "[Bereiche]", "[Bild]", "")
                       ' The same program twice in the job, each row with its own entry; B has no .cfg file.
                       File.WriteAllLines(Ordner & "Auftrag.QMA", {"1;A.PRG;" & Ordner & ";1", "2;A.PRG;" & Ordner & ";1", "3;B.PRG;" & Ordner & ";1"})
                       ' The QMA path is handed to DialogBeantworten before Öffnen is clicked.
                       ' Each job line holds number, program, folder and 1.
                       DialogBeantworten(Ordner & "Auftrag.QMA")
                       Haupt.OeffnenMenu.PerformClick()
                       ' This timer answers each variable dialog that becomes visible with "R"
                       ' followed by EingabenFuerPlatz + 1, which gives R1 for the first A row and
                       ' R2 for the second. B has no .cfg, so no dialog appears and its own
                       ' CHARGE="B" stays.
                       Dim T As New Timer With {.Interval = 100}
                       AddHandler T.Tick, Sub()
                                              Dim Dialog = Application.OpenForms.OfType(Of FrmVariableEinzelUndMehrfachlaufEinrichten).FirstOrDefault(Function(d) d.Visible)
                                              If Dialog Is Nothing Then Return
                                              Dialog.grt_MessauftragVariablen.Rows(0).Cells(1).Value = "R" & (APPSetting.EingabenFuerPlatz + 1)
                                              Dialog.butWeiter.PerformClick()
                                          End Sub
                       T.Start()
                       Dim Gestartet As New List(Of String)
                       ' Records the first assignment of each program as its execution starts, so
                       ' the list shows the value each row actually ran with.
                       AddHandler PCD.App.ApplicationEvents.OnStartExecution, Sub(Teil) Gestartet.Add(Zuweisungen(Teil).First())
                       Klicken(Haupt.but_MessungStarten)
                       ' Waits up to 30 for the success status text. On failure, the current
                       ' status text becomes the assertion message.
                       Assert.True(WartenBis(Function() Haupt.StatusText.Text = MessauftragErgfolgreich, 30), Haupt.StatusText.Text)
                       T.Dispose()
                       Assert.Equal({"CHARGE=""R1""", "CHARGE=""R2""", "CHARGE=""B"""}, Gestartet)
                       With Haupt.dgvMessauftragMehrfachlauf
                           ' A's D1 measures 10 against nominal 10 ±0.05 and is coloured as good.
                           ' B's 10.08 lies 0.08 off, beyond 0.05, and is coloured as bad.
                           Assert.Equal({APPSetting.FarbeGemessen_IO, APPSetting.FarbeGemessen_IO, APPSetting.FarbeGemessen_NIO},
                                        {.Rows(0).DefaultCellStyle.BackColor, .Rows(1).DefaultCellStyle.BackColor, .Rows(2).DefaultCellStyle.BackColor})
                       End With
                   End Sub)
    End Sub

    ''' <summary>The pallet run's variable dialog for the program, one value column per place (3 places).</summary>
    Private Shared Function PalettenDialog(Haupt As FrmHaupt) As String
        ' One variable and one area. CfgDateiLesen loads the declarations before the dialog opens,
        ' and GesetztBereiche is emptied beforehand.
        Dim Programm = ProgrammOeffnen("Platte", "ASSIGN/CHARGE=""""", "ASSIGN/FLANSCH=0")
        CfgSchreiben(Programm, "[Variablen]", "CHARGE=Chargennummer", "[Bereiche]", "FLANSCH", "[Bild]", "")
        CfgDateiLesen(Path.ChangeExtension(Programm, ".cfg"))
        GesetztBereiche.Clear()
        APPSetting.Lauftyp = "Palettenlauf"
        APPSetting.ProgrammQuelle = Programm
        ' ProgrammVerzeichnis names a second program path, and a .val file is expected beside it
        ' too.
        ProgrammVerzeichnis = APPSetting.FolderAlleUserEinstellungen & "Platte_.PRG"
        ' Three places in the fixture direction, one in the row direction, and three programs give
        ' the three value columns.
        Haupt.tbx_SpannplatzRichtungAnzahlDerVersaetze.Text = "3"
        Haupt.tbx_ReihenRichtungAnzahlDerVersaetze.Text = "1"
        AnzahlProgramme = 3
        Return Programm
    End Function

    <Fact>
    Public Sub VariableneingabePalettenlaufSpeichertWerteJeSpannplatz()
        ImUiThread(Sub()
                       Dim Haupt = OhneLoad(Starten())
                       Dim Programm = PalettenDialog(Haupt)
                       Dim Dialog = Global.PCDMIS_OI.My.MyProject.Forms.FrmVariablePalettenlaufEinrichten
                       ModalBedienen(Dialog, Sub()
                                                 With Dialog.dgvVariablePalettenlaufEinrichten
                                                     ' Column 0 shows the description, and columns 1 to 3
                                                     ' hold one empty value per place.
                                                     Assert.Equal({"Chargennummer", "", "", ""}, Enumerable.Range(0, .ColumnCount).Select(Function(i) .Rows(0).Cells(i).Value))
                                                     .Rows(0).Cells(1).Value = "P1"
                                                     .Rows(0).Cells(2).Value = "P2"
                                                     .Rows(0).Cells(3).Value = "P3"
                                                 End With
                                                 Dialog.but_Uebernehmen.PerformClick()
                                             End Sub)
                       Dim ValDatei = Path.ChangeExtension(Programm, ".val")
                       ' The .val beside ProgrammVerzeichnis is waited for; the program's own .val
                       ' is compared with it below.
                       Assert.True(WartenBis(Function() File.Exists(Path.ChangeExtension(ProgrammVerzeichnis, ".val")), 10))
                       Dim Inhalt = Zeilen(ValDatei)
                       ' Values are named Value<variable>_<place>: P1, P2 and P3 for places 0, 1
                       ' and 2. The pallet section follows the areas.
                       Assert.Equal({"[File settings]", "Number of clamping places=3", "Number of values=1", "Number of areas=1", "[Values settings]",
                                     "Value0_0=P1", "Value0_1=P2", "Value0_2=P3", "[Areas settings]", "Area0=1", "[File settings pallet]"}, Inhalt.Take(11))
                       Assert.Contains("Fixture direction counter=3", Inhalt)
                       ' Both .val files hold the same lines.
                       Assert.Equal(Inhalt, Zeilen(Path.ChangeExtension(ProgrammVerzeichnis, ".val")))
                       ' Of the three place values, only P1 of the first place is kept as last
                       ' used.
                       Assert.Equal({"[Values]", "Chargennummer=P1", "[Areas]", "FLANSCH=True"}, Zeilen(APPSetting.FolderAlleUserEinstellungen & "LastUsedValues.dat"))
                   End Sub)
    End Sub

    <Fact>
    Public Sub PalettenlaufStandardwerteUndSpaltenkopie()
        ImUiThread(Sub()
                       Dim Haupt = OhneLoad(Starten())
                       Dim Programm = PalettenDialog(Haupt)
                       Freigabe = True
                       Dim Dialog = Global.PCDMIS_OI.My.MyProject.Forms.FrmVariablePalettenlaufEinrichten
                       Dim Nach As Object() = Nothing
                       Dim Kopie As Object() = Nothing
                       ModalBedienen(Dialog, Sub()
                                                 Dim Grid = Dialog.dgvVariablePalettenlaufEinrichten
                                                 ' Reads row 0 of the three place columns, 1 to 3.
                                                 Dim Werte As Func(Of Object()) = Function() Enumerable.Range(1, 3).Select(Function(i) Grid.Rows(0).Cells(i).Value).ToArray()
                                                 Grid.Rows(0).Cells(1).Value = "S1"
                                                 Grid.Rows(0).Cells(2).Value = "S2"
                                                 ' BtSetDefault stores the current values, S1, S2 and
                                                 ' an empty third place, in the program's .default
                                                 ' file.
                                                 Dialog.BtSetDefault.PerformClick()
                                                 Dim Klick As Action(Of MouseButtons, Integer) =
                                                     Sub(Knopf, Spalte)
                                                         ' A point 2 pixels inside the top left corner of the
                                                         ' displayed cell lies in that cell. The private
                                                         ' MouseDown handler is then called with it by
                                                         ' reflection.
                                                         Dim Zelle = Grid.GetCellDisplayRectangle(Spalte, 0, False)
                                                         GetType(FrmVariablePalettenlaufEinrichten).GetMethod("DgvVariablePalettenlaufEinrichten_MouseDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) _
                                                             .Invoke(Dialog, {Grid, New MouseEventArgs(Knopf, 1, Zelle.X + 2, Zelle.Y + 2, 0)})
                                                     End Sub
                                                 ' A changed cell enables loading the default again.
                                                 Klick(MouseButtons.Left, 1)
                                                 Grid.Rows(0).Cells(1).Value = "neu"
                                                 Dialog.BtLoadDefault.PerformClick()
                                                 ' Loading the default replaces "neu" with S1 again.
                                                 Nach = Werte()

                                                 ' Right click on place 2, "copy column" into place 3 (frmSpaltenauswahl).
                                                 Klick(MouseButtons.Right, 2)
                                                 Dialog.taskmenu.Items.OfType(Of ToolStripMenuItem).Single(Function(m) m.Text = Languege.PalettenlaufWerteDerVariablen(7)).PerformClick()
                                                 Dialog.taskmenu.Close()
                                                 Dim Auswahl = Global.PCDMIS_OI.My.MyProject.Forms.frmSpaltenauswahl
                                                 ' Index 2 of the column choice is place 3. Weiter
                                                 ' copies the value of the right-clicked place 2 into
                                                 ' it, so S2 appears twice.
                                                 Auswahl.cbx_Spaltenauswahl.SelectedIndex = 2
                                                 Auswahl.but_Weiter.PerformClick()
                                                 Kopie = Werte()
                                                 ' The dialog is cancelled, and the assertion below
                                                 ' shows no LastUsedValues.dat is written.
                                                 Dialog.but_Abbrechen.PerformClick()
                                             End Sub)
                       Assert.Equal({"S1", "S2", ""}, Nach)
                       Assert.Equal({"S1", "S2", "S2"}, Kopie)
                       ' The .default file has the .val layout, with the empty third place written
                       ' as "Value0_2=".
                       Dim Standard = Zeilen(Path.ChangeExtension(Programm, ".default"))
                       Assert.Equal({"[File settings]", "Number of clamping places=3", "Number of values=1", "Number of areas=1", "[Values settings]",
                                     "Value0_0=S1", "Value0_1=S2", "Value0_2="}, Standard.Take(8))
                       Assert.False(File.Exists(APPSetting.FolderAlleUserEinstellungen & "LastUsedValues.dat"))
                   End Sub)
    End Sub
End Class
