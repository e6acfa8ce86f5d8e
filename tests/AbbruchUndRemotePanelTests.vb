Imports System.Reflection
Imports PCDMIS_OI

Public Class AbbruchUndRemotePanelTests

    ''' <summary>Schreibt ein Messprogramm für den Host-Platzhalter in den Einstellungsordner.</summary>
    Private Shared Function Programm(Name As String, ParamArray Zeilen() As String) As String
        ' The name is appended directly to the all-users settings folder, so the test programs
        ' only land in that folder if its path already ends with a separator.
        Dim Datei As String = APPSetting.FolderAlleUserEinstellungen & Name
        ' Each argument becomes one program line, so the caller's argument order is the command
        ' order. Later assertions index commands from 1 in that order: for example, Item(2) is the
        ' second line.
        File.WriteAllLines(Datei, Zeilen)
        Return Datei
    End Function

    ''' <summary>Bereitet einen Einzellauf vor und startet ihn, wie ProgrammEinzellStarten es tut.</summary>
    Private Shared Sub EinzellaufStarten(Haupt As FrmHaupt, Datei As String)
        ' MessungVorbereiten starts the run from Lauftyp, WirdGemessen, ShutDownCounter and
        ' ProgrammVerzeichnis, so all four must be set before it is called. ShutDownCounter is set
        ' high here, unlike the value 2 that the restart test below uses to force a new host.
        APPSetting.Lauftyp = "Einfachlauf"
        APPSetting.WirdGemessen = True
        APPSetting.ShutDownCounter = 100
        ' ProgrammVerzeichnis is shared state that holds the path of the program to run.
        ProgrammVerzeichnis = Datei
        Haupt.MessungVorbereiten()
    End Sub


    ''' <summary>
    ''' Walks one single run through an OPER message and then an INPUT prompt, checking the
    ''' RemotePanel at each stop.
    ''' </summary>
    <Fact>
    Public Sub RemotePanelSpiegeltMeldungUndKommentarDialogDesHosts()
        ImUiThread(Sub()
                       Dim Haupt = Starten()
                       EinzellaufStarten(Haupt, Programm("Teil.prg", "COMMENT/OPER,Teil einlegen", "COMMENT/INPUT,Seriennummer?", "ASSIGN/V1=1"))
                       Dim Teil As PCDLRN.PartProgram = PCD.Part

                       ' Meldung mit OK/Abbrechen: Text im RemotePanel, nur Weiter und Abbrechen bleiben.
                       Assert.True(WartenBis(Function() Haupt.lblPCDMISMessageBox.Text = "Teil.prg     Teil einlegen", 10), Haupt.lblPCDMISMessageBox.Text)
                       ' The flags are in the order Continue, Cancel, Stop, EraseHit. For an OPER
                       ' message only the first two are visible.
                       Assert.Equal({True, True, False, False}, {Sichtbar(Haupt.butContinue), Sichtbar(Haupt.butCancel), Sichtbar(Haupt.butStop), Sichtbar(Haupt.butEraseHit)})

                       ' Weiter drückt OK; der Eingabedialog folgt, der Fortschritt steht auf dem ersten Befehl.
                       Klicken(Haupt.butContinue)
                       ' The INPUT text appears without the program-name prefix that the OPER
                       ' message carried.
                       Assert.True(WartenBis(Function() Haupt.lblPCDMISMessageBox.Text = "Seriennummer?", 10), Haupt.lblPCDMISMessageBox.Text)
                       Assert.True(Sichtbar(Haupt.tbxMeinKommentar))
                       ' The progress bar counts one step per program line. Three lines give
                       ' Maximum 3, and after the first command it stands at 1.
                       Assert.Equal(1, Haupt.PP_Fortschritt.Value)
                       Assert.Equal(3, Haupt.PP_Fortschritt.Maximum)

                       ' Der Text im Kommentarfeld geht mit Weiter als Antwort an den Host.
                       Haupt.tbxMeinKommentar.Text = "SN-4711"
                       Klicken(Haupt.butContinue)
                       ' Item(2) is the INPUT comment. Clicking Continue stores the text typed
                       ' into tbxMeinKommentar there as Input, and the comment field is hidden
                       ' again.
                       Assert.Equal("SN-4711", Teil.Commands.Item(2).CommentCommand.Input)
                       Assert.False(Sichtbar(Haupt.tbxMeinKommentar))
                   End Sub)
    End Sub
    ''' <summary>
    ''' For a YESNO question, Stop is shown in place of Cancel.
    ''' </summary>
    <Fact>
    Public Sub StopBeantwortetEineJaNeinFrageDesHostsMitNein()
        ImUiThread(Sub()
                       Dim Haupt = Starten()
                       EinzellaufStarten(Haupt, Programm("Teil.prg", "COMMENT/YESNO,Nacharbeit?", "ASSIGN/V1=1"))
                       Dim Teil As PCDLRN.PartProgram = PCD.Part
                       Assert.True(WartenBis(Function() Haupt.lblPCDMISMessageBox.Text.EndsWith("Nacharbeit?"), 10), Haupt.lblPCDMISMessageBox.Text)
                       Assert.Equal({True, False, True}, {Sichtbar(Haupt.butContinue), Sichtbar(Haupt.butCancel), Sichtbar(Haupt.butStop)})

                       ' Stop gives the host the answer "NO", which is stored as the Input of the
                       ' question in Item(1).
                       Klicken(Haupt.butStop)
                       Assert.Equal("NO", Teil.Commands.Item(1).CommentCommand.Input)
                   End Sub)
    End Sub

    ''' <summary>
    ''' In a single run, Cancel during an input prompt ends the measurement instead of answering the
    ''' prompt.
    ''' </summary>
    <Fact>
    Public Sub AbbrechenImEinzellaufSchliesstDasProgrammUndMeldetDieUnterbrechung()
        ImUiThread(Sub()
                       Dim Haupt = Starten()
                       EinzellaufStarten(Haupt, Programm("Teil.prg", "COMMENT/INPUT,Seriennummer?", "ASSIGN/V1=1"))
                       Assert.True(WartenBis(Function() Sichtbar(Haupt.tbxMeinKommentar), 10))

                       Klicken(Haupt.butCancel)
                       Assert.True(WartenBis(Function() Haupt.StatusText.Text = MessauftragWurdeUnterbrochen, 10), Haupt.StatusText.Text)
                       ' After the cancel, no part program is left open and WirdGemessen is
                       ' cleared, so no further run follows.
                       Assert.Equal(0, PCD.Parts.Count)
                       Assert.False(APPSetting.WirdGemessen)
                   End Sub)
    End Sub

    <Fact>
    Public Sub AbbrechenWaehrendEinerMeldungDesHostsBeendetDenLauf()
        ImUiThread(Sub()
                       Dim Haupt = Starten()
                       ' Log writing is switched on so that PP.log exists for the "Canceled" check
                       ' further down. StartArt is a shared setting that is set here before the
                       ' run starts.
                       APPSetting.LogDateiSchreiben = True
                       StartArt = "Manual-Singles"
                       EinzellaufStarten(Haupt, Programm("Teil.prg", "COMMENT/OPER,Teil einlegen", "ASSIGN/V1=1"))
                       Assert.True(WartenBis(Function() Haupt.lblPCDMISMessageBox.Text.EndsWith("Teil einlegen"), 10), Haupt.lblPCDMISMessageBox.Text)

                       ' Abbrechen drückt den Abbrechen-Knopf des Ausführungsdialogs: der Host schließt seine Meldung und
                       ' beendet den Lauf, das RemotePanel zeigt wieder alle Knöpfe und keine Meldung.
                       Klicken(Haupt.butCancel)
                       Assert.True(WartenBis(Function() Haupt.StatusText.Text = MessauftragWurdeUnterbrochen, 10), Haupt.StatusText.Text)
                       ' After the cancel the message label is empty and Stop is visible again, as
                       ' it is outside a message.
                       Assert.Equal("", Haupt.lblPCDMISMessageBox.Text)
                       Assert.True(Sichtbar(Haupt.butStop))
                       Assert.Contains("Canceled", File.ReadAllText(APPSetting.FolderAlleUserEinstellungen & "PP.log"))
                       Assert.Equal(0, PCD.Parts.Count)
                   End Sub)
    End Sub

    <Fact>
    Public Sub AnhaltenHaeltDenLaufVorDemNaechstenBefehlUndWeiterSetztIhnFort()
        ImUiThread(Sub()
                       Dim Haupt = OhneLoad(Starten())
                       ' The three program lines have no prompt, so the run would finish on its
                       ' own unless Stop holds it. The handler below clicks Stop while the first
                       ' command is about to execute.
                       EinzellaufStarten(Haupt, Programm("Teil.prg", "ASSIGN/V1=1", "COMMENT/REPT,Zweiter Befehl", "ASSIGN/V2=2"))
                       ' Stop, während der Host den ersten Befehl ausführt.
                       AddHandler PCD.App.ApplicationEvents.OnObjectAboutToExecute, Sub(Teil, Cmd) If Cmd Is Teil.Commands.Item(1) Then Klicken(Haupt.butStop)

                       ' Progress reaches 1 after the first command. The following WartenBis, with
                       ' a limit of 1, must then return False: no later command starts while the
                       ' run is held.
                       Assert.True(WartenBis(Function() Haupt.PP_Fortschritt.Value = 1, 10))
                       Assert.False(WartenBis(Function() Haupt.PP_Fortschritt.Value > 1, 1))
                       Assert.Equal(MessauftragWirdAusgefuehrt, Haupt.StatusText.Text)
                       ' While held, the part program stays open and the status still reads as
                       ' running, unlike after a cancel.
                       Assert.Equal(1, PCD.Parts.Count)

                       Klicken(Haupt.butContinue)
                       ' Continue resumes with the second command and runs the program to
                       ' successful completion.
                       Assert.True(WartenBis(Function() Haupt.StatusText.Text = MessauftragErgfolgreich, 10), Haupt.StatusText.Text)
                   End Sub)
    End Sub

    ''' <summary>Startet einen Platz des Palettenlaufs wie TimerLaufFreigabePalettenlauf_Tick und bricht ihn während der Meldung des Hosts ab.</summary>
    Private Shared Function PalettenplatzAbbrechen(Haupt As FrmHaupt) As FrmBeimPPAbbruch
        ' This path calls ProgrammStart directly, so the part must be opened here first.
        ' MessungVorbereiten is not used, unlike in a single run.
        OhneLoad(Haupt)
        APPSetting.Lauftyp = "Palettenlauf"
        APPSetting.WirdGemessen = True
        ' Place 3 matches the first entry the callers put into PalletPlaces and the "Platz 3"
        ' message that the wait below expects.
        APPSetting.AktuellerLaufPalette = 3
        ProgrammVerzeichnis = Programm("Palette.prg", "COMMENT/OPER,Platz 3", "ASSIGN/V1=1")
        PCD.Part = PCD.Parts.Open(ProgrammVerzeichnis, "CMM1")
        Haupt.ProgrammStart()
        Assert.True(WartenBis(Function() Haupt.lblPCDMISMessageBox.Text.EndsWith("Platz 3"), 10), Haupt.lblPCDMISMessageBox.Text)
        Klicken(Haupt.butCancel)
        ' In a pallet run, Cancel opens FrmBeimPPAbbruch instead of ending the run at once. The
        ' first open instance is returned to the caller.
        Assert.True(WartenBis(Function() Application.OpenForms.OfType(Of FrmBeimPPAbbruch).Any(), 10))
        Return Application.OpenForms.OfType(Of FrmBeimPPAbbruch).First()
    End Function

    <Fact>
    Public Sub AbbruchImPalettenlaufBietetNeustartNaechstesUndAbbruchAn()
        ImUiThread(Sub()
                       Dim Haupt = Starten()
                       ' Two places, 3 and 5, are queued, so choosing the next place is possible.
                       PalletPlaces = New List(Of Integer) From {3, 5}
                       Dim Abbruch = PalettenplatzAbbrechen(Haupt)
                       Assert.Equal({True, True, True}, {Abbruch.but_NeuStarten.Enabled, Abbruch.but_NaechstesPPAusfuehren.Enabled, Abbruch.but_MessungAbbrechen.Enabled})
                       ' With the default abort settings, all three choices are enabled and ending
                       ' the measurement is preselected.
                       Assert.True(Abbruch.but_MessungAbbrechen.Checked)

                       ' OK mit "Abbrechen": der Palettenlauf endet, keine Plätze mehr.
                       Abbruch.OK_Button.PerformClick()
                       Assert.True(WartenBis(Function() Haupt.StatusText.Text = MessauftragWurdeUnterbrochen, 10), Haupt.StatusText.Text)
                       ' Ending the pallet run sets PalletPlaces to Nothing and clears
                       ' WirdGemessen.
                       Assert.Null(PalletPlaces)
                       Assert.False(APPSetting.WirdGemessen)
                   End Sub)
    End Sub

    <Fact>
    Public Sub NaechsterPlatzSperrtDenAbgebrochenenPlatz()
        ImUiThread(Sub()
                       Dim Haupt = Starten()
                       ' With Abort switched off in the settings, the end-measurement choice is
                       ' disabled.
                       APPSetting.AbortOptionsPallet.Abort = False
                       PalletPlaces = New List(Of Integer) From {3, 5}
                       Dim Abbruch = PalettenplatzAbbrechen(Haupt)
                       ' Ohne Abbruch in den Einstellungen ist "Nächstes" vorgewählt.
                       Assert.False(Abbruch.but_MessungAbbrechen.Enabled)
                       Assert.True(Abbruch.but_NaechstesPPAusfuehren.Checked)

                       Abbruch.OK_Button.PerformClick()
                       ' Choosing the next place removes place 3, leaving {5}. Place 3 is also
                       ' written as "False" under ReleaseStatus in ForTestReleasedList.ini.
                       Assert.Equal({5}, PalletPlaces)
                       Assert.Equal("False", IniRead("ReleaseStatus", "3", "", APPSetting.FolderAlleUserEinstellungen & "ForTestReleasedList.ini"))
                   End Sub)
    End Sub

    <Fact>
    Public Sub NaechstesGibtEsNurBeiMehrAlsEinemPlatz()
        ImUiThread(Sub()
                       Dim Haupt = Starten()
                       ' The list holds two entries, but the second is -1, and the next-place
                       ' choice stays disabled.
                       PalletPlaces = New List(Of Integer) From {3, -1}
                       Dim Abbruch = PalettenplatzAbbrechen(Haupt)
                       Assert.False(Abbruch.but_NaechstesPPAusfuehren.Enabled)
                       ' The dialog is closed without pressing OK.
                       Abbruch.Close()
                   End Sub)
    End Sub


    <Fact>
    Public Sub NachShutDownCounterProgrammenWirdDerHostNeuGestartetUndDerLaufGehtWeiter()
        ' ClosePCDMISProces beendet jeden Host-Prozess, StartPCDMISProces startet einen neuen; den beendet
        ' Umgebung mit dem Testlauf.
        ImUiThread(Sub()
                       Dim Haupt = Starten()
                       Dim AlterHost = PCD.App
                       ' PartProgramStartCounter 2 already equals ShutDownCounter 2, so the next
                       ' start restarts the host. After that start the counter reads 1, as
                       ' asserted below.
                       APPSetting.WaitTimeOnStartPCDMIS = 1
                       APPSetting.PartProgramStartCounter = 2
                       APPSetting.Lauftyp = "Einfachlauf"
                       APPSetting.WirdGemessen = True
                       APPSetting.ShutDownCounter = 2
                       ProgrammVerzeichnis = Programm("Teil.prg", "COMMENT/OPER,Nach dem Neustart")
                       ' The start path is the same as in EinzellaufStarten, but with a
                       ' ShutDownCounter that the start counter has already reached.
                       Haupt.MessungVorbereiten()

                       ' Der dritte Lauf startet den Host neu; danach läuft das Programm im neuen Host.
                       Assert.True(WartenBis(Function() Haupt.lblPCDMISMessageBox.Text.EndsWith("Nach dem Neustart"), 30), Haupt.lblPCDMISMessageBox.Text)
                       ' PCD.App now refers to a new host object, and the program's message comes
                       ' from that new host.
                       Assert.NotSame(AlterHost, PCD.App)
                       Assert.Equal(1, APPSetting.PartProgramStartCounter)
                   End Sub)
    End Sub
End Class
