' Loads the program's settings from the per-user registry store into shared module state: path
' variables, the APPSetting fields, PictureSize, BarcodeSplitParameter and the current language.
' Each value goes through RegKey, which reads it with GetSetting under MainKey and the shared
' SubKey. If the value is missing or empty, RegKey writes the supplied default back with
' SaveSetting, so the first run seeds the registry. LokaleVariableLesen sets SubKey before any
' RegKey call because RegKey depends on it. Some values are then adjusted, such as the pallet run
' number, the language fallback and the local program copy option.
Imports Engine

Partial Module mdlRegAustausch

    ''' <summary>
    ''' Reads every setting in a fixed order. Later steps use values read earlier: the permission
    ''' check needs ProgrammDefaultPath and MessungMitLokalerProgrammKopie, and the barcode arrays
    ''' are sized by VariablenAnzahl.
    ''' </summary>
    Public Sub LokaleVariableLesen()

        ' If any step throws, the rest of the reads are skipped, and the fields after that point
        ' keep whatever values they held before.
        Try

            'Achtung Zeichen "\" nicht entfernen
            SubKey = "\Settings\"

            ' These path defaults use FolderAlleUserEinstellungen, so that field must be filled
            ' before this method runs, or the default seeded into the registry is whatever it
            ' holds at that moment.
            PfadPPStarten = RegKey("PfadPPStarten", APPSetting.FolderAlleUserEinstellungen)
            PfadImportGUIEinzelllauf = RegKey("PfadImportGUIEinzelllauf", APPSetting.FolderAlleUserEinstellungen)
            PfadImportGUIMehrlauf = RegKey("PfadImportGUIMehrlauf", APPSetting.FolderAlleUserEinstellungen)
            PfadPalettenlaufStarten = RegKey("PfadPalettenlaufStarten", APPSetting.FolderAlleUserEinstellungen)
            PfadBildEinzelllauf = RegKey("PfadBildEinzelllauf", APPSetting.FolderAlleUserEinstellungen)

            ' RegKey always returns a String, so numeric and Boolean defaults here come back as
            ' text such as "2", "100" or "True" and are converted by the assignment.
            APPSetting.ProgrammeFilternNach = RegKey("ProgrammeFilternNach", "2")
            APPSetting.SpannplatzRichtung = RegKey("SpannplatzRichtung", "X")
            APPSetting.ReihenRichtung = RegKey("ReihenRichtung", "Y")
            APPSetting.SpannplatzRichtungAnzahlDerVersaetze = RegKey("SpannplatzRichtungAnzahlDerVersaetze", 2)
            APPSetting.ReihenRichtungAnzahlDerVersaetze = RegKey("ReihenRichtungAnzahlDerVersaetze", 2)
            APPSetting.SpannplatzRichtungOffset = RegKey("SpannplatzRichtungOffset", 100)
            APPSetting.ReihenRichtungOffset = RegKey("ReihenRichtungOffset", 100)
            APPSetting.AktuellerLaufPalette = RegKey("AktuellerLaufPalette", 1)
            ' Key names must match, character for character, the names used when these values are
            ' saved, including the spaces in this one.
            APPSetting.OffsetWertZumHochzaehlen = RegKey("Palettenlauf Offsetwert fuer Hochzaechlen", 1)
            APPSetting.TabRichtungVariablenPalettenlauf = RegKey("TabRichtungVariablenPalettenlauf", 0)

            ' Only the in-memory value is raised. A stored "0" or "-3" becomes 1 here, but the
            ' registry keeps the old value.
            If APPSetting.AktuellerLaufPalette < 1 Then APPSetting.AktuellerLaufPalette = 1

            APPSetting.StartOffsetX = RegKey("StartOffsetX", 0)
            APPSetting.StartOffsetY = RegKey("StartOffsetY", 0)
            APPSetting.StartOffsetZ = RegKey("StartOffsetZ", 0)
            APPSetting.StartPlatz = RegKey("StartPlatz", 1)

            ' Window geometry defaults to position 0,0 with size 500 by 300 when nothing is
            ' stored.
            APPSetting.APP_Left = RegKey("APP_Left", 0)
            APPSetting.APP_Top = RegKey("APP_Top", 0)
            APPSetting.APP_Width = RegKey("APP_Width", 500)
            APPSetting.APP_Height = RegKey("APP_Height", 300)
            APPSetting.APP_WindowState = RegKey("APP_WindowState", 0)

            APPSetting.Lauftyp = RegKey("Lauftyp", "Einfachlauf")

            ' An empty result means no language was ever stored. RegKey then rewrites the empty
            ' default, so this branch runs again on every start.
            Languege.curSprache = RegKey("curSprache", "")

            ' The detected language is not written back to the registry here, only to curSprache.
            If Languege.curSprache = "" Then
                sh = CreateObject("WScript.Shell")

                ' Reads the system install language code as text and maps the codes handled below
                ' to the language names used by Languege.
                Select Case CStr(sh.regread("HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\Control\Nls\Language\InstallLanguage"))
                    Case "0407"  'deutsch
                        Languege.curSprache = "Deutsch"
                    Case "0409"  'englisch
                        Languege.curSprache = "Englisch"
                    Case "040C"  'franz.
                        Languege.curSprache = "Franzoesisch"
                    Case "0415"  'poln. 
                        Languege.curSprache = "Polnisch"
                    Case "0413"  'niederlaend. 
                        Languege.curSprache = "Niederlaendisch"
                    ' The code is compared as exact text, so both letter cases are listed for the
                    ' two Spanish codes.
                    Case "040a", "0c0a", "040A", "0C0A" 'spanisch 
                        Languege.curSprache = "Spanisch"
                    ' Any unlisted code, for example "0410", falls back to English.
                    Case Else   'englisch
                        Languege.curSprache = "Englisch"
                End Select

            End If

            Listenpfad = RegKey("Listenpfad", "")
            PictureSize.Mehrfachlauf.Breite = RegKey("Mehrfachlauf.Breite", 150)
            PictureSize.Mehrfachlauf.Hoehe = RegKey("Mehrfachlauf.Hoehe", 100)

            PictureSize.Einzellauf.Breite = RegKey("Einzellauf.Breite", 150)
            PictureSize.Einzellauf.Hoehe = RegKey("Einzellauf.Hoehe", 100)

            PictureSize.Palettenlauf.Breite = RegKey("Palettenlauf.Breite", 150)
            PictureSize.Palettenlauf.Hoehe = RegKey("Palettenlauf.Hoehe", 100)

            ' Boolean defaults are stored as their text form, for example "True", by SaveSetting
            ' on first read.
            APPSetting.SaveCloseProgramOptionEverytime = RegKey("SaveCloseProgramOptionEverytime", True)
            APPSetting.ProgrammAmEndeSchliessen = RegKey("ProgrammAmEndeSchliessen", True)
            APPSetting.VariableCurRunImPPAktuallisieren = RegKey("VariableCurRunImPPAktuallisieren", False)
            APPSetting.KommentarVariableAktuallisieren = RegKey("KommentarVariableAktuallisieren", False)
            APPSetting.StartMitBarCodeActiv = RegKey("StartMitBareCode", False)
            APPSetting.WarnGrenze = RegKey("WarningLimit", "")
            APPSetting.ShutDownCounter = RegKey("ShutDownCounter", 0)
            APPSetting.WaitTimeOnStartPCDMIS = RegKey("WaitTimeOnStartPCDMIS", 5)
            APPSetting.MessungMitLokalerProgrammKopie = RegKey("MessungMitLokalerProgrammKopie", False)

            APPSetting.ProgrammDefaultPath = RegKey("ProgrammDefaultPath", APPSetting.FolderAlleUserEinstellungen)
            APPSetting.RunExternalApplication.AplicationFullName = RegKey("RunExternalApplication.AplicationFullName", "...")
            APPSetting.RunExternalApplication.Run = RegKey("RunExternalApplication.Run", False)

            ' The local program copy option stays on only if FileCopy, FileRead and FileWrite
            ' permissions all exist for ProgrammDefaultPath. The first one that fails turns it off
            ' in memory. The stored value is left unchanged.
            If APPSetting.MessungMitLokalerProgrammKopie = True Then
                Dim bPermission_FileCopy As Boolean = False
                Dim UR As UserAccessRights = New UserAccessRights(APPSetting.ProgrammDefaultPath)
                ' Each check creates its own UserAccessRights for the same path before calling
                ' DirectoryPermissionsExist with the permission name.
                bPermission_FileCopy = UR.DirectoryPermissionsExist(APPSetting.FolderAlleUserEinstellungen, APPSetting.ProgrammDefaultPath, "FileCopy")
                If bPermission_FileCopy = True Then
                    UR = New UserAccessRights(APPSetting.ProgrammDefaultPath)
                    Dim bPermission_FileRead As Boolean = UR.DirectoryPermissionsExist(APPSetting.FolderAlleUserEinstellungen, APPSetting.ProgrammDefaultPath, "FileRead")
                    If bPermission_FileRead = True Then
                        UR = New UserAccessRights(APPSetting.ProgrammDefaultPath)
                        Dim bPermission_FileWrite As Boolean = UR.DirectoryPermissionsExist(APPSetting.FolderAlleUserEinstellungen, APPSetting.ProgrammDefaultPath, "FileWrite")
                        If bPermission_FileWrite = False Then
                            APPSetting.MessungMitLokalerProgrammKopie = False
                        End If
                    Else
                        APPSetting.MessungMitLokalerProgrammKopie = False
                    End If
                Else
                    APPSetting.MessungMitLokalerProgrammKopie = False
                End If
            End If

            APPSetting.UebergebenImEinzelllauf = RegKey("UebergebenImEinzelllauf", False)
            APPSetting.UebergebenImMehrfachlauf = RegKey("UebergebenImMehrfachlauf", False)
            APPSetting.UebergebenImPalettenlauf = RegKey("UebergebenImPalettenlauf", True)

            APPSetting.LoadDefaultValuesPallet = RegKey("LoadDefaultValuesPallet", False)

            APPSetting.KurzberichtAnzeigen = RegKey("KurzberichtAnzeigen", False)
            APPSetting.ProgrammMitDoppelklickStarten = RegKey("ProgrammMitDoppelklickStarten", False)
            APPSetting.BarcodeNichtSplitten = RegKey("BarcodeNichtSplitten", True)

            APPSetting.StartProgrammNameEinfachlauf = RegKey("StartProgrammNameEinfachlauf", "...")
            APPSetting.NachEinscannenImmerEinProgrammStartenEinfachlauf = RegKey("NachEinscannenImmerEinProgrammStartenEinfachlauf", False)
            APPSetting.StartProgrammNamePalettenlauf = RegKey("StartProgrammNamePalettenlauf", "...")
            APPSetting.NachEinscannenImmerEinProgrammStartenPalettenlauf = RegKey("NachEinscannenImmerEinProgrammStartenPalettenlauf", False)
            APPSetting.ParameterEingabemoeglichkeitBeiPalettenlaufSperren = RegKey("ParameterEingabemoeglichkeitBeiPalettenlaufSperren", False)

            APPSetting.ShowClampingNumber = RegKey("ShowClampingNumber", False)
            APPSetting.ClampingNumSize = RegKey("ClampingNumSize", 52)

            APPSetting.OriginAfterAbortMulti = RegKey("OriginAfterAbortMulti", False)
            APPSetting.OriginAfterAbortPallet = RegKey("OriginAfterAbortPallet", False)

            APPSetting.AbortOptionsMulti.Restart = RegKey("AbortOptionsMulti.Restart", True)
            APPSetting.AbortOptionsMulti.NextMR = RegKey("AbortOptionsMulti.NextMR", True)
            APPSetting.AbortOptionsMulti.Abort = RegKey("AbortOptionsMulti.Abort", True)

            APPSetting.AbortOptionsPallet.Restart = RegKey("AbortOptionsPallet.Restart", True)
            APPSetting.AbortOptionsPallet.NextMR = RegKey("AbortOptionsPallet.NextMR", True)
            APPSetting.AbortOptionsPallet.Abort = RegKey("AbortOptionsPallet.Abort", True)

            APPSetting.IgnorePcdMsg.MoveWristPallet = RegKey("IgnoreMsgMoveWristPallet", False)

            ' The barcode split parameters are read only when the settings path is not selectable.
            ' Otherwise BarcodeSplitParameter keeps its current contents.
            If APPSetting.APPEinstellungenPfadWaehlbar = False Then
                With BarcodeSplitParameter
                    .MusterType = RegKey("BarcodeSplitParameter.MusterType", 0)
                    .TrennString = RegKey("BarcodeSplitParameter.TrennString", "-")
                    .VariablenAnzahl = RegKey("BarcodeSplitParameter.VariablenAnzahl", 0)

                    ' The bound is the count minus one. With VariablenAnzahl 3 the arrays get
                    ' indexes 0 to 2. With 0 they become empty arrays and none of the loops below
                    ' run.
                    ReDim .VariablenIDs(.VariablenAnzahl - 1)

                    For i As Int32 = 0 To .VariablenAnzahl - 1
                        ' Keys are numbered per index, for example
                        ' "BarcodeSplitParameter.VariablenIDs_0". The four arrays are parallel and
                        ' share index i, and a missing entry is seeded as an empty string.
                        .VariablenIDs(i) = RegKey("BarcodeSplitParameter.VariablenIDs_" & i, "")
                    Next

                    ReDim .VariablenNummern(.VariablenAnzahl - 1)

                    For i As Int32 = 0 To .VariablenAnzahl - 1
                        .VariablenNummern(i) = RegKey("BarcodeSplitParameter.VariablenNummern_" & i, "")
                    Next

                    ReDim .AbschnittsLaenge(.VariablenAnzahl - 1)

                    For i As Int32 = 0 To .VariablenAnzahl - 1
                        .AbschnittsLaenge(i) = RegKey("BarcodeSplitParameter.AbschnittsLaenge_" & i, "")
                    Next

                    ReDim .AbschnittStart(.VariablenAnzahl - 1)

                    For i As Int32 = 0 To .VariablenAnzahl - 1
                        .AbschnittStart(i) = RegKey("BarcodeSplitParameter.AbschnittStart_" & i, "")
                    Next
                End With
            End If

        Catch ex As Exception
            ' Only the stack trace is logged. The flags passed here are the same ones RegKey
            ' passes.
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try

    End Sub

    ''' <summary>
    ''' Returns the stored text for a key, or stores and returns DefaultWert. For example, on a
    ''' first start "APP_Width" is missing, so 500 is saved and "500" is returned, and later reads
    ''' return the stored "500".
    ''' </summary>
    Function RegKey(ByVal Schluessel, ByVal DefaultWert) As String
        Try
            Dim Wert As String = ""
            Dim strHandy As String = ""
            ' The empty default means a missing value and a stored empty string are handled the
            ' same way.
            Wert = GetSetting(MainKey, SubKey, Schluessel, "")

            ' VB compares a String to Nothing as if it were "", so both halves of this test mean
            ' "the stored value is not empty".
            If Wert <> Nothing Or Wert <> "" Then
                Return Wert
            Else
                ' Writes the default under the same MainKey and SubKey it was read from, so the
                ' next read finds it.
                SaveSetting(MainKey, SubKey, Schluessel, DefaultWert)
                Return DefaultWert
            End If

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try

        ' Reached only after an exception. The caller then gets an empty string instead of the
        ' default.
        Return ""

    End Function

End Module
