' Platzhalter (Stand-in) für die Bibliothek "Engine" des Herstellers (Dateien, Ordner, Zugriffsrechte).
' Nur die Mitglieder, die das Programm aufruft:
'   UserAccessRights  - prüft Rechte auf Ordner/Dateien und Registry-Schlüssel durch echte Versuche
'                       (Testdatei anlegen/kopieren/löschen, Ordnerinhalt lesen, Unterordner anlegen,
'                       Schlüssel beschreibbar öffnen bzw. lesen).
'   OpenFolderDialog  - reicht an System.Windows.Forms.FolderBrowserDialog weiter.
'   Applications      - GetPathFolderAllUserSettings: Ordner der Einstellungen für alle Benutzer.
'   Files             - ReadUTF8File: liest eine UTF-8-Textdatei.
' Das erste Argument der Aufrufe (der Ordner der Benutzereinstellungen) braucht der Platzhalter nicht.
Imports System.IO
Imports System.Text
Imports System.Windows.Forms
Imports Microsoft.Win32

Namespace Engine

    ''' <summary>
    ''' Prüft Zugriffsrechte. Der Pfad bei New ist der betroffene Pfad; die Prüfungen bekommen ihre
    ''' Pfade selbst übergeben.
    ''' </summary>
    Public Class UserAccessRights

        Public Sub New(Pfad As String)
        End Sub

        ''' <summary>
        ''' Prüft ein Recht auf den Ordner von Pfad (Pfad ist ein Ordner oder eine Datei darin, die noch
        ''' nicht existieren muss): "FileWrite", "FileCopy", "FileDelete", "FileRead" oder "MkDir".
        ''' Geprüft wird durch einen echten Versuch; jeder Fehler ergibt False.
        ''' </summary>
        Public Function DirectoryPermissionsExist(OrdnerBenutzereinstellungen As String, Pfad As String, Recht As String) As Boolean
            Try
                Dim Ordner As String = OrdnerVon(Pfad)
                If Ordner = "" OrElse Not Directory.Exists(Ordner) Then Return False

                Dim Testname As String = "~Rechtetest_" & Guid.NewGuid.ToString("N")
                Dim Testdatei As String = Path.Combine(Ordner, Testname & ".tmp")

                Select Case Recht
                    Case "FileWrite"
                        File.WriteAllText(Testdatei, "Test")
                        File.Delete(Testdatei)
                        ' Eine vorhandene Datei muss sich zum Schreiben öffnen lassen (ohne sie zu ändern).
                        If File.Exists(Pfad) Then
                            Using Datei As New FileStream(Pfad, FileMode.Open, FileAccess.Write, FileShare.ReadWrite)
                            End Using
                        End If
                        Return True

                    Case "FileCopy"
                        Dim Kopie As String = Path.Combine(Ordner, Testname & ".kopie.tmp")
                        File.WriteAllText(Testdatei, "Test")
                        File.Copy(Testdatei, Kopie)
                        File.Delete(Kopie)
                        File.Delete(Testdatei)
                        Return True

                    Case "FileDelete"
                        File.WriteAllText(Testdatei, "Test")
                        File.Delete(Testdatei)
                        If File.Exists(Testdatei) Then Return False
                        ' Eine schreibgeschützte Datei lässt sich nicht löschen.
                        If File.Exists(Pfad) AndAlso (File.GetAttributes(Pfad) And FileAttributes.ReadOnly) = FileAttributes.ReadOnly Then Return False
                        Return True

                    Case "FileRead"
                        If File.Exists(Pfad) Then
                            Using Datei As FileStream = File.OpenRead(Pfad)
                            End Using
                        Else
                            Directory.GetFileSystemEntries(Ordner)
                        End If
                        Return True

                    Case "MkDir"
                        Dim Testordner As String = Path.Combine(Ordner, Testname)
                        Directory.CreateDirectory(Testordner)
                        Directory.Delete(Testordner)
                        Return True

                    Case Else
                        Return False
                End Select
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Prüft das Schreibrecht auf einen Registry-Schlüssel, z.B. "HKEY_CURRENT_USER\Software\...\":
        ''' der Schlüssel wird beschreibbar geöffnet (fehlt er, wird er angelegt).
        ''' </summary>
        Public Function WritePermissionsForRegistryExist(OrdnerBenutzereinstellungen As String, Schluessel As String) As Boolean
            Try
                Dim Basis As RegistryKey = Nothing
                Dim Unterschluessel As String = ""
                If Not SchluesselTeilen(Schluessel, Basis, Unterschluessel) Then Return False

                ' CreateSubKey öffnet einen vorhandenen Schlüssel mit Schreibzugriff oder legt ihn an.
                Using Key As RegistryKey = Basis.CreateSubKey(Unterschluessel)
                    Return Key IsNot Nothing
                End Using
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Prüft, ob der Schlüssel existiert und sein Wert gelesen werden kann. "(Standard)" ist der
        ''' Standardwert des Schlüssels.
        ''' </summary>
        Public Function ReadPermissionsForRegistryKeyExist(OrdnerBenutzereinstellungen As String, Schluessel As String, Wert As String) As Boolean
            Try
                Dim Basis As RegistryKey = Nothing
                Dim Unterschluessel As String = ""
                If Not SchluesselTeilen(Schluessel, Basis, Unterschluessel) Then Return False

                Using Key As RegistryKey = Basis.OpenSubKey(Unterschluessel, False)
                    If Key Is Nothing Then Return False
                    Key.GetValue(If(Wert = "(Standard)", "", Wert))
                    Return True
                End Using
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Liefert den Ordner eines Pfades: den Pfad selbst, wenn er ein Ordner ist, sonst den Teil vor
        ''' dem letzten "\" oder "/" (der Code baut Pfade mit "\", auch unter Mono).
        ''' </summary>
        Private Shared Function OrdnerVon(Pfad As String) As String
            If String.IsNullOrEmpty(Pfad) Then Return ""
            If Directory.Exists(Pfad) Then Return Pfad
            Dim Trenner As Integer = Pfad.LastIndexOfAny({"\"c, "/"c})
            If Trenner < 0 Then Return ""
            Return Pfad.Substring(0, Trenner + 1)
        End Function

        ''' <summary>
        ''' Teilt "HKEY_...\Unter\Schluessel\" in den Hauptschlüssel und den Unterschlüssel.
        ''' </summary>
        Private Shared Function SchluesselTeilen(Schluessel As String, ByRef Basis As RegistryKey, ByRef Unterschluessel As String) As Boolean
            Dim Teile As String() = Schluessel.Split({"\"c}, 2)
            Select Case Teile(0).ToUpper
                Case "HKEY_CLASSES_ROOT"
                    Basis = Registry.ClassesRoot
                Case "HKEY_CURRENT_USER"
                    Basis = Registry.CurrentUser
                Case Else
                    Return False
            End Select
            Unterschluessel = If(Teile.Length > 1, Teile(1).Trim("\"c), "")
            Return True
        End Function

    End Class

    ''' <summary>
    ''' Ordnerauswahl; reicht an den FolderBrowserDialog weiter. InitialDirectory ist der Startordner,
    ''' SelectedPath der gewählte Ordner (nach OK).
    ''' </summary>
    Public Class OpenFolderDialog

        Public Property InitialDirectory As String = ""
        Public Property SelectedPath As String = ""

        Public Function ShowDialog() As DialogResult
            Using Dialog As New FolderBrowserDialog
                Dialog.SelectedPath = InitialDirectory
                Dim Ergebnis As DialogResult = Dialog.ShowDialog()
                If Ergebnis = DialogResult.OK Then SelectedPath = Dialog.SelectedPath
                Return Ergebnis
            End Using
        End Function

    End Class

    Public Class Applications

        ''' <summary>
        ''' Ordner der Einstellungen für alle Benutzer einer Anwendung, mit abschließendem Backslash:
        ''' "Öffentliche Dokumente\Zentravex\" &amp; Anwendung &amp; "\" (dieselbe Basis, die das Programm
        ''' beim Verschieben der Einstellungen benutzt). Der Ordner wird hier nicht angelegt.
        ''' </summary>
        Public Function GetPathFolderAllUserSettings(OrdnerBenutzereinstellungen As String, Anwendung As String) As String
            Return Environment.GetFolderPath(Environment.SpecialFolder.CommonDocuments) & "\Zentravex\" & Anwendung & "\"
        End Function

    End Class

    Public Class Files

        ''' <summary>
        ''' Liest eine Textdatei als UTF-8 und gibt den ganzen Inhalt zurück (Zeilenenden bleiben).
        ''' Ein vollständiger Dateipfad wird so genommen, ein relativer liegt im Ordner.
        ''' </summary>
        Public Function ReadUTF8File(Ordner As String, Datei As String) As String
            Return File.ReadAllText(Path.Combine(Ordner, Datei), Encoding.UTF8)
        End Function

    End Class

End Namespace
