Imports PCDMIS_OI

Public Class SpracheTests

    <Fact>
    Public Sub SprachmenueBeschriftetDasHauptfensterAusDerSprachdatei()
        ImUiThread(Sub()
                       Dim Haupt = Starten()
                       Assert.Equal("Datei", Haupt.DateiMenu.Text)
                       Haupt.MenuEnglisch.PerformClick()
                       Assert.Equal("File", Haupt.DateiMenu.Text)
                       Assert.Equal("Englisch", Languege.curSprache)
                   End Sub)
    End Sub
End Class
