Imports PCDMIS_OI

Public Class SpracheTests

    <Fact>
    Public Sub SprachmenueBeschriftetDasHauptfensterAusDerSprachdatei()
        ImUiThread(Sub()
                       Dim Haupt = Starten()
                       ' German is the language the form starts with.
                       Assert.Equal("Datei", Haupt.DateiMenu.Text)
                       Haupt.MenuEnglisch.PerformClick()
                       Assert.Equal("File", Haupt.DateiMenu.Text)
                       ' The menu click also records the current language.
                       Assert.Equal("Englisch", Languege.curSprache)
                   End Sub)
    End Sub

    ''' <summary>Spanisch: der Menüpunkt ist angeschlossen, hakt sich an, die Tastenkürzel heißen CTRL statt
    ''' STRG, und die Sprache wird mit den Einstellungen gespeichert.</summary>
    <Fact>
    Public Sub SpanischBeschriftetHakenUndTastenkuerzelUndBleibtGespeichert()
        ImUiThread(Sub()
                       Dim Haupt = Starten()
                       ' The tooltip uses the German key name before the switch.
                       Assert.EndsWith("STRG+Q", Haupt.butStartPalletRun.ToolTipText)
                       Haupt.MenuSpanisch.PerformClick()
                       Assert.Equal("Archivo", Haupt.DateiMenu.Text)
                       Assert.True(Haupt.MenuSpanisch.Checked)
                       Assert.False(Haupt.MenuDeutsch.Checked)
                       Assert.EndsWith("CTRL+Q", Haupt.butStartPalletRun.ToolTipText)

                       ' Writes the settings, clears the language and reads the settings back.
                       ' This proves that Spanish comes from the stored settings and not from the
                       ' value still held in memory.
                       EinstellungenSchreiben()
                       Languege.curSprache = ""
                       EinstellungenLesen()
                       Assert.Equal("Spanisch", Languege.curSprache)
                   End Sub)
    End Sub
End Class
