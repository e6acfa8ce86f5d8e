Imports System.Drawing
Imports System.Reflection
Imports PCDLRN
Imports PCDMIS_OI

''' <summary>
''' Drives the main form's pallet run on the UI thread and checks the effects. Each test builds its
''' setup with Vorbereiten and then observes the run in three ways: the program copy on disk, the
''' assignments the host sees when each run starts, and the picture shown in each cell of the place
''' grid.
''' </summary>
Public Class PalettenlaufTests

    ''' <summary>
    ''' Lets reflection reach the protected instance handlers (OnCellMouseDown, OnKeyDown and so
    ''' on), which cannot be called directly from outside the control.
    ''' </summary>
    Private Const NP As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    ''' <summary>Farbe je Platzbild (Datei in Files\PalletPictures); Bild() erkennt das Bild einer Zelle daran.</summary>
    Private Shared ReadOnly Bildfarben As New Dictionary(Of String, Color) From {
        {"FreeForMeasure", Color.FromArgb(0, 0, 255)}, {"BlockedForMeasure", Color.FromArgb(128, 128, 128)},
        {"NotEnabled", Color.FromArgb(0, 0, 0)}, {"green", Color.FromArgb(0, 255, 0)}, {"red", Color.FromArgb(255, 0, 0)},
        {"yellow", Color.FromArgb(255, 255, 0)}, {"CMM_In_Action", Color.FromArgb(255, 0, 255)}}

    ''' <summary>Legt die Platzbilder an (alle Verbindungsstücke je Art in einer Farbe).</summary>
    Private Shared Sub PlatzbilderAnlegen()
        ' The path is concatenated as is, so FolderAlleUserEinstellungen must already end in a
        ' separator.
        Dim Ordner As String = APPSetting.FolderAlleUserEinstellungen & "Files/PalletPictures/"
        ' There are eleven suffixes: the plain name plus every connector variant. Each one gets a
        ' file of the same colour, so Bild can tell the kind of picture apart but never which
        ' connector variant it is.
        Dim Endungen() As String = {"", "_Connect_Bottom", "_Connect_Top", "_Connect_Top_Bottom", "_Connect_Right", "_Connect_Left",
                                    "_Connect_Right_Left", "_Connect_Right_Bottom", "_Connect_Right_Top", "_Connect_Left_Bottom", "_Connect_Left_Top"}
        ' Writes seven kinds times eleven suffixes, which is 77 files, each a 4x4 bitmap of one
        ' solid colour.
        For Each Art In Bildfarben
            Using B As New Bitmap(4, 4)
                Using G As Graphics = Graphics.FromImage(B)
                    ' The Graphics object is disposed before saving, so the fill is complete in
                    ' the bitmap that gets written.
                    G.Clear(Art.Value)
                End Using
                For Each Endung As String In Endungen
                    ' The same bitmap object is saved under every name of its kind.
                    B.Save(Ordner & Art.Key & Endung & ".png", Imaging.ImageFormat.Png)
                Next
            End Using
        Next
    End Sub

    ''' <summary>Name des Bildes in der Zelle des Spannplatz-Grids ("" ohne Bild).</summary>
    Private Shared Function Bild(Haupt As FrmHaupt, Zeile As Integer, Spalte As Integer) As String
        ' TryCast yields Nothing when the cell is empty or holds something other than a Bitmap,
        ' and that case is returned as "".
        Dim B As Bitmap = TryCast(Haupt.dgvFictureAssignment.Rows(Zeile).Cells(Spalte).Value, Bitmap)
        If B Is Nothing Then Return ""
        ' One pixel is enough because every picture file is a single colour. This relies on the
        ' cell image keeping the file's colour at its top-left corner.
        Dim Farbe As Color = B.GetPixel(0, 0)
        ' Compares ToArgb values, because Color equality also compares the colour's name state. A
        ' colour that matches no entry gives the default pair, so the result is Nothing.
        Return Bildfarben.FirstOrDefault(Function(a) a.Value.ToArgb() = Farbe.ToArgb()).Key
    End Function

    ''' <summary>
    ''' Reads the release flag of one place number from the test ini file. The default "fehlt" keeps
    ''' a missing key distinct from "True" and "False".
    ''' </summary>
    Private Shared Function Freigabe(Platz As Integer) As String
        Return IniRead("ReleaseStatus", CStr(Platz), "fehlt", APPSetting.FolderAlleUserEinstellungen & "ForTestReleasedList.ini")
    End Function

    ''' <summary>Linksklick in eine Zelle eines Grids (MouseDown und Click).</summary>
    Private Shared Sub ZelleKlicken(Grid As DataGridView, Zeile As Integer, Spalte As Integer)
        ' Column comes before row in the constructor. The point (2,2) lies inside the cell, and
        ' the button is a single left click.
        Dim e As New DataGridViewCellMouseEventArgs(Spalte, Zeile, 2, 2, New MouseEventArgs(MouseButtons.Left, 1, 2, 2, 0))
        ' Calls MouseDown and then Click in that order, as a real click raises them. Handlers that
        ' react on either event both run.
        GetType(DataGridView).GetMethod("OnCellMouseDown", NP).Invoke(Grid, {e})
        GetType(DataGridView).GetMethod("OnCellMouseClick", NP).Invoke(Grid, {e})
    End Sub

    ''' <summary>Palettenlauf gewählt, Platzbilder da, ein Messprogramm in der Palettenliste; gibt seinen Pfad.</summary>
    Friend Shared Function Vorbereiten(Haupt As FrmHaupt, Plaetze As Integer, Reihen As Integer, ParamArray Zeilen() As String) As String
        ' Resets the settings before the form switches to the pallet tab. A shutdown counter of
        ' 100, zero program start and end times and no warning limit keep the runs short and let
        ' out-of-tolerance results show as red.
        OhneLoad(Haupt)
        PlatzbilderAnlegen()
        APPSetting.ShutDownCounter = 100
        APPSetting.Zeit_ProgrammStart = 0
        APPSetting.Zeit_ProgrammEnde = 0
        APPSetting.WarnGrenze = ""
        ' With double-click start off, the single click at the end only chooses the program and
        ' does not start it. The tests start the run themselves.
        APPSetting.ProgrammMitDoppelklickStarten = False
        Haupt.Register_2()
        PalettenlaufProgrammeListeFormatierung()
        Dim Ordner As String = APPSetting.FolderAlleUserEinstellungen & "Programme/"
        Directory.CreateDirectory(Ordner)
        ' Each parameter string becomes one line of the program file, which always has the same
        ' name, Teil.PRG.
        File.WriteAllLines(Ordner & "Teil.PRG", Zeilen)
        Haupt.tbx_SpannplatzRichtungAnzahlDerVersaetze.Text = CStr(Plaetze)
        Haupt.tbx_ReihenRichtungAnzahlDerVersaetze.Text = CStr(Reihen)
        Haupt.tbx_AktuellerLauf.Text = "1"
        ' The part count is places times rows, for example 2 x 2 = 4. The run counter starts at
        ' the first place.
        Haupt.tbx_AnzahlDerTeile.Text = CStr(Plaetze * Reihen)
        With Haupt.dgvMessauftragListenPalettenlauf
            ' Only row 0 is filled. The second row stays empty.
            .RowCount = 2
            .Rows(0).Cells("Programm_Liste").Value = "Teil.PRG"
            .Rows(0).Cells("Pfad_Liste").Value = Ordner
        End With
        ' Programm aus der Liste wählen
        ZelleKlicken(Haupt.dgvMessauftragListenPalettenlauf, 0, 1)
        ' Returns the full path, which the tests compare with the label of the chosen program.
        Return Ordner & "Teil.PRG"
    End Function

    ''' <summary>Scannt einen Barcode in der Listenansicht des Palettenlaufs, ohne Bildanzeige und ungeteilt.</summary>
    Private Shared Sub ImPalettenlaufScannen(Haupt As FrmHaupt, Barcode As String)
        ' The barcode is used whole, with no picture dialog and a minimal start delay. Assigning
        ' the text afterwards acts as the scan itself, so the settings must be in place before it.
        APPSetting.BarcodeNichtSplitten = True
        APPSetting.BildBeiBCAnzeigen = False
        APPSetting.VerzoegerungsZeitBeimBCStart = 1
        Haupt.RegisterKarten.SelectedIndex = eTabindexPalettlauf.Listenansicht
        Haupt.tbxBarkodeStart.Text = Barcode
    End Sub

    ''' <summary>Die Zuweisungen (Name -> Wert) jedes Programmlaufs, so wie der Host sie beim Start vorfindet.</summary>
    Private Shared Function LaeufeMitschreiben() As List(Of Dictionary(Of String, String))
        ' The list starts empty and fills asynchronously, one dictionary per program start.
        ' Callers must therefore subscribe before starting the run.
        Dim Laeufe As New List(Of Dictionary(Of String, String))
        AddHandler PCD.App.ApplicationEvents.OnStartExecution,
            Sub(Programm As PartProgram)
                Dim Werte As New Dictionary(Of String, String)
                ' Commands are indexed from 1 to Count.
                For i As Integer = 1 To Programm.Commands.Count
                    Dim Cmd As Command = Programm.Commands.Item(i)
                    ' Only assignment commands are recorded, as destination text mapped to source
                    ' text. If a destination repeats, the later assignment overwrites the earlier
                    ' one. Source texts keep their quotes, for example "5" arrives with its quote
                    ' characters.
                    If Cmd.Type = OBTYPE.ASSIGNMENT Then Werte(Cmd.GetText(ENUM_FIELD_TYPES.DEST_EXPR, 0)) = Cmd.GetText(ENUM_FIELD_TYPES.SRC_EXPR, 0)
                Next
                Laeufe.Add(Werte)
            End Sub
        Return Laeufe
    End Function

    ''' <summary>
    ''' A manual first alignment A1 with a manual-probing comment, then DCC mode and a second
    ''' alignment A2 based on A1. The dimension measures 10.08 against 10 ± 0.05, so it is 0.03
    ''' beyond the upper tolerance.
    ''' </summary>
    Private Shared ReadOnly Messprogramm() As String = {
        "SET_ACTIVE_TIP/ID=T1A0B0",
        "COMMENT/DOC,Handantastung",
        "START_ALIGN/ID=A1,REF_ID#1=STARTUP",
        "END_ALIGN/",
        "MAN_DCC_MODE/MODE_TYPE=1",
        "START_ALIGN/ID=A2,REF_ID#1=A1",
        "END_ALIGN/",
        "DIM/ID=D1,NOMINAL=10,PLUS_TOL=0.05,MINUS_TOL=0.05,MEASURED=10.08"}

    ''' <summary>
    ''' Uses two places in one row, a place offset of 100 and a start X of 5. The expected VX is
    ''' therefore 5 for place 1 and 5 + 100 = 105 for place 2.
    ''' </summary>
    <Fact>
    Public Sub PalettenlaufSchreibtVersatzUndPlatzvariablenInsProgrammUndSetztDiePlatzbilder()
        ImUiThread(Sub()
                       Dim Haupt = Starten()
                       Dim Programm As String = Vorbereiten(Haupt, 2, 1, Messprogramm)
                       Assert.Equal(Programm, Haupt.lbl_AusgewaehltesProgramm.Text)
                       Haupt.tbx_SpannplatzRichtungOffset.Text = "100"
                       Haupt.tbx_StartOffsetX.Text = "5"
                       Dim Laeufe = LaeufeMitschreiben()
                       ' ChangeExtension with Nothing removes ".PRG", so the copy is the same
                       ' folder and name plus "_.PRG".
                       Dim Kopie As String = Path.ChangeExtension(Programm, Nothing) & "_.PRG"
                       Dim Struktur As String() = Nothing

                       Klicken(Haupt.but_Palettenprogramm_Start)
                       ' Nach dem ersten Platz ist die Kopie mit den Befehlen des Palettenlaufs gespeichert.
                       Assert.True(WartenBis(Function() Haupt.tbx_AktuellerLauf.Text = "2", 20))
                       ' The copy has to be read while the second place runs, because it is
                       ' deleted once the order ends.
                       Struktur = File.ReadAllLines(Kopie)
                       Assert.True(WartenBis(Function() Not MessauftragLaeuft, 20))

                       ' Sprung über die Handantastung, Versatzpunkt HP und Ausrichtung HA auf der ersten Ausrichtung
                       Assert.Equal({"SET_ACTIVE_TIP/ID=T1A0B0", "GOTO_COMMAND/MODE_TYPE=0,LABEL_ID=VORRICHTUNG", "COMMENT/DOC,Handantastung",
                                     "LABEL_CMD/ID=VORRICHTUNG", "START_ALIGN/ID=A1,REF_ID#1=STARTUP"}, Struktur.Take(5).Select(Function(z) z.TrimStart("~"c)))
                       ' The offset point HP takes its offsets from the variables VX, VY and VZ,
                       ' and its nominal point and vector from NX to NK.
                       Assert.Contains("CONST_OFF_POINT/ID=HP,REF_ID=,COORD_TYPE=1,F_OFFSET#1=VX,F_OFFSET#2=VY,F_OFFSET#3=VZ,USER_DEFINED_THEOS=1,THEO_X=NX,THEO_Y=NY,THEO_Z=NZ,THEO_I=NI,THEO_J=NJ,THEO_K=NK", Struktur)
                       Assert.Contains("START_ALIGN/ID=HA,REF_ID#1=A1,ALIGN_LIST=2", Struktur)
                       ' The alignment after the manual part is re-based onto HA, so DCC measuring
                       ' follows the place offset.
                       Assert.Contains("START_ALIGN/ID=A2,REF_ID#1=A1,REF_ID=HA", Struktur)

                       ' Je Platz: Versatz, Laufnummer, erster und letzter Platz
                       Assert.Equal(2, Laeufe.Count)
                       ' Place 1 is the first place and not the last one. Its offset is the start
                       ' offset alone.
                       Assert.Equal({"""5""", """1""", """True""", """False"""}, {Laeufe(0)("VX"), Laeufe(0)("CURRUN"), Laeufe(0)("FIRSTFIXTUREPLACE"), Laeufe(0)("LASTFIXTUREPLACE")})
                       Assert.Equal({"""105""", """2""", """False""", """True"""}, {Laeufe(1)("VX"), Laeufe(1)("CURRUN"), Laeufe(1)("FIRSTFIXTUREPLACE"), Laeufe(1)("LASTFIXTUREPLACE")})

                       ' Abmessung außer Toleranz, keine Warngrenze: beide Plätze rot; Kopien gelöscht
                       Assert.Equal({"red", "red"}, {Bild(Haupt, 0, 0), Bild(Haupt, 0, 1)})
                       Assert.False(File.Exists(Kopie))
                       ' After the last place the status shows success and the run counter returns
                       ' to 1, ready for the next pallet.
                       Assert.Equal(MessauftragErgfolgreich, Haupt.StatusText.Text)
                       Assert.Equal("1", Haupt.tbx_AktuellerLauf.Text)
                   End Sub)
    End Sub

    ''' <summary>A scan in the pallet tab chooses the program of the pallet list's row with that barcode and runs the pallet.</summary>
    <Fact>
    Public Sub BarcodeImPalettenlaufWaehltUndMisstDasProgrammDerPalettenliste()
        ImUiThread(Sub()
                       Dim Haupt = Starten()
                       Dim Programm As String = Vorbereiten(Haupt, 1, 1, Messprogramm)
                       ' Overwriting the label proves that the scan chose the program again rather
                       ' than keeping the earlier choice.
                       Haupt.lbl_AusgewaehltesProgramm.Text = "..."
                       ' The pallet list row carries the barcode that the scan has to match.
                       Haupt.dgvMessauftragListenPalettenlauf.Rows(0).Cells("Barcode_Liste").Value = "P-1"
                       ImPalettenlaufScannen(Haupt, "P-1")
                       Assert.True(WartenBis(Function() MessauftragLaeuft, 10))
                       Assert.Equal(Programm, Haupt.lbl_AusgewaehltesProgramm.Text)
                       Assert.True(WartenBis(Function() Haupt.StatusText.Text = MessauftragErgfolgreich, 30), Haupt.StatusText.Text)
                       Assert.Equal("red", Bild(Haupt, 0, 0))
                   End Sub)
    End Sub

    ''' <summary>With "always start one program", a scan in the pallet tab chooses and measures the configured program.</summary>
    <Fact>
    Public Sub BarcodeImPalettenlaufStartetImmerDasEingestellteProgramm()
        ImUiThread(Sub()
                       Dim Haupt = Starten()
                       Dim Programm As String = Vorbereiten(Haupt, 1, 1, Messprogramm)
                       Haupt.lbl_AusgewaehltesProgramm.Text = "..."
                       ' "X-9" matches no row in the list. With this setting the configured
                       ' program is chosen and measured anyway.
                       APPSetting.NachEinscannenImmerEinProgrammStartenPalettenlauf = True
                       APPSetting.StartProgrammNamePalettenlauf = Programm
                       ImPalettenlaufScannen(Haupt, "X-9")
                       Assert.True(WartenBis(Function() MessauftragLaeuft, 10))
                       Assert.Equal(Programm, Haupt.lbl_AusgewaehltesProgramm.Text)
                       Assert.True(WartenBis(Function() Haupt.StatusText.Text = MessauftragErgfolgreich, 30), Haupt.StatusText.Text)
                       Assert.Equal("red", Bild(Haupt, 0, 0))
                   End Sub)
    End Sub

    ''' <summary>With a warning limit, a place with out-of-tolerance features up to the limit gets the yellow picture.</summary>
    <Fact>
    Public Sub PalettenlaufMitWarngrenzeZeigtKritischePlaetzeGelb()
        ImUiThread(Sub()
                       Dim Haupt = Starten()
                       Vorbereiten(Haupt, 1, 1, Messprogramm)
                       ' The single feature lies 0.03 beyond tolerance. With a warning limit of
                       ' "1", the place shows yellow instead of red.
                       APPSetting.WarnGrenze = "1"
                       Klicken(Haupt.but_Palettenprogramm_Start)
                       Assert.True(WartenBis(Function() Haupt.StatusText.Text = MessauftragErgfolgreich, 30), Haupt.StatusText.Text)
                       Assert.Equal("yellow", Bild(Haupt, 0, 0))
                   End Sub)
    End Sub

    ''' <summary>
    ''' Choosing a program with a .val and a .cfg file of the same base name loads the pallet layout
    ''' from the .val file and the variables and areas from the .cfg file.
    ''' </summary>
    <Fact>
    Public Sub ProgrammwahlUebernimmtPaletteAusValDateiUndEintraegeAusCfgDatei()
        ImUiThread(Sub()
                       Dim Haupt = Starten()
                       Dim Ordner As String = APPSetting.FolderAlleUserEinstellungen & "Programme/"
                       Directory.CreateDirectory(Ordner)
                       File.WriteAllLines(Ordner & "Teil.val", {"[File settings pallet]", "Fixture direction=Z", "Row direction=X",
                           "Fixture direction counter=3", "Row direction counter=2", "Offset fixture direction=7", "Offset fixture row direction=8",
                           "Start offset X=1", "Start offset Y=2", "Start offset Z=3"})
                       File.WriteAllLines(Ordner & "Teil.cfg", {"[Variablen]", "SERIE", "[Bereiche]", "OBEN"})
                       ' Set before Vorbereiten, because the program choice at its end is what
                       ' reads the two files.
                       APPSetting.UebergebenImPalettenlauf = True
                       Vorbereiten(Haupt, 1, 1, Messprogramm)

                       Assert.Equal({"Z", "X"}, {Haupt.Lbl_SpannplatzRichtung.Text, Haupt.Lbl_ReihenRichtung.Text})
                       ' The .val values replace the 1 x 1 layout that Vorbereiten typed before
                       ' choosing. The run counter is still reset to 1.
                       Assert.Equal({"3", "2", "7", "8", "1", "2", "3", "1"},
                                    {Haupt.tbx_SpannplatzRichtungAnzahlDerVersaetze.Text, Haupt.tbx_ReihenRichtungAnzahlDerVersaetze.Text,
                                     Haupt.tbx_SpannplatzRichtungOffset.Text, Haupt.tbx_ReihenRichtungOffset.Text, Haupt.tbx_StartOffsetX.Text,
                                     Haupt.tbx_StartOffsetY.Text, Haupt.tbx_StartOffsetZ.Text, Haupt.tbx_AktuellerLauf.Text})
                       ' Each name under a section of the .cfg file becomes a row of the matching
                       ' grid.
                       Assert.Equal("SERIE", Haupt.dgvMessauftragPalettenlaufVariablenShow.Rows(0).Cells("Variablen").Value)
                       Assert.Equal("OBEN", Haupt.dgvMessauftragPalettenlaufBereiche.Rows(0).Cells("Bereiche").Value)
                   End Sub)
    End Sub

    ''' <summary>
    ''' In the 2 x 2 grid the places are numbered from the bottom left, with the second row running
    ''' back. Place 1 is at (1,0), place 2 at (1,1), place 3 at (0,1) and place 4 at (0,0).
    ''' </summary>
    <Fact>
    Public Sub SpannplaetzeWerdenImGridGesperrtUndFreigegebenUndInDerIniDateiGespeichert()
        ImUiThread(Sub()
                       Dim Haupt = Starten()
                       Vorbereiten(Haupt, 2, 2, Messprogramm)
                       ' The form has to be shown, or the grid's visibility would say nothing
                       ' about the symbol button.
                       Haupt.Show()
                       Haupt.RegisterKarten.SelectedIndex = eTabindexPalettlauf.Listenansicht
                       Dim Grid As DataGridView = Haupt.dgvFictureAssignment

                       ' The program choice may have shown the grid already (when the tab was shown): the symbol hides it
                       If Sichtbar(Grid) Then Klicken(Haupt.butConfigPallet)
                       ' From here on the grid is hidden, so the next click on the symbol is known
                       ' to show it.
                       Assert.False(Sichtbar(Grid))
                       Klicken(Haupt.butConfigPallet)
                       Assert.True(Sichtbar(Grid))
                       Assert.Equal({2, 2}, {Grid.RowCount, Grid.ColumnCount})
                       ' Choosing the program releases every place in the ini file.
                       Assert.Equal({"True", "True", "True", "True"}, {Freigabe(1), Freigabe(2), Freigabe(3), Freigabe(4)})

                       ' Platz 1 liegt unten links; ein Klick sperrt ihn
                       ZelleKlicken(Grid, 1, 0)
                       ' One click on a free place blocks it, both in the ini file and in its cell
                       ' picture.
                       Assert.Equal("False", Freigabe(1))
                       Assert.Equal("BlockedForMeasure", Bild(Haupt, 1, 0))

                       ' Mit Strg: erster Klick auf Platz 2 (unten rechts), zweiter auf Platz 4 (oben links) schaltet 2 bis 4 um
                       GetType(Control).GetMethod("OnKeyDown", NP).Invoke(Haupt.RegisterKarten, {New KeyEventArgs(Keys.ControlKey Or Keys.Control)})
                       ' Ctrl is held down through the key handler of the tab control, with both
                       ' the ControlKey code and the Control modifier set.
                       ZelleKlicken(Grid, 1, 1)
                       ZelleKlicken(Grid, 0, 0)
                       ' Releasing sends only ControlKey. The two clicks made while Ctrl was held
                       ' select the range of places 2 to 4 and toggle all three.
                       GetType(Control).GetMethod("OnKeyUp", NP).Invoke(Haupt.RegisterKarten, {New KeyEventArgs(Keys.ControlKey)})
                       Assert.Equal({"False", "False", "False", "False"}, {Freigabe(1), Freigabe(2), Freigabe(3), Freigabe(4)})
                       ' Cell (0,1) is place 3, which lies inside the range.
                       Assert.Equal("BlockedForMeasure", Bild(Haupt, 0, 1))

                       Klicken(Haupt.BtSelectAllPlaces)
                       Assert.Equal({"True", "True", "True", "True"}, {Freigabe(1), Freigabe(2), Freigabe(3), Freigabe(4)})
                       ' Selecting all releases every place and sets the free picture on both
                       ' rows.
                       Assert.Equal({"FreeForMeasure", "FreeForMeasure"}, {Bild(Haupt, 0, 0), Bild(Haupt, 1, 1)})
                       Klicken(Haupt.BtDeselectAllPlaces)
                       Assert.Equal({"False", "False", "False", "False"}, {Freigabe(1), Freigabe(2), Freigabe(3), Freigabe(4)})
                       ' Deselecting all also clears the checkbox, so checking it again is a real
                       ' change.
                       Assert.False(Haupt.ChkAllPlaces.Checked)
                       ' Danach gibt auch das Kästchen alle Plätze frei
                       Haupt.ChkAllPlaces.Checked = True
                       Assert.Equal({"True", "True", "True", "True"}, {Freigabe(1), Freigabe(2), Freigabe(3), Freigabe(4)})

                       ' Ein zweiter Klick auf das Symbol blendet das Grid aus
                       Klicken(Haupt.butConfigPallet)
                       ' The symbol toggles the grid's visibility.
                       Assert.False(Sichtbar(Grid))
                   End Sub)
    End Sub

    ''' <summary>
    ''' Three places in one row. The measured 10.01 is inside 10 ± 0.05, so a measured place turns
    ''' green.
    ''' </summary>
    <Fact>
    Public Sub GesperrterPlatzWirdUebersprungenUndDerLetzteFreigegebenePlatzBeendetDenAuftrag()
        ImUiThread(Sub()
                       Dim Haupt = Starten()
                       Vorbereiten(Haupt, 3, 1, "SET_ACTIVE_TIP/ID=T1A0B0", "START_ALIGN/ID=A1,REF_ID#1=STARTUP", "END_ALIGN/", "MAN_DCC_MODE/MODE_TYPE=1",
                                   "DIM/ID=D1,NOMINAL=10,PLUS_TOL=0.05,MINUS_TOL=0.05,MEASURED=10.01")
                       Haupt.Show()
                       Klicken(Haupt.butConfigPallet)
                       ' Platz 2 (Mitte) und Platz 3 (rechts) sperren
                       ZelleKlicken(Haupt.dgvFictureAssignment, 0, 1)
                       ZelleKlicken(Haupt.dgvFictureAssignment, 0, 2)
                       ' Blocking places 2 and 3 leaves place 1 as the only released one.
                       Assert.Equal({"True", "False", "False"}, {Freigabe(1), Freigabe(2), Freigabe(3)})
                       Dim Laeufe = LaeufeMitschreiben()

                       Klicken(Haupt.but_Palettenprogramm_Start)
                       Assert.True(WartenBis(Function() Not MessauftragLaeuft, 20))

                       ' Nur Platz 1 wird gemessen (in Toleranz: grün); er ist der letzte Platz
                       Assert.Equal(1, Laeufe.Count)
                       ' The last released place counts as the last place, so the very first run
                       ' already reports LASTFIXTUREPLACE.
                       Assert.Equal({"""1""", """True"""}, {Laeufe(0)("CURRUN"), Laeufe(0)("LASTFIXTUREPLACE")})
                       ' Blocked places keep their picture and are never started.
                       Assert.Equal({"green", "BlockedForMeasure", "BlockedForMeasure"}, {Bild(Haupt, 0, 0), Bild(Haupt, 0, 1), Bild(Haupt, 0, 2)})
                       Assert.Equal(MessauftragErgfolgreich, Haupt.StatusText.Text)
                   End Sub)
    End Sub

    ''' <summary>
    ''' A 2 x 2 pallet with the place direction Y, the row direction Z, a place offset of 10, a row
    ''' offset of 20 and a start of (1,2,3). Runs 3 and 4 lie in the second row, which runs back.
    ''' </summary>
    <Fact>
    Public Sub VersatzFolgtDerSchlangenlinieUndDenGewaehltenRichtungen()
        ImUiThread(Sub()
                       Dim Haupt = Starten()
                       ' No program chosen yet, rows 0: there are no places, and a typed run stays as it is.
                       APPSetting.APP_Open = True
                       Haupt.tbx_ReihenRichtungAnzahlDerVersaetze.Text = "0"
                       Haupt.tbx_AktuellerLauf.Text = "2"
                       Assert.Equal("2", Haupt.tbx_AktuellerLauf.Text)
                       ' Cleared before Vorbereiten, so that the following input is checked
                       ' against the pallet again.
                       APPSetting.APP_Open = False
                       Vorbereiten(Haupt, 2, 2, Messprogramm)
                       ' Spannplatzrichtung X -> Y, die Reihenrichtung wird Z
                       Klicken(Haupt.Lbl_SpannplatzRichtung)
                       ' Clicking the label moves the place direction from X to Y and makes Z the
                       ' row direction.
                       Assert.Equal({"Y", "Z"}, {Haupt.Lbl_SpannplatzRichtung.Text, Haupt.Lbl_ReihenRichtung.Text})
                       Haupt.tbx_SpannplatzRichtungOffset.Text = "10"
                       Haupt.tbx_ReihenRichtungOffset.Text = "20"
                       Haupt.tbx_StartOffsetX.Text = "1"
                       Haupt.tbx_StartOffsetY.Text = "2"
                       Haupt.tbx_StartOffsetZ.Text = "3"
                       ' Plätze 3 und 4: die zweite Reihe läuft zurück
                       Haupt.tbx_AktuellerLauf.Text = "3"
                       ' Two parts from run 3 gives runs 3 and 4.
                       Haupt.tbx_AnzahlDerTeile.Text = "2"
                       Dim Laeufe = LaeufeMitschreiben()

                       ' Start mit Strg+Q (Menü)
                       Haupt.PalettenprogrammStartenMenu.PerformClick()
                       ' The menu item starts the run in the same way as the start button.
                       Assert.True(WartenBis(Function() Not MessauftragLaeuft, 20))

                       Assert.Equal(2, Laeufe.Count)
                       ' Run 3 is the first place of the reversed second row, so it sits at the
                       ' far end. Y = 2 + 1·10 = 12, Z = 3 + 1·20 = 23, and X keeps its start
                       ' offset of 1.
                       Assert.Equal({"""1""", """12""", """23""", """3"""}, {Laeufe(0)("VX"), Laeufe(0)("VY"), Laeufe(0)("VZ"), Laeufe(0)("CURRUN")})
                       ' Run 4 is back at position 0 in Y, giving 2, while staying in the second
                       ' row with Z = 23.
                       Assert.Equal({"""1""", """2""", """23""", """4"""}, {Laeufe(1)("VX"), Laeufe(1)("VY"), Laeufe(1)("VZ"), Laeufe(1)("CURRUN")})
                   End Sub)
    End Sub

    <Fact>
    Public Sub PauseHaeltDenPalettenlaufVorDemNaechstenPlatzAn()
        ImUiThread(Sub()
                       Dim Haupt = Starten()
                       Vorbereiten(Haupt, 1, 1, Messprogramm)
                       Dim Laeufe = LaeufeMitschreiben()

                       Klicken(Haupt.but_Palettenprogramm_Start)
                       ' The pause is clicked right after the start, before the first place
                       ' begins.
                       Klicken(Haupt.butPause)
                       ' No program start occurs within the wait, yet the order still counts as
                       ' running.
                       Assert.False(WartenBis(Function() Laeufe.Count > 0, 2))
                       Assert.True(MessauftragLaeuft)

                       ' A second click resumes the run, and the single place is then measured
                       ' once.
                       Klicken(Haupt.butPause)
                       Assert.True(WartenBis(Function() Not MessauftragLaeuft, 20))
                       Assert.Equal(1, Laeufe.Count)
                   End Sub)
    End Sub
End Class
