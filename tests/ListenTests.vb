Imports System.Drawing
Imports System.Reflection
Imports PCDMIS_OI

''' <summary>Job files (Messauftrag menu), the single list and locking a row (F3).</summary>
Public Class ListenTests

    ''' <summary>What start-up sets for the lists (StarteinstellungenHauptForm): the grids' columns named,
    ''' the main window shown without its Load (which ends at the licence check; Mono: Control.is_created).</summary>
    Private Shared Function Vorbereiten() As FrmHaupt
        Dim Haupt = Starten()
        ' The multi-run grid's default text colour is set to the measure colour, so a row that
        ' keeps it counts as "to measure". A row whose flag is 0 is expected to get
        ' FarbeNichtMessen on top of that, as the first job-file test checks for row 1.
        Haupt.dgvMessauftragMehrfachlauf.DefaultCellStyle.ForeColor = APPSetting.FarbeMessen
        GridMessauftragEinzellFormatierung()
        GridMessauftragFormatierung()
        GridMessauftragListeFormatierung()
        ' OhneLoad has to run before Show, because the first Form.Show raises Load.
        OhneLoad(Haupt)
        Haupt.Show()
        Return Haupt
    End Function

    ''' <summary>A mouse event of a grid as the grid raises it (its protected On... method).</summary>
    Private Shared Sub Maus(Grid As DataGridView, Ereignis As String, Spalte As String, Zeile As Integer, Taste As MouseButtons)
        ' An empty column name gives column index -1, the row-header position of a DataGridView.
        ' The double-click on a row header below uses it that way. The row index is passed on
        ' unchanged, and the mouse event carries one click at location 0,0.
        Dim Index As Integer = If(Spalte = "", -1, Grid.Columns(Spalte).Index)
        Dim e As New DataGridViewCellMouseEventArgs(Index, Zeile, 0, 0, New MouseEventArgs(Taste, 1, 0, 0, 0))
        ' Reflection is needed because the On... handlers are protected: BindingFlags.NonPublic Or
        ' Instance finds them by the name "On" plus the event name. An exception inside the
        ' handler arrives wrapped in a TargetInvocationException.
        GetType(DataGridView).GetMethod("On" & Ereignis, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Grid, {e})
    End Sub

    Private Shared Function Zellen(Grid As DataGridView, Spalte As String) As String()
        ' Every row is read, including the grid's empty last row for new entries. That is why the
        ' expected arrays in these tests end with Nothing. For example, three loaded programs give
        ' four values.
        Return Grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(Spalte).Value)).ToArray()
    End Function

    Private Shared Function Bild(Datei As String) As String
        ' A real 4x4 bitmap is written so that code loading a picture from this path finds a
        ' readable image. The path is returned so callers can use it both as the dialog answer and
        ' as the expected value.
        Using b As New Bitmap(4, 4)
            b.Save(Datei)
        End Using
        Return Datei
    End Function

    ' ---- job files ----

    <Fact>
    Public Sub MessauftragNurMarkierteMitGruppenbildSpeichernUndWiederLaden()
        ImUiThread(Sub()
                       Dim Haupt = Vorbereiten()
                       Dim Ordner = APPSetting.FolderAlleUserEinstellungen
                       ' A job line is number;program;path;flag, with an optional comment as a
                       ' fifth field. Here B.PRG has flag 0 and A and C have flag 1 with comments.
                       File.WriteAllLines(Ordner & "Auftrag.QMA", {"1;A.PRG;C:\PP\;1;erste", "2;B.PRG;C:\PP\;0", "3;C.PRG;C:\PP\;1;dritte"})
                       ' Öffnen: the dialog hands its file to AblaufDateiOeffnen
                       AblaufDateiOeffnen(Ordner & "Auftrag.QMA")
                       ' Three file lines give three rows plus the empty new row.
                       Assert.Equal({"A.PRG", "B.PRG", "C.PRG", Nothing}, Zellen(Haupt.dgvMessauftragMehrfachlauf, "Programm_Mehrfach"))
                       ' Row 1 is B.PRG, whose flag 0 is shown in the "not measured" colour.
                       Assert.Equal(APPSetting.FarbeNichtMessen, Haupt.dgvMessauftragMehrfachlauf.Rows(1).DefaultCellStyle.ForeColor)

                       Haupt.SpeichernMenu.PerformClick()
                       Dim Speichern = Global.PCDMIS_OI.My.MyProject.Forms.frmSpeichernMarkiert
                       Speichern.rbt_NurMArkierte.Checked = True
                       Dim Gruppe = Bild(Ordner & "Gruppe.png")
                       ' Each dialog answer is set up before the click that opens that dialog. The
                       ' picture is chosen first, then the target file for OK.
                       DialogBeantworten(Gruppe)
                       Speichern.but_BildZuweisen.PerformClick()
                       DialogBeantworten(Ordner & "Neu.QMA")
                       Speichern.OK_Button.PerformClick()

                       ' "Only marked" drops B.PRG (flag 0) and renumbers what remains: A stays 1
                       ' and C becomes 2, with comments kept. The group picture is appended as a
                       ' final "pic;" line with its path.
                       Assert.Equal({"1;A.PRG;C:\PP\;1;erste", "2;C.PRG;C:\PP\;1;dritte", "pic;" & Gruppe}, File.ReadAllLines(Ordner & "Neu.QMA"))
                       ' After saving, the new file counts as the loaded job list.
                       Assert.Equal(Ordner & "Neu.QMA", APPSetting.GeladeneListe.Mehrfachlauf.Messauftrag)

                       Haupt.NeuMenu.PerformClick()
                       ' New leaves only the empty new row and clears the group picture.
                       Assert.Equal(1, Haupt.dgvMessauftragMehrfachlauf.RowCount)
                       Assert.Null(Haupt.Pic_Gruppe.Image)
                       AblaufDateiOeffnen(Ordner & "Neu.QMA")
                       Assert.Equal({"A.PRG", "C.PRG", Nothing}, Zellen(Haupt.dgvMessauftragMehrfachlauf, "Programm_Mehrfach"))
                       Assert.Equal({"erste", "dritte", Nothing}, Zellen(Haupt.dgvMessauftragMehrfachlauf, "Kommentar_Mehrfach"))
                       ' Reopening restores the rows with their comments, and the "pic;" line
                       ' brings the group picture back.
                       Assert.NotNull(Haupt.Pic_Gruppe.Image)
                   End Sub)
    End Sub

    <Fact>
    Public Sub MessauftragAllesSpeichernSchreibtAuchNichtZuMessendeOhneBild()
        ImUiThread(Sub()
                       Dim Haupt = Vorbereiten()
                       Dim Ordner = APPSetting.FolderAlleUserEinstellungen
                       File.WriteAllLines(Ordner & "Auftrag.QMA", {"1;A.PRG;C:\PP\;0", "2;B.PRG;C:\PP\;1"})
                       AblaufDateiOeffnen(Ordner & "Auftrag.QMA")
                       Haupt.SpeichernMenu.PerformClick()
                       Dim Speichern = Global.PCDMIS_OI.My.MyProject.Forms.frmSpeichernMarkiert
                       Speichern.rbt_Alles.Checked = True
                       DialogBeantworten(Ordner & "Alles.QMA")
                       Speichern.OK_Button.PerformClick()
                       ' "Everything" also writes flag-0 rows. Each line gets a trailing empty
                       ' comment field even though the input had none. With no picture assigned,
                       ' the last line is "pic;" with nothing after it.
                       Assert.Equal({"1;A.PRG;C:\PP\;0;", "2;B.PRG;C:\PP\;1;", "pic;"}, File.ReadAllLines(Ordner & "Alles.QMA"))
                   End Sub)
    End Sub

    <Fact>
    Public Sub PlfImportNummeriertDieProgrammeOhneLeerzeilen()
        ImUiThread(Sub()
                       Dim Haupt = Vorbereiten()
                       Dim Ordner = APPSetting.FolderAlleUserEinstellungen
                       ' A PLF file holds one full program path per line. The blank line in the
                       ' middle must not produce a row.
                       File.WriteAllLines(Ordner & "Import.PLF", {"C:\PP\A.PRG", "", "D:\Teile\B.PRG"})
                       DialogBeantworten(Ordner & "Import.PLF")
                       Haupt.ImportierenMenu.PerformClick()
                       Assert.Equal({"A.PRG", "B.PRG", Nothing}, Zellen(Haupt.dgvMessauftragMehrfachlauf, "Programm_Mehrfach"))
                       Assert.Equal({"C:\PP\", "D:\Teile\", Nothing}, Zellen(Haupt.dgvMessauftragMehrfachlauf, "Pfad_Mehrfach"))
                       ' Numbers are assigned 1, 2 in file order. Each path is split into file
                       ' name and directory, and the directory keeps its trailing backslash.
                       Assert.Equal({"1", "2", Nothing}, Zellen(Haupt.dgvMessauftragMehrfachlauf, "Nummer_Mehrfach"))
                       Assert.True(Haupt.but_MessungStarten.Enabled)
                       Assert.True(Haupt.dgvMessauftragMehrfachlauf.Enabled)
                   End Sub)
    End Sub

    <Fact>
    Public Sub ProgrammeAusOrdnerNimmtNurPrgDateien()
        ImUiThread(Sub()
                       Dim Haupt = Vorbereiten()
                       ' This folder path has no trailing separator, so the file paths below are
                       ' built with Path.Combine.
                       Dim Ordner = APPSetting.FolderAlleUserEinstellungen & "PP"
                       Directory.CreateDirectory(Ordner)
                       ' The expected result holds A.PRG and b.prg, but neither C.txt nor D.Prg.
                       For Each Name In {"A.PRG", "b.prg", "C.txt", "D.Prg"}
                           File.WriteAllText(Path.Combine(Ordner, Name), "")
                       Next
                       DialogBeantworten(Ordner)
                       Haupt.ProgrammeAusOrdnerMenu.PerformClick()
                       With Haupt.dgvMessauftragMehrfachlauf
                           ' RowCount - 1 leaves out the empty new row. Each entry joins the path
                           ' cell and the name cell. The result is sorted because the order of a
                           ' folder listing is not fixed.
                           Dim Programme = Enumerable.Range(0, .RowCount - 1).Select(Function(i) CStr(.Rows(i).Cells("Pfad_Mehrfach").Value & .Rows(i).Cells("Programm_Mehrfach").Value)).OrderBy(Function(s) s).ToArray()
                           Assert.Equal({Path.Combine(Ordner, "A.PRG"), Path.Combine(Ordner, "b.prg")}, Programme)
                       End With
                       ' Filling the grid from a folder leaves no job file registered as loaded.
                       Assert.Null(APPSetting.GeladeneListe.Mehrfachlauf.Messauftrag)
                       Assert.True(Haupt.dgvMessauftragMehrfachlauf.Enabled)
                   End Sub)
    End Sub

    <Fact>
    Public Sub ProgrammeHinzufuegenHaengtDieErsteAuswahlZuletztAn()
        ImUiThread(Sub()
                       Dim Haupt = Vorbereiten()
                       Dim Ordner = APPSetting.FolderAlleUserEinstellungen
                       Directory.CreateDirectory(Ordner & "PP")
                       File.WriteAllText(Ordner & "PP/A.PRG", "")
                       File.WriteAllText(Ordner & "PP/B.PRG", "")
                       ' The list starts with one row, X.PRG, numbered 1.
                       File.WriteAllLines(Ordner & "Auftrag.QMA", {"1;X.PRG;C:\PP\;1"})
                       AblaufDateiOeffnen(Ordner & "Auftrag.QMA")
                       Haupt.RegisterKarten.SelectedIndex = 1
                       ' Two programs are answered in one dialog: A first, then B.
                       DialogBeantworten(Ordner & "PP\A.PRG", Ordner & "PP\B.PRG")
                       Haupt.but_PPHinzu.PerformClick()
                       ' The first selected file ends up last, after B. All rows are then
                       ' renumbered 1 to 3.
                       Assert.Equal({"X.PRG", "B.PRG", "A.PRG", Nothing}, Zellen(Haupt.dgvMessauftragMehrfachlauf, "Programm_Mehrfach"))
                       Assert.Equal(Ordner & "PP\", Haupt.dgvMessauftragMehrfachlauf.Rows(2).Cells("Pfad_Mehrfach").Value)
                       Assert.Equal({"1", "2", "3", Nothing}, Zellen(Haupt.dgvMessauftragMehrfachlauf, "Nummer_Mehrfach"))
                       ' Adding programs clears the loaded-file entry, even though a file was
                       ' opened before.
                       Assert.Null(APPSetting.GeladeneListe.Mehrfachlauf.Messauftrag)
                   End Sub)
    End Sub

    <Fact>
    Public Sub KlickInDieListenlisteLaedtDenMessauftrag()
        ImUiThread(Sub()
                       Dim Haupt = Vorbereiten()
                       Dim Ordner = APPSetting.FolderAlleUserEinstellungen
                       File.WriteAllLines(Ordner & "Auftrag.QMA", {"1;A.PRG;C:\PP\;1", "2;B.PRG;C:\PP\;1"})
                       ' A list-list line is file name;folder;number;;flag. Flag 1 on Auftrag.QMA
                       ' should show its row in the locked colour.
                       File.WriteAllLines(Ordner & "ListenListe.ini", {"Leer.QMA;" & Ordner & ";11;;0", "Auftrag.QMA;" & Ordner & ";22;;1"})
                       SchaltflaecheListenListeLaden()
                       Assert.Equal(APPSetting.FarbeGesperrt, Haupt.dgvMessauftragListen.Rows(1).DefaultCellStyle.ForeColor)
                       ' Double-click start is switched off because this test expects a single
                       ' click on the picture cell to load the job.
                       APPSetting.ProgrammMitDoppelklickStarten = False
                       Haupt.rbt_AnsichtListen.Checked = True
                       ' MouseDown is sent before MouseClick, in the order a real click delivers
                       ' them.
                       Maus(Haupt.dgvMessauftragListen, "CellMouseDown", "Grafik_Liste", 1, MouseButtons.Left)
                       Maus(Haupt.dgvMessauftragListen, "CellMouseClick", "Grafik_Liste", 1, MouseButtons.Left)
                       Assert.Equal({"A.PRG", "B.PRG", Nothing}, Zellen(Haupt.dgvMessauftragMehrfachlauf, "Programm_Mehrfach"))
                       ' After loading, the view switches from the lists view back to the single
                       ' list view.
                       Assert.True(Haupt.rbt_AnsichtListe.Checked)
                       Assert.Equal(Ordner & "Auftrag.QMA", APPSetting.GeladeneListe.Mehrfachlauf.Messauftrag)
                   End Sub)
    End Sub

    ' ---- single list ----

    <Fact>
    Public Sub EinzellisteLadenSpeichernUndNeu()
        ImUiThread(Sub()
                       Dim Haupt = Vorbereiten()
                       Dim Ordner = APPSetting.FolderAlleUserEinstellungen
                       Haupt.RegisterKarten.SelectedIndex = 0
                       ' A single-list line has no leading running number:
                       ' program;path;number;;flag. B's flag 1 marks it as locked.
                       Dim Zeilen = {"A.PRG;C:\PP\;111;;0", "B.PRG;C:\PP\;222;;1"}
                       File.WriteAllLines(Ordner & "Liste.SIN", Zeilen)
                       DialogBeantworten(Ordner & "Liste.SIN")
                       Haupt.ListeLadenMenu.PerformClick()
                       Assert.Equal({"A.PRG", "B.PRG", Nothing}, Zellen(Haupt.dgvMessauftragEinzell, "Programm_Einzell"))
                       Assert.Equal(APPSetting.FarbeGesperrt, Haupt.dgvMessauftragEinzell.Rows(1).DefaultCellStyle.ForeColor)
                       ' Loading also copies the lines unchanged into EinzellaufEinrichtung.ini.
                       Assert.Equal(Zeilen, File.ReadAllLines(Ordner & "EinzellaufEinrichtung.ini"))
                       Assert.Equal(Ordner & "Liste.SIN", APPSetting.GeladeneListe.Einzellauf)

                       DialogBeantworten(Ordner & "Kopie.SIN")
                       Haupt.ListeSpeichernMenu.PerformClick()
                       ' Saving writes exactly the lines that were loaded.
                       Assert.Equal(Zeilen, File.ReadAllLines(Ordner & "Kopie.SIN"))

                       Haupt.NeuMenue.PerformClick()
                       Assert.Equal(1, Haupt.dgvMessauftragEinzell.RowCount)
                       ' New empties the grid down to its new row and clears the loaded
                       ' single-list file.
                       Assert.Null(APPSetting.GeladeneListe.Einzellauf)
                   End Sub)
    End Sub

    <Fact>
    Public Sub EinzellisteImportUeberspringtKopfzeileUndLeer()
        ImUiThread(Sub()
                       Dim Haupt = Vorbereiten()
                       Dim Ordner = APPSetting.FolderAlleUserEinstellungen
                       Dim Teilbild = Bild(Ordner & "Teil.png")
                       ' The import is comma-separated path,picture. The header line and the line
                       ' holding only spaces must be skipped. The picture field may be empty, as
                       ' it is for B.
                       File.WriteAllLines(Ordner & "Import.txt", {"Pfad,Bild", "C:\PP\A.PRG," & Teilbild, " Leer ,", "D:\Teile\B.PRG,"})
                       DialogBeantworten(Ordner & "Import.txt")
                       Haupt.ImportMenu.PerformClick()
                       Assert.Equal({"A.PRG", "B.PRG", Nothing}, Zellen(Haupt.dgvMessauftragEinzell, "Programm_Einzell"))
                       Assert.Equal({"C:\PP\", "D:\Teile\", Nothing}, Zellen(Haupt.dgvMessauftragEinzell, "Pfad_Einzell"))
                       ' Only the first row carries a picture path, taken from the second column.
                       Assert.Equal(Teilbild, Haupt.dgvMessauftragEinzell.Rows(0).Cells("BildPfad_Einzell").Value)
                   End Sub)
    End Sub

    <Fact>
    Public Sub RechtsklickSetztProgrammBildUndBarcodeMitDoppeltPruefung()
        ImUiThread(Sub()
                       Dim Haupt = Vorbereiten()
                       Dim Ordner = APPSetting.FolderAlleUserEinstellungen
                       Directory.CreateDirectory(Ordner & "PP")
                       File.WriteAllText(Ordner & "PP/A.PRG", "")
                       File.WriteAllText(Ordner & "PP/B.PRG", "")
                       Dim Grid = Haupt.dgvMessauftragEinzell
                       ' A right-click on the program cell opens a file dialog, so its answer is
                       ' queued first. The chosen path is split into name and folder.
                       DialogBeantworten(Ordner & "PP\A.PRG")
                       Maus(Grid, "CellMouseDown", "Programm_Einzell", 0, MouseButtons.Right)
                       DialogBeantworten(Ordner & "PP\B.PRG")
                       Maus(Grid, "CellMouseDown", "Programm_Einzell", 1, MouseButtons.Right)
                       Assert.Equal({"A.PRG", "B.PRG", Nothing}, Zellen(Grid, "Programm_Einzell"))
                       Assert.Equal(Ordner & "PP\", Grid.Rows(0).Cells("Pfad_Einzell").Value)

                       Dim Teilbild = Bild(Ordner & "Teil.png")
                       DialogBeantworten(Teilbild)
                       ' A right-click on the picture cell stores the chosen image path in the
                       ' hidden path column.
                       Maus(Grid, "CellMouseDown", "Grafik_Einzell", 0, MouseButtons.Right)
                       Assert.Equal(Teilbild, Grid.Rows(0).Cells("BildPfad_Einzell").Value)

                       ' The barcode form is fetched from My.Forms, and its fields are filled
                       ' after the right-click has opened it.
                       Dim Barcode = Global.PCDMIS_OI.My.MyProject.Forms.frmBarCodeEinrichten
                       Maus(Grid, "CellMouseDown", "Barcode_Einzell", 0, MouseButtons.Right)
                       Barcode.tbx_BarCodeEinrichten.Text = "4711"
                       Barcode.but_OK.PerformClick()
                       Assert.Equal("4711", Grid.Rows(0).Cells("Barcode_Einzell").Value)

                       ' the same code on another row: the message box names the row, the cell is emptied
                       Maus(Grid, "CellMouseDown", "Barcode_Einzell", 1, MouseButtons.Right)
                       ' The form is fetched again so the test works on the default instance that
                       ' is current after this right-click.
                       Barcode = Global.PCDMIS_OI.My.MyProject.Forms.frmBarCodeEinrichten
                       Barcode.tbx_BarCodeEinrichten.Text = "4711"
                       ' The empty answer is for the message box raised because "4711" is already
                       ' used in row 0.
                       DialogBeantworten()
                       Barcode.but_OK.PerformClick()
                       ' The duplicate is rejected by emptying the cell to "", and row 0 keeps its
                       ' code.
                       Assert.Equal("", Grid.Rows(1).Cells("Barcode_Einzell").Value)
                       Assert.Equal("4711", Grid.Rows(0).Cells("Barcode_Einzell").Value)
                   End Sub)
    End Sub

    <Fact>
    Public Sub DoppelklickAufZeilenkopfFuegtLeereZeileEin()
        ImUiThread(Sub()
                       Dim Haupt = Vorbereiten()
                       Dim Ordner = APPSetting.FolderAlleUserEinstellungen
                       ' Two rows are loaded: A free and B locked.
                       File.WriteAllLines(Ordner & "EinzellaufEinrichtung.ini", {"A.PRG;C:\PP\;1;;0", "B.PRG;C:\PP\;2;;1"})
                       SchaltflaecheEinzelllaufLaden()
                       ' Freigabe is set only for the double-click and reset in Finally, so a
                       ' failing handler cannot leave it True for later tests.
                       Freigabe = True
                       Try
                           Maus(Haupt.dgvMessauftragEinzell, "RowHeaderMouseDoubleClick", "", 1, MouseButtons.Left)
                       Finally
                           Freigabe = False
                       End Try
                       ' A double-click on the header of row 1 inserts an empty row there. B.PRG
                       ' moves to index 2.
                       Assert.Equal({"A.PRG", "", "B.PRG", Nothing}, Zellen(Haupt.dgvMessauftragEinzell, "Programm_Einzell"))
                       ' The moved row keeps its locked colour.
                       Assert.Equal(APPSetting.FarbeGesperrt, Haupt.dgvMessauftragEinzell.Rows(2).DefaultCellStyle.ForeColor)
                   End Sub)
    End Sub

    <Fact>
    Public Sub FilterZeigtNurPassendeProgramme()
        ImUiThread(Sub()
                       Dim Haupt = Vorbereiten()
                       Dim Ordner = APPSetting.FolderAlleUserEinstellungen
                       File.WriteAllLines(Ordner & "EinzellaufEinrichtung.ini", {"Welle.PRG;C:\PP\;1;;0", "Flansch.PRG;C:\PP\;2;;0", "Wellenmutter.PRG;C:\PP\;3;;0"})
                       ' These settings are restored in Finally so they do not reach other tests.
                       ' APP_Open is set back to False there.
                       APPSetting.ProgrammeFilternNach = 2
                       APPSetting.APP_Open = True
                       Try
                           Haupt.tbx_PPFilter.Text = "welle"
                           ' The filter result is waited for rather than checked at once. A count
                           ' of 3 means two matches plus the new row.
                           Assert.True(WartenBis(Function() Haupt.dgvMessauftragEinzell.RowCount = 3))
                       Finally
                           APPSetting.APP_Open = False
                       End Try
                       ' The match ignores case: "welle" finds Welle.PRG and Wellenmutter.PRG but
                       ' not Flansch.PRG.
                       Assert.Equal({"Welle.PRG", "Wellenmutter.PRG", Nothing}, Zellen(Haupt.dgvMessauftragEinzell, "Programm_Einzell"))
                   End Sub)
    End Sub

    ' ---- lock a row ----

    <Fact>
    Public Sub F3SperrtUndEntsperrtDieZeileUndSpeichertDasKennzeichen()
        ImUiThread(Sub()
                       Dim Haupt = Vorbereiten()
                       Dim Ordner = APPSetting.FolderAlleUserEinstellungen
                       File.WriteAllLines(Ordner & "EinzellaufEinrichtung.ini", {"A.PRG;C:\PP\;1;;0", "B.PRG;C:\PP\;2;;0"})
                       SchaltflaecheEinzelllaufLaden()
                       Haupt.RegisterKarten.SelectedIndex = 0
                       ' The current cell decides which row the lock menu acts on, here row 1
                       ' (B.PRG).
                       Haupt.dgvMessauftragEinzell.CurrentCell = Haupt.dgvMessauftragEinzell.Rows(1).Cells("Programm_Einzell")
                       ' The first click locks the row. Saving then writes flag 1 as the last
                       ' field of B's line.
                       Haupt.ProgrammSperrenEndsperrenMenu.PerformClick()
                       Assert.Equal(APPSetting.FarbeGesperrt, Haupt.dgvMessauftragEinzell.Rows(1).DefaultCellStyle.ForeColor)
                       SchaltflaecheEinzelllaufSpeichern()
                       Assert.Equal({"A.PRG;C:\PP\;1;;0", "B.PRG;C:\PP\;2;;1"}, File.ReadAllLines(Ordner & "EinzellaufEinrichtung.ini"))

                       ' The same menu toggles the row back to free, and the next save writes flag
                       ' 0 again.
                       Haupt.ProgrammSperrenEndsperrenMenu.PerformClick()
                       Assert.Equal(APPSetting.FarbeFrei, Haupt.dgvMessauftragEinzell.Rows(1).DefaultCellStyle.ForeColor)
                       SchaltflaecheEinzelllaufSpeichern()
                       Assert.Equal({"A.PRG;C:\PP\;1;;0", "B.PRG;C:\PP\;2;;0"}, File.ReadAllLines(Ordner & "EinzellaufEinrichtung.ini"))
                   End Sub)
    End Sub
End Class
