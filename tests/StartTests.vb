Imports PCDMIS_OI

Public Class StartTests

    ''' <summary>Started as a user starts it, with the host running: New and Load run, the settings and
    ''' the language are set up, and the program ends by itself at its licence check (always refused).</summary>
    <Fact>
    Public Sub ProgrammEndetBeiDerLizenzpruefung()
        Dim Ordner As String = Path.GetDirectoryName(GetType(FrmHaupt).Assembly.Location)
        HostProzessStarten()
        SaveSetting("PCDMIS-OI", "Status", "Ready", "unbekannt")
        Dim Programm = Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(Ordner, "PCDMISOI.exe") & """") With {.UseShellExecute = False})
        Assert.True(Programm.WaitForExit(120000), "the program did not end at its licence check")
        Assert.Equal(Ordner, GetSetting("PCDMIS-OI", "Startup", "Path"))
        ' Load set the flag to False before the start settings; the licence check ended the program
        ' before the end of the start settings sets it to True.
        Assert.Equal("False", GetSetting("PCDMIS-OI", "Status", "Ready"))
    End Sub
End Class
