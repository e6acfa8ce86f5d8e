Imports System.Globalization
Imports System.IO
Imports PCDMIS_OI.mdlGlobaleVariablen
Imports PCDMIS_OI.mdlFunktionenBerechnungen

''' <summary>
''' Allgemeine kleine Helfer: Logdatei, Benutzer und Rechner, Texte und Zahlen für Dateien,
''' Ergebnisdatei des Ergebnis-Konverters, Handbuch.
''' </summary>
Partial Module mdlAllgemein

    ''' <summary>
    ''' Hängt eine Zeile mit Datum und Uhrzeit an die Logdatei LogFileName an (OperatorInterface.log,
    ''' beim Start in MoveAllUserSettingsFolder festgelegt). Ohne Dateinamen wird nichts geschrieben.
    ''' Ein Fehler beim Schreiben unterbricht den Aufrufer nie.
    ''' </summary>
    Public Sub WriteLogFile(ByVal Text As String)
        Try
            If String.IsNullOrEmpty(LogFileName) Then Exit Sub
            File.AppendAllText(LogFileName, Now.ToString("yyyy-MM-dd HH:mm:ss.fff") & "  " & Text & Environment.NewLine)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Liest den angemeldeten Benutzer und den Rechnernamen in BenutzerName und RechnerName
    ''' (für PP.log).
    ''' </summary>
    Public Sub UserUndRechnerLesen()
        Try
            BenutzerName = Environment.UserName
            RechnerName = Environment.MachineName
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Füllt den Text rechts mit Leerzeichen auf die Länge Laenge auf, damit die Spalten in PP.log
    ''' untereinander stehen. Längere Texte bleiben unverändert; Nothing gilt als "".
    ''' </summary>
    Public Function StringErgaenzen(ByVal Text As String, ByVal Laenge As Integer) As String
        If Text Is Nothing Then Text = ""
        Return Text.PadRight(Laenge)
    End Function

    ''' <summary>
    ''' Gibt den Wert als Text für eine Ini-Datei zurück. Zahlen erhalten das Dezimaltrennzeichen der
    ''' aktuellen Kultur, damit sie mit CInt/CDbl wieder gelesen werden können ("1.5" wird in de-DE
    ''' zu "1,5"). Andere Werte (z. B. True) werden mit CStr umgewandelt.
    ''' </summary>
    Public Function SetCultureNumberInTheString(ByVal Wert As Object) As String
        Try
            If Wert Is Nothing Then Return ""
            If TypeOf Wert Is Boolean Then Return CStr(Wert)
            Dim Text As String = CStr(Wert)
            Dim Trenner As String = CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
            Dim Zahl As Double
            Dim Ersetzt As String = Text.Replace(",", Trenner).Replace(".", Trenner)
            If Double.TryParse(Ersetzt, NumberStyles.Float, CultureInfo.CurrentCulture, Zahl) Then
                Return Ersetzt
            End If
            Return Text
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' Liest einen Datumstext, der in der Kultur VonKultur geschrieben ist (z. B. "31.12.2025" in
    ''' de-DE), und gibt das Datum so zurück, wie es in der Kultur NachKultur gilt. Ein Text, der
    ''' kein Datum ist, löst eine Ausnahme aus; der Aufrufer fängt sie ab.
    ''' </summary>
    Public Function ConvertDateTimeToCulture(ByVal Wert As String, ByVal VonKultur As String, ByVal NachKultur As String) As Date
        Dim Datum As Date = Date.Parse(Wert.Trim, New CultureInfo(VonKultur))
        Dim Ziel As New CultureInfo(NachKultur)
        Return Date.Parse(Datum.ToString(Ziel), Ziel)
    End Function

    ''' <summary>
    ''' Löscht die Ergebnisdatei des Ergebnis-Konverters (LastRunFile.dat), damit ein neuer Lauf
    ''' nicht das Ergebnis eines früheren zeigt.
    ''' </summary>
    Public Sub DelErKoFile()
        Try
            Dim Datei As String = APPSetting.FolderForErgebnisKonverterInfos & "LastRunFile.dat"
            If File.Exists(Datei) Then Kill(Datei)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Zählt die Auswertungen ("New Part"-Blöcke) in LastRunFile.dat. Ohne Datei ist es 0. Beim
    ''' Programmstart gemerkt, am Ende verglichen: ist die Zahl gleich, hat der Konverter nichts
    ''' geschrieben.
    ''' </summary>
    Public Function CounnerOutputs() As Integer
        Try
            Dim Datei As String = APPSetting.FolderForErgebnisKonverterInfos & "LastRunFile.dat"
            If Not File.Exists(Datei) Then Return 0
            Dim Anzahl As Integer = 0
            For Each Zeile As String In File.ReadAllLines(Datei)
                If Zeile.Trim = "New Part" Then Anzahl += 1
            Next
            Return Anzahl
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
        Return 0
    End Function

    ''' <summary>
    ''' Öffnet das Handbuch (Manual.pdf im Programmordner) mit dem zugeordneten Programm. Fehlt die
    ''' Datei, passiert nichts.
    ''' </summary>
    Public Sub OpenManual()
        Try
            Dim Handbuch As String = APPAdresse & "Manual.pdf"
            If File.Exists(Handbuch) Then Process.Start(Handbuch)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Hält die Überwachung der Barcode-Datei an (während die Einstellungen offen sind). Wird vom
    ''' Einstellungsfenster über Invoke auf dem Thread des Hauptfensters aufgerufen.
    ''' </summary>
    Public Sub Timedelay_TimerMonitoringBarcodeFileExists()
        Try
            FrmHaupt.TimerMonitoringBarcodeFileExists.Stop()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

End Module
