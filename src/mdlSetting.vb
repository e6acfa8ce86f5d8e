Imports System.IO
Imports PCDMIS_OI.mdlGlobaleVariablen
Imports PCDMIS_OI.mdlFunktionenBerechnungen
Imports PCDMIS_OI.mdlRegAustausch

''' <summary>
''' Zuletzt eingegebene Werte eines Programms in seiner Datei &lt;Programm&gt;.val (bzw. .default)
''' speichern und lesen. Aufbau der Datei (Ini-Form):
'''   [File settings]          Number of clamping places, Number of values, Number of areas
'''   [Values settings]        Value{i}_{j} = Wert der Variablen i auf Spannplatz j (beide ab 0)
'''   [Areas settings]         Area{i} = 1 (Bereich gewählt) oder 0
'''   [File settings pallet]   Richtungen, Anzahlen, Offsets und Ausrichtungsdatei des Palettenlaufs
''' ListOfValues und PalletAssignmentChanged (FrmVariablePalettenlaufEinrichten) sowie
''' LetzteEingabenPalettenlaufEinstellungenLaden lesen dieselben Schlüssel.
''' </summary>
Partial Module mdlSetting

    ''' <summary>
    ''' Übernimmt die Werte des Palettenlaufs aus dem Hauptfenster in APPSetting und schreibt sie in
    ''' die .val-Datei des gewählten Palettenprogramms. Ohne gewähltes Programm ("...") wird nur
    ''' übernommen.
    ''' </summary>
    Public Sub SaveCurrentPaletValues()
        Try
            FrmHaupt.AktuelleWerteUebernahme()

            Dim Programm As String = FrmHaupt.lbl_AusgewaehltesProgramm.Text
            If Programm Is Nothing OrElse Programm.Length <= 3 Then Exit Sub

            Dim ValDatei As String = Path.ChangeExtension(Programm, ".val")
            Dim Zugriff As New Engine.UserAccessRights(ValDatei)
            If Zugriff.DirectoryPermissionsExist(APPSetting.FolderAlleUserEinstellungen, ValDatei, "FileWrite") Then
                PalettenEinstellungenSchreiben(ValDatei)
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Schreibt die zuletzt übernommenen Werte (LaufvariablenPalettenlauf: Spannplatz, Variable)
    ''' und die Auswahl der Bereiche (AuflistungDerAuswahlDerChckBoxen) in die Datei. Mit
    ''' AlsStandard gehen sie in die .default-Datei daneben (Standardwerte des Palettenlaufs). Im
    ''' Palettenlauf werden zusätzlich die Einstellungen der Palette geschrieben.
    ''' </summary>
    Public Sub LetzteEingabenSpeichern(ByVal Datei As String, Optional ByVal AlsStandard As Boolean = False)
        Try
            Dim Ziel As String = Datei
            If AlsStandard Then Ziel = Path.ChangeExtension(Datei, ".default")

            Dim AnzahlPlaetze As Integer = 0
            Dim AnzahlWerte As Integer = 0
            If LaufvariablenPalettenlauf IsNot Nothing AndAlso LaufvariablenPalettenlauf.Length > 0 Then
                AnzahlPlaetze = LaufvariablenPalettenlauf.GetLength(0)
                AnzahlWerte = LaufvariablenPalettenlauf.GetLength(1)
            End If

            Dim AnzahlBereiche As Integer = 0
            If AuflistungDerAuswahlDerChckBoxen IsNot Nothing Then AnzahlBereiche = AuflistungDerAuswahlDerChckBoxen.Length

            IniWrite("File settings", "Number of clamping places", CStr(AnzahlPlaetze), Ziel)
            IniWrite("File settings", "Number of values", CStr(AnzahlWerte), Ziel)
            IniWrite("File settings", "Number of areas", CStr(AnzahlBereiche), Ziel)

            For i As Integer = 0 To AnzahlWerte - 1
                For j As Integer = 0 To AnzahlPlaetze - 1
                    IniWrite("Values settings", "Value" & CStr(i) & "_" & CStr(j), CStr(LaufvariablenPalettenlauf(j, i)), Ziel)
                Next
            Next

            For i As Integer = 0 To AnzahlBereiche - 1
                ' Gewählt ist 1, sonst 0 (wie in CheckBoxenBelegung und BelegungDerCheckBoxenErmitteln).
                Dim Gewaehlt As String = "0"
                If CStr(AuflistungDerAuswahlDerChckBoxen(i)) = "1" Then Gewaehlt = "1"
                IniWrite("Areas settings", "Area" & CStr(i), Gewaehlt, Ziel)
            Next

            If APPSetting.Lauftyp = "Palettenlauf" Then PalettenEinstellungenSchreiben(Ziel)

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Liest die gespeicherten Werte einer .val- oder .default-Datei nach GesetztVariablen
    ''' (Variable, Spannplatz), AnzahlDerVariablen, AnzahlDerSpannplaetze, GesetztBereiche und
    ''' AnzahlDerBereiche. Außer im Palettenlauf zählt nur der erste Spannplatz. Fehlende Schlüssel
    ''' ergeben "" bzw. einen gewählten Bereich.
    ''' </summary>
    Public Sub ValDateiLesen(ByVal Datei As String, ByVal Lauftyp As String)
        Try
            AnzahlDerSpannplaetze = CInt(IniRead("File settings", "Number of clamping places", "0", Datei))
            AnzahlDerVariablen = CInt(IniRead("File settings", "Number of values", "0", Datei))
            AnzahlDerBereiche = CInt(IniRead("File settings", "Number of areas", "0", Datei))

            If Lauftyp <> "Palettenlauf" And AnzahlDerSpannplaetze > 1 Then AnzahlDerSpannplaetze = 1

            If AnzahlDerSpannplaetze > 0 And AnzahlDerVariablen > 0 Then
                ReDim GesetztVariablen(AnzahlDerVariablen - 1, AnzahlDerSpannplaetze - 1)
                For i As Integer = 0 To AnzahlDerVariablen - 1
                    For j As Integer = 0 To AnzahlDerSpannplaetze - 1
                        GesetztVariablen(i, j) = IniRead("Values settings", "Value" & CStr(i) & "_" & CStr(j), "", Datei)
                    Next
                Next
            Else
                GesetztVariablen = Nothing
                AnzahlDerVariablen = 0
            End If

            GesetztBereiche.Clear()
            For i As Integer = 0 To AnzahlDerBereiche - 1
                GesetztBereiche.Add(IniRead("Areas settings", "Area" & CStr(i), "1", Datei))
            Next

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Die Einstellungen der Palette, mit denselben Schlüsseln wie
    ''' LetzteEingabenPalettenlaufEinstellungenSpeichern im Hauptfenster.
    ''' </summary>
    Private Sub PalettenEinstellungenSchreiben(ByVal Datei As String)
        IniWrite("File settings pallet", "Fixture direction", APPSetting.SpannplatzRichtung, Datei)
        IniWrite("File settings pallet", "Row direction", APPSetting.ReihenRichtung, Datei)
        IniWrite("File settings pallet", "Fixture direction counter", CStr(APPSetting.SpannplatzRichtungAnzahlDerVersaetze), Datei)
        IniWrite("File settings pallet", "Row direction counter", CStr(APPSetting.ReihenRichtungAnzahlDerVersaetze), Datei)
        IniWrite("File settings pallet", "Offset fixture direction", CStr(APPSetting.SpannplatzRichtungOffset), Datei)
        IniWrite("File settings pallet", "Offset fixture row direction", CStr(APPSetting.ReihenRichtungOffset), Datei)
        IniWrite("File settings pallet", "Start offset X", CStr(APPSetting.StartOffsetX), Datei)
        IniWrite("File settings pallet", "Start offset Y", CStr(APPSetting.StartOffsetY), Datei)
        IniWrite("File settings pallet", "Start offset Z", CStr(APPSetting.StartOffsetZ), Datei)
        IniWrite("File settings pallet", "ID fixture Alignment file", WKSFileFuerPalettenVersatz, Datei)
    End Sub

End Module
