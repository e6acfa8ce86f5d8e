Imports PCDMIS_OI

Public Class StartTests

    ''' <summary>Started as a user starts it, with the host running: New and Load run, the settings and the
    ''' language are set up, and the program stops at its licence check, which refuses with its message
    ''' (after OK, End ends the program; the test ends it itself).</summary>
    <Fact>
    Public Sub ProgrammStopptBeiDerLizenzpruefung()
        Dim Ordner As String = Path.GetDirectoryName(GetType(FrmHaupt).Assembly.Location)
        ' A host of its own, started first as a user would, and ended with the test.
        Dim HostsVorher = Process.GetProcessesByName("PCDLRN").Select(Function(p) p.Id).ToList()
        Process.Start("mono", """" & Path.Combine(Ordner, "PCDLRN.exe") & """").WaitForExit()
        SaveSetting("PCDMIS-OI", "Status", "Ready", "unbekannt")
        Dim Programm = Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(Ordner, "PCDMISOI.exe") & """") With {.UseShellExecute = False})
        Try
            ' The licence message is the window titled with the program's name.
            Assert.True(WartenBis(Function() Fenstertitel().Contains("""PCDMISOI"""), 120), "no licence message")
            Assert.False(Programm.HasExited)
            Assert.Equal(Ordner, GetSetting("PCDMIS-OI", "Startup", "Path"))
            ' Load set the flag to False before the start settings; the end of the start settings, behind
            ' the licence check, would set it to True.
            Assert.Equal("False", GetSetting("PCDMIS-OI", "Status", "Ready"))
        Finally
            If Not Programm.HasExited Then Programm.Kill()
            For Each Host In Process.GetProcessesByName("PCDLRN").Where(Function(p) Not HostsVorher.Contains(p.Id))
                Host.Kill()
            Next
        End Try
    End Sub

    Private Shared Function Fenstertitel() As String
        Dim Liste = Process.Start(New ProcessStartInfo("xwininfo", "-root -tree") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim Text As String = Liste.StandardOutput.ReadToEnd()
        Liste.WaitForExit()
        Return Text
    End Function
End Class
