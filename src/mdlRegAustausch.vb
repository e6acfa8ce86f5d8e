' Loads and saves the application's settings, either from the registry-backed local store or from
' INI files in a selectable shared folder, and supplies INI read and write helpers.
' EinstellungenLesen first reads two registry values that choose the source. It then reads locally
' or from the folder's INI files, falling back to local storage when the folder is gone, and
' finally replaces paths that no longer exist. EinstellungenSchreiben stores those two values,
' saves to the chosen source, seeds missing INI files when the source has just switched, and
' reloads the single-run list. IniRead, IniWrite and DeleteSection default to the file named by
' IniPath.
Option Strict Off
Option Explicit On
Imports System.IO
Imports System.Runtime.InteropServices.Marshal
Imports System.Text
Partial Module mdlRegAustausch
    ''' <summary>
    ''' Shared subkey; each settings pass sets it to "\Settings\" before its registry calls so they
    ''' use that subkey.
    ''' </summary>
    Public SubKey As String
    ''' <summary>
    ''' Holds the path most recently built by IniPath.
    ''' </summary>
    Private dp As String
    ' GetPrivateProfileStringA and WritePrivateProfileStringA come from kernel32 (here the stand-in in stubs/Kernel32.vb).
    Private ReadOnly NameInidatei As String = Application.ProductName.ToString() & ".ini"

    Public Sub EinstellungenLesen()
        Try
            SubKey = "\Settings\"

            ' This flag is read first because it decides where every other setting comes from; the
            ' default False means local storage.
            APPSetting.APPEinstellungenPfadWaehlbar = CBool(RegKey("APPEinstellungenPfadWaehlbar", False))
            APPSetting.FolderAlleEinstellungen = RegKey("FolderAlleEinstellungen", APPSetting.FolderAlleUserEinstellungen)
            ' Adds a trailing backslash so later concatenations such as folder & "X.ini" form
            ' valid paths; an empty folder is left empty.
            If Right(APPSetting.FolderAlleUserEinstellungen, 1) <> "\" And APPSetting.FolderAlleUserEinstellungen <> "" Then APPSetting.FolderAlleUserEinstellungen &= "\"

            LokaleVariableLesen()


            '  Einstellungen lesen und prüfen ob vorhanden

            Select Case APPSetting.APPEinstellungenPfadWaehlbar
                Case False
                    SubKey = "\Settings\"
                    LesenEinstellungenLokal()
                Case True
                    ' If the shared folder is missing, settings are read locally and the flag is
                    ' cleared, so the next save does not target the missing folder.
                    If Directory.Exists(APPSetting.FolderAlleEinstellungen) Then
                        APP_Ini_Lesen_WennEinstellungenGlobalSpeichern()
                        PCDOIINILesen()
                    Else
                        SubKey = "\Settings\"
                        LesenEinstellungenLokal()
                        APPSetting.APPEinstellungenPfadWaehlbar = False
                    End If
            End Select


            With APPSetting
                ' Laufwerk Einstellungen
                If Not Directory.Exists(Listenpfad) Then Listenpfad = .FolderAlleUserEinstellungen
                If Not Directory.Exists(PfadPPStarten) Then PfadPPStarten = .FolderAlleUserEinstellungen
                If Not Directory.Exists(PfadImportGUIEinzelllauf) Then PfadImportGUIEinzelllauf = .FolderAlleUserEinstellungen
                If Not Directory.Exists(PfadImportGUIMehrlauf) Then PfadImportGUIMehrlauf = .FolderAlleUserEinstellungen
                If Not Directory.Exists(PfadPalettenlaufStarten) Then PfadPalettenlaufStarten = .FolderAlleUserEinstellungen
                If Not Directory.Exists(PfadBildEinzelllauf) Then PfadBildEinzelllauf = .FolderAlleUserEinstellungen
                If Not Directory.Exists(.ProgrammkopiePfad) Then .ProgrammkopiePfad = .FolderAlleUserEinstellungen
                If Not Directory.Exists(.FolderAlleEinstellungen) Then .FolderAlleEinstellungen = .FolderAlleUserEinstellungen

                ' Free and locked list rows have fixed colours (not stored), the same the
                ' command-line load sets; Color.Empty for both would make locking a no-op.
                .FarbeFrei = Color.Black
                .FarbeGesperrt = Color.LightBlue
            End With

            ' Stack frame 0 is this method, so the log entry carries its own name.
            If DebugMode = True Then WriteLogFile("{31} " & New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name & ": Read from Registry = done")

        Catch ex As Exception
            If DebugMode = True Then WriteLogFile("{31c} " & New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name & ": Read from Registry = FALSE")
            Call DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    Public Sub EinstellungenSchreiben()
        Try

            SubKey = "\Settings\"

            ' The source flag and folder go to the registry first so the next start knows where to
            ' read from.
            SaveSetting(MainKey, SubKey, "APPEinstellungenPfadWaehlbar", APPSetting.APPEinstellungenPfadWaehlbar)
            ' Guarantees the separator, so "C:\Shared" plus "ListenListe.ini" becomes
            ' "C:\Shared\ListenListe.ini".
            If Right(APPSetting.FolderAlleEinstellungen, 1) <> "\" Then APPSetting.FolderAlleEinstellungen &= "\"
            SaveSetting(MainKey, SubKey, "FolderAlleEinstellungen", CStr(APPSetting.FolderAlleEinstellungen))


            ' std einstellungen

            LokaleVariableSpeichern()

            Select Case APPSetting.APPEinstellungenPfadWaehlbar

                Case False
                    SchreibenEinstellungenLokal(SubKey)

                    FilterKrit = ""

                    ListeWirdGeladen = True
                    ' ListeWirdGeladen brackets the reload; the reload is skipped while the
                    ' application is closing.
                    If APP_WirdGeschlossen = False Then Call SchaltflaecheEinzelllaufLaden()
                    ListeWirdGeladen = False

                Case True


                    ' EinstellungenAktuelleQuelle holds the source used at the last save. Equal
                    ' means the shared folder was already in use. Otherwise the source just
                    ' switched from local, so missing INI files are copied from the user folder
                    ' first, and existing shared files are never overwritten.
                    Select Case EinstellungenAktuelleQuelle = APPSetting.APPEinstellungenPfadWaehlbar
                        Case True

                            APP_Ini_Schreiben_WennEinstellungenGlobalSpeichern()

                        Case False

                            If Not File.Exists(APPSetting.FolderAlleEinstellungen & "EinzellaufEinrichtung.ini") Then
                                If File.Exists(APPSetting.FolderAlleUserEinstellungen & "EinzellaufEinrichtung.ini") Then
                                    FileCopy(APPSetting.FolderAlleUserEinstellungen & "EinzellaufEinrichtung.ini", APPSetting.FolderAlleEinstellungen & "EinzellaufEinrichtung.ini")

                                End If
                            End If
                            If Not File.Exists(APPSetting.FolderAlleEinstellungen & "ListenListe.ini") Then
                                If File.Exists(APPSetting.FolderAlleUserEinstellungen & "ListenListe.ini") Then
                                    FileCopy(APPSetting.FolderAlleUserEinstellungen & "ListenListe.ini", APPSetting.FolderAlleEinstellungen & "ListenListe.ini")
                                End If
                            End If
                            If Not File.Exists(APPSetting.FolderAlleEinstellungen & "PalettenprogrammeListe.ini") Then
                                If File.Exists(APPSetting.FolderAlleUserEinstellungen & "PalettenprogrammeListe.ini") Then
                                    FileCopy(APPSetting.FolderAlleUserEinstellungen & "PalettenprogrammeListe.ini", APPSetting.FolderAlleEinstellungen & "PalettenprogrammeListe.ini")
                                End If
                            End If

                            FilterKrit = ""

                            ListeWirdGeladen = True
                            ' Unlike the local branch, this reload runs even while closing.
                            SchaltflaecheEinzelllaufLaden()
                            ListeWirdGeladen = False


                    End Select


                    ' Runs after either inner branch unless the application is closing.
                    If APP_WirdGeschlossen = False Then APP_Ini_Schreiben_WennEinstellungenGlobalSpeichern()

            End Select
            ' Records the source just used so the next save can detect a switch.
            EinstellungenAktuelleQuelle = APPSetting.APPEinstellungenPfadWaehlbar
        Catch ex As Exception
            Call DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    Public Function IniPath() As String
        Try
            ' Built as folder & assembly name & ".ini", e.g. "C:\Shared\" and "App" give
            ' "C:\Shared\App.ini"; this depends on the folder ending in a backslash.
            dp = APPSetting.FolderAlleEinstellungen & My.Application.Info.AssemblyName & ".ini"
            Return (dp)
        Catch ex As Exception
            Call DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Reads one key into a 256-character buffer and keeps only the count of characters the API
    ''' reports. German or English boolean words in any case are normalised, so "WAHR" returns
    ''' CStr(True), i.e. "True". Any error returns "".
    ''' </summary>
    Function IniRead(ByRef Section As String,
    ByRef Key As String,
    Optional ByRef Default_Renamed As String = "",
    Optional ByRef IniFile As String = "") As String
        Try
            Dim Buffer As New StringBuilder(256)

            Dim cnt As Integer = 0

            ' A non-zero length counts as True; an empty name falls back to IniPath.
            If Len(IniFile) Then
                cnt = GetPrivateProfileStringA(Section, Key, Default_Renamed, Buffer, Buffer.Capacity, IniFile)
            Else
                cnt = GetPrivateProfileStringA(Section, Key, Default_Renamed, Buffer, Buffer.Capacity, IniPath)
            End If

            ' Left trims the buffer to the reported length; a missing key yields the default.
            Dim PBuffer As String = Left(Buffer.ToString(), cnt)
            Select Case PBuffer.ToLower
                Case "falsch", "false"
                    PBuffer = CStr(False)

                Case "wahr", "true"
                    PBuffer = CStr(True)
            End Select

            Return PBuffer
        Catch ex As Exception
            Call DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Passes the arguments straight to WritePrivateProfileStringA, which removes a whole section
    ''' only when the key is Nothing. Errors are swallowed without logging.
    ''' </summary>
    Sub DeleteSection(ByRef Section As String,
          ByRef Key As String,
          ByRef Value As String,
          Optional ByRef IniFile As String = "")
        Try
            Dim ret As Long
            If Len(IniFile) Then
                ret = WritePrivateProfileStringA(Section, Key, Value, IniFile)
            Else
                ret = WritePrivateProfileStringA(Section, Key, Value, IniPath)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Sub IniWrite(ByRef Section As String,
          ByRef Key As String,
          ByRef Value As String,
          Optional ByRef IniFile As String = "")
        Try
            Dim ret As Long
            ' Because IniFile is ByRef, an empty name is also replaced with IniPath in the
            ' caller's variable.
            If IniFile.Length <= 0 Then IniFile = IniPath()
            ret = WritePrivateProfileStringA(Section, Key, Value, IniFile)
        Catch ex As Exception
            Call DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub
End Module
