Imports PCDMIS_OI

Public Class BarcodeUndStartargumentTests

    <Fact>
    Public Sub Probe()
        ImUiThread(Sub()
                       Dim Haupt = Starten()
                       DebugMode = True
                       LogFileName = "/tmp/bc/probe.log"
                       GridMessauftragEinzellFormatierung()
                       APPSetting.Lauftyp = "Einfachlauf"
                       APPSetting.ShutDownCounter = 100
                       APPSetting.BarcodeNichtSplitten = True
                       APPSetting.BildBeiBCAnzeigen = False
                       APPSetting.NachEinscannenImmerEinProgrammStartenEinfachlauf = False
                       APPSetting.VerzoegerungsZeitBeimBCStart = 1
                       Dim Ordner As String = APPSetting.FolderAlleUserEinstellungen & "Programme/"
                       Directory.CreateDirectory(Ordner)
                       File.WriteAllLines(Ordner & "A.PRG", {"ASSIGN/V1=5"})
                       File.WriteAllLines(Ordner & "B.PRG", {"ASSIGN/V1=6"})
                       With Haupt.dgvMessauftragEinzell
                           .Rows.Add()
                           .Rows(0).Cells("Programm_Einzell").Value = "A.PRG"
                           .Rows(0).Cells("Pfad_Einzell").Value = Ordner
                           .Rows(0).Cells("Barcode_Einzell").Value = "111"
                           .Rows(1).Cells("Programm_Einzell").Value = "B.PRG"
                           .Rows(1).Cells("Pfad_Einzell").Value = Ordner
                           .Rows(1).Cells("Barcode_Einzell").Value = "222"
                       End With
                       Console.WriteLine("rows=" & Haupt.dgvMessauftragEinzell.RowCount & " tab=" & Haupt.RegisterKarten.SelectedTab.Text & " / " & Languege.Registerkarten(1))
                       Haupt.tbxBarkodeStart.Text = "222"
                       WartenBis(Function() Haupt.tbxBarkodeStart.Text = "", 5)
                       WartenBis(Function() False, 5)
                       Console.WriteLine("PV=" & ProgrammVerzeichnis & " b0=" & Haupt.dgvMessauftragEinzell.Rows(0).DefaultCellStyle.BackColor.ToString & " b1=" & Haupt.dgvMessauftragEinzell.Rows(1).DefaultCellStyle.BackColor.ToString & " part=" & If(PCD.Part Is Nothing, "-", PCD.Part.FullName))
                   End Sub)
    End Sub
End Class
