Imports PCDMIS_OI

Public Class KonfigurationUndVariablenTests

    ''' <summary>Writes a part program for the host stand-in beside the settings and opens it there.</summary>
    Private Shared Function ProgrammOeffnen(Name As String, ParamArray Zeilen() As String) As String
        Dim Datei As String = APPSetting.FolderAlleUserEinstellungen & Name & ".PRG"
        File.WriteAllLines(Datei, Zeilen)
        PCD.Part = PCD.Parts.Open(Datei, "CMM1")
        Return Datei
    End Function

    ''' <summary>Closes the program's info message boxes (modal) as soon as they open.</summary>
    Private Shared Function MeldungenSchliessen() As Timer
        Dim T As New Timer With {.Interval = 100}
        AddHandler T.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If f.GetType().Name.Contains("MessageBox") Then f.Close()
                               Next
                           End Sub
        T.Start()
        Return T
    End Function

    ''' <summary>FrmHaupt.Show() (the dialogs show the main window again on closing) then does not run its
    ''' Load, which ends at the licence check (Mono: Form.is_loaded).</summary>
    Private Shared Function OhneLoad(Haupt As FrmHaupt) As FrmHaupt
        GetType(Form).GetField("is_loaded", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(Haupt, True)
        Return Haupt
    End Function

    <Fact>
    Public Sub KonfigurationSchreibtCfgDateiUndZuweisungenInsProgramm()
        ImUiThread(Sub()
                       Dim Haupt = OhneLoad(Starten())
                       DebugMode = True : LogFileName = "/tmp/konfig.log"
                       Dim Programm = ProgrammOeffnen("Teil", "COMMENT/DOC,Kopf", "SET_ACTIVE_TIP/ID=T1A0B0", "DIM/ID=D1,NOMINAL=10,PLUS_TOL=0.1,MINUS_TOL=0.1,MEASURED=10")
                       Console.Error.WriteLine("A")
                       Haupt.KonfigurierenMenu.PerformClick()
                       Console.Error.WriteLine("B")
                       Dim Konfig = Global.PCDMIS_OI.My.MyProject.Forms.FrmPalettenlaufKonfigurieren
                       Assert.True(Konfig.Visible)
                       With Konfig.grtProgrammVariable
                           .Rows.Add()
                           .Rows(0).Cells(0).Value = "Charge"
                           .Rows(0).Cells(1).Value = "A|B"
                           .Rows(0).Cells(2).Value = "Chargennummer"
                           .Rows(0).Cells(3).Value = True
                       End With
                       With Konfig.grtProgrammBereiche
                           .Rows.Add()
                           .Rows(0).Cells(0).Value = "Flansch"
                       End With
                       Konfig.butVariablenInsProgramm.PerformClick()
                       Console.Error.WriteLine("C")
                       Haupt.Show() : Console.Error.WriteLine("S")
                       Dim T = MeldungenSchliessen()
                       Konfig.but_DateiErstellen.PerformClick()
                       T.Stop()
                       Console.Error.WriteLine("D")
                       PCD.Part.Save()
                       Assert.Equal({"COMMENT/DOC,Kopf", "SET_ACTIVE_TIP/ID=T1A0B0", "ASSIGN/Flansch=0", "ASSIGN/Charge=""""", "ASSIGN/CURRUN=""""", "ASSIGN/CURCOMMENT=""""", "DIM/ID=D1,NOMINAL=10,PLUS_TOL=0.1,MINUS_TOL=0.1,MEASURED=10"}, File.ReadAllLines(Programm))
                       Dim Cfg = File.ReadAllLines(Path.ChangeExtension(Programm, ".cfg"))
                       Console.WriteLine(String.Join(vbLf, Cfg))
                       Assert.False(Konfig.Visible)
                   End Sub)
    End Sub
End Class
