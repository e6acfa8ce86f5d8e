Imports System.IO
Imports PCDMIS_OI.mdlGlobaleVariablen
Imports PCDMIS_OI.mdlFunktionenBerechnungen

''' <summary>
''' Pfade und Ordner: Bestandteile des Pfades der Programmkopie, Dateien der Anwendung in den
''' Einstellungsordner.
''' </summary>
Partial Module mdlPfadErmitteln

    ''' <summary>
    ''' Setzt PfadTeil_1 bis PfadTeil_4 aus den gespeicherten Auswahlen Name_1 bis Name_4 in der
    ''' aktuellen Sprache (Einstellungen(24) bis (27), dazu ein leerer Eintrag). Wie in den
    ''' Auswahllisten des Einstellungsfensters zählt jede weitere Auswahl in der Liste ohne den zuvor
    ''' gewählten Eintrag (ein leerer Eintrag bleibt stehen). Beispiel: Name_1 = 1 (Jahr), Name_2 = 1
    ''' zeigt in der Liste Programm, Monat, Tag, "" auf Monat. Eine ungültige Auswahl (-1 oder zu
    ''' groß) ergibt "".
    ''' </summary>
    Public Sub ProgrammPfadBestandsteileErmitteln()
        Try
            Dim Liste As New List(Of String) From {Languege.Einstellungen(24), Languege.Einstellungen(25),
                                                   Languege.Einstellungen(26), Languege.Einstellungen(27), ""}
            Dim Auswahlen() As Integer = {APPSetting.Name_1, APPSetting.Name_2, APPSetting.Name_3, APPSetting.Name_4}
            Dim Teile(3) As String

            For Stufe As Integer = 0 To 3
                Dim Index As Integer = Auswahlen(Stufe)
                If Index >= 0 And Index < Liste.Count Then
                    Teile(Stufe) = Liste(Index)
                    ' Der gewählte Eintrag steht in der nächsten Liste nicht mehr, ein leerer schon.
                    If Liste(Index) <> "" Then Liste.RemoveAt(Index)
                Else
                    Teile(Stufe) = ""
                End If
            Next

            APPSetting.PfadTeil_1 = Teile(0)
            APPSetting.PfadTeil_2 = Teile(1)
            APPSetting.PfadTeil_3 = Teile(2)
            APPSetting.PfadTeil_4 = Teile(3)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Kopiert die mitgelieferten Dateien aus dem Ordner "Files" der Anwendung (z. B. die Bilder der
    ''' Spannplätze in Files\PalletPictures) samt Unterordnern in den Ordner "Files" der
    ''' Einstellungen für alle Benutzer. Vorhandene Dateien werden überschrieben, damit die
    ''' Einstellungen die Dateien der installierten Version haben.
    ''' </summary>
    Public Sub CopyAllFiles()
        Try
            Dim Quelle As String = APPAdresse & "Files\"
            Dim Ziel As String = APPSetting.FolderAlleUserEinstellungen & "Files\"
            If Not Directory.Exists(Quelle) Then Exit Sub
            ' Liegen Anwendung und Einstellungen im selben Ordner, gibt es nichts zu kopieren.
            If Path.GetFullPath(Quelle).TrimEnd("\"c, "/"c).ToUpper = Path.GetFullPath(Ziel).TrimEnd("\"c, "/"c).ToUpper Then Exit Sub

            Dim Zugriff As New Engine.UserAccessRights(APPSetting.FolderAlleUserEinstellungen)
            If Not Zugriff.DirectoryPermissionsExist(APPSetting.FolderAlleUserEinstellungen, Ziel, "FileCopy") Then Exit Sub

            My.Computer.FileSystem.CopyDirectory(Quelle, Ziel, True)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

End Module
