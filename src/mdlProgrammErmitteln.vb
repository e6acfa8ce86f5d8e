Imports System.IO
Imports PCDMIS_OI.mdlGlobaleVariablen
Imports PCDMIS_OI.mdlFunktionenBerechnungen

''' <summary>
''' Ermittelt, aus welchem Programm gemessen wird, und liest dessen Einstellungen.
''' </summary>
Partial Module mdlProgrammErmitteln

    ''' <summary>
    ''' Einfach- und Mehrfachlauf: liest zum geöffneten Programm die Variablen und Bereiche aus der
    ''' passenden .cfg-Datei (neben dem geöffneten Programm, sonst neben der Quelle) und die zuletzt
    ''' gesetzten Werte aus der .val-Datei der Quelle (beim Messen im Mehrfachlauf aus der Kopie der
    ''' Zeile). Ohne .cfg sind keine Variablen und Bereiche
    ''' deklariert, ohne .val gibt es keine gesetzten Werte.
    ''' </summary>
    ''' <param name="Programm">Das geöffnete Programm (z. B. die lokale Kopie).</param>
    ''' <param name="Quelle">Das Programm, aus dem gemessen wird (APPSetting.ProgrammQuelle).</param>
    Public Sub VariablenUndEinstellungenEinfachlauf(ByVal Programm As String, ByVal Quelle As String)
        Try
            Dim CfgDatei As String = Path.ChangeExtension(Programm, ".cfg")
            If Not File.Exists(CfgDatei) AndAlso Not String.IsNullOrEmpty(Quelle) Then CfgDatei = Path.ChangeExtension(Quelle, ".cfg")

            If File.Exists(CfgDatei) Then
                CfgDateiLesen(CfgDatei)
            Else
                PalettenDeklarierteVariablen = New Variablen_() {}
                PalettenDeklarierteBereiche = New Variablen_() {}
            End If

            Dim ValDatei As String = ""
            If Not String.IsNullOrEmpty(Quelle) Then ValDatei = Path.ChangeExtension(Quelle, ".val")
            ' Beim Messen im Mehrfachlauf gelten die Eingaben dieser Zeile: die Kopie <Programm>_<Lauf>.val,
            ' die der Variablendialog beim Anlegen schreibt (und das Laufende wieder löscht).
            If LesenUm = "Uebernehmen" AndAlso APPSetting.Lauftyp = "Mehrfachlauf" Then ValDatei = Strings.Left(Programm, Programm.Length - 4) & "_" & AktuellerLauf & ".val"

            If ValDatei <> "" AndAlso File.Exists(ValDatei) Then
                ValDateiLesen(ValDatei, APPSetting.Lauftyp)
            Else
                GesetztVariablen = Nothing
                AnzahlDerVariablen = 0
                AnzahlDerSpannplaetze = 0
                AnzahlDerBereiche = 0
                GesetztBereiche.Clear()
            End If

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

End Module
