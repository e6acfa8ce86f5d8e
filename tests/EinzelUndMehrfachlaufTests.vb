Imports System.Reflection
Imports PCDMIS_OI

Public Class EinzelUndMehrfachlaufTests

    <Fact>
    Public Sub Probe()
        ImUiThread(Sub()
                       Dim Haupt = Starten()
                       DebugMode = True
                       LogFileName = "/tmp/einzel/probe.log"
                       GridMessauftragEinzellFormatierung()
                       APPSetting.Lauftyp = "Einfachlauf"
                       APPSetting.ShutDownCounter = 100
                       Dim Ordner As String = APPSetting.FolderAlleUserEinstellungen & "Programme/"
                       Directory.CreateDirectory(Ordner)
                       File.WriteAllLines(Ordner & "Teil.PRG", {"ASSIGN/V1=5", "DIM/ID=D1,NOMINAL=10,PLUS_TOL=0.05,MINUS_TOL=0.05,MEASURED=10.08"})
                       With Haupt.dgvMessauftragEinzell
                           .RowCount = 2
                           .Rows(0).Cells("Programm_Einzell").Value = "Teil.PRG"
                           .Rows(0).Cells("Pfad_Einzell").Value = Ordner
                       End With
                       AddHandler Haupt.dgvMessauftragEinzell.CellMouseClick, Sub(o, a) Console.WriteLine("CLICK " & a.ColumnIndex & " " & Haupt.dgvMessauftragEinzell.Columns(a.ColumnIndex).Name & " dbl=" & APPSetting.ProgrammMitDoppelklickStarten & " bc=" & APPSetting.StartMitBarCodeActiv)
                       Dim Klick As New DataGridViewCellMouseEventArgs(1, 0, 5, 5, New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
                       GetType(DataGridView).GetMethod("OnCellMouseClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Haupt.dgvMessauftragEinzell, {Klick})
                       Console.WriteLine("StartArt=" & StartArt & " Quelle=" & APPSetting.ProgrammQuelle & " PVZ=" & ProgrammVerzeichnis & " WG=" & APPSetting.WirdGemessen & " parts=" & PCD.Parts.Count & " fore=" & Haupt.dgvMessauftragEinzell.Rows(0).DefaultCellStyle.ForeColor.ToString & " frei=" & APPSetting.FarbeFrei.ToString)
                       WartenBis(Function() Haupt.dgvMessauftragEinzell.Rows(0).DefaultCellStyle.BackColor = APPSetting.FarbeGemessen_NIOEinzell, 15)
                       Console.WriteLine("Back=" & Haupt.dgvMessauftragEinzell.Rows(0).DefaultCellStyle.BackColor.ToString & " status=" & Haupt.StatusText.Text)
                       For Each f In Directory.GetFiles(APPSetting.FolderAlleUserEinstellungen, "*", SearchOption.AllDirectories)
                           Console.WriteLine(f)
                       Next
                   End Sub)
    End Sub
End Class
