' Stores the application's settings as text through SaveSetting, under MainKey with the section
' held in the shared SubKey. RichtungenPalettenlaufSpeichern writes only the two pallet-run
' direction values. LokaleVariableSpeichern writes the whole configuration and adds the barcode
' split table only under one condition. Both procedures set SubKey before their first SaveSetting
' call, and SubKey keeps "\Settings\" afterwards. No error is rethrown: the failing call stops the
' procedure, values already written stay stored, and the stack trace goes to
' DebugdateiSchreibenUndSchliessen. ProductVersionString turns Application.ProductVersion into a
' partly masked version text.
Imports Microsoft.Win32
Imports PCDMIS_OI.mdlFunktionenBerechnungen
Imports PCDMIS_OI.mdlGlobaleVariablen
Imports PCDMIS_OI.mdlMesstechnik
Imports PCDMIS_OI.mdlPCDMIS

Partial Module mdlRegAustausch

#Region "Key"

#End Region

    ''' <summary>
    ''' Writes just the spannplatz and row direction values, the same two keys
    ''' LokaleVariableSpeichern also writes, so a direction change can be stored without rewriting
    ''' every other setting.
    ''' </summary>
    Public Sub RichtungenPalettenlaufSpeichern()
        Try
            ' SubKey is shared module state, so it has to be assigned here before the writes, and
            ' it stays "\Settings\" for any later code that reads it.
            SubKey = "\Settings\"


            SaveSetting(MainKey, SubKey, "SpannplatzRichtung", APPSetting.SpannplatzRichtung)
            SaveSetting(MainKey, SubKey, "Reihenrichtung", APPSetting.ReihenRichtung)

        Catch ex As Exception
            ' Any failure ends the procedure here. If the first write succeeded and the second
            ' failed, only SpannplatzRichtung holds the new value.
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub
    Public Function ProductVersionString() As String
        Try
            Return Split(Application.ProductVersion, ".")(0) & ".XXXX.X." & Split(Application.ProductVersion, ".")(3)

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
        ' Reached only after an exception was caught, so callers get an empty string rather than
        ' an error.
        Return String.Empty
    End Function
    ''' <summary>
    ''' Writes every setting in a fixed order. Numeric, enum and Boolean values go through CStr, so
    ''' a Boolean is stored as "True" or "False", while string members are passed unchanged.
    ''' </summary>
    Public Sub LokaleVariableSpeichern()
        Try

            ' Must come before the writes below, because every key in this procedure lands in
            ' whatever section SubKey names.
            SubKey = "\Settings\"

            'Speichern Programm-Pfad
            SaveSetting(MainKey, SubKey, "PfadPPStarten", PfadPPStarten)
            ' Each path is written exactly as it stands, with no check on its form or that it
            ' exists.
            SaveSetting(MainKey, SubKey, "PfadImportGUIEinzelllauf", PfadImportGUIEinzelllauf)
            SaveSetting(MainKey, SubKey, "PfadImportGUIMehrlauf", PfadImportGUIMehrlauf)
            SaveSetting(MainKey, SubKey, "PfadPalettenlaufStarten", PfadPalettenlaufStarten)
            SaveSetting(MainKey, SubKey, "PfadBildEinzelllauf", PfadBildEinzelllauf)

            'Speichern Formulargroessen
            'Mehfachlauf
            SaveSetting(MainKey, SubKey, "Mehrfachlauf.Breite", CStr(PictureSize.Mehrfachlauf.Breite))
            SaveSetting(MainKey, SubKey, "Mehrfachlauf.Hoehe", CStr(PictureSize.Mehrfachlauf.Hoehe))

            'Einzellauf
            SaveSetting(MainKey, SubKey, "Einzellauf.Breite", CStr(PictureSize.Einzellauf.Breite))
            SaveSetting(MainKey, SubKey, "Einzellauf.Hoehe", CStr(PictureSize.Einzellauf.Hoehe))

            'Palettenlauf
            SaveSetting(MainKey, SubKey, "Palettenlauf.Breite", CStr(PictureSize.Palettenlauf.Breite))
            SaveSetting(MainKey, SubKey, "Palettenlauf.Hoehe", CStr(PictureSize.Palettenlauf.Hoehe))

            '' Richtung Palettenlauf
            SaveSetting(MainKey, SubKey, "SpannplatzRichtung", APPSetting.SpannplatzRichtung)
            SaveSetting(MainKey, SubKey, "ProgrammeFilternNach", CStr(APPSetting.ProgrammeFilternNach))

            SaveSetting(MainKey, SubKey, "Reihenrichtung", APPSetting.ReihenRichtung)
            SaveSetting(MainKey, SubKey, "SpannplatzRichtungAnzahlDerVersaetze", CStr(APPSetting.SpannplatzRichtungAnzahlDerVersaetze))
            SaveSetting(MainKey, SubKey, "ReihenrichtungAnzahlDerVersaetze", CStr(APPSetting.ReihenRichtungAnzahlDerVersaetze))
            SaveSetting(MainKey, SubKey, "SpannplatzRichtungOffset", CStr(APPSetting.SpannplatzRichtungOffset))
            SaveSetting(MainKey, SubKey, "ReihenrichtungOffset", CStr(APPSetting.ReihenRichtungOffset))

            SaveSetting(MainKey, SubKey, "AktuellerLaufPalette", CStr(APPSetting.AktuellerLaufPalette))


            SaveSetting(MainKey, SubKey, "StartOffsetX", CStr(APPSetting.StartOffsetX))
            SaveSetting(MainKey, SubKey, "StartOffsetY", CStr(APPSetting.StartOffsetY))
            SaveSetting(MainKey, SubKey, "StartOffsetZ", CStr(APPSetting.StartOffsetZ))

            SaveSetting(MainKey, SubKey, "StartPlatz", CStr(APPSetting.StartPlatz))

            SaveSetting(MainKey, SubKey, "SaveCloseProgramOptionEverytime", CStr(APPSetting.SaveCloseProgramOptionEverytime))
            SaveSetting(MainKey, SubKey, "ProgrammAmEndeSchliessen", CStr(APPSetting.ProgrammAmEndeSchliessen))
            SaveSetting(MainKey, SubKey, "VariableCurRunImPPAktuallisieren", CStr(APPSetting.VariableCurRunImPPAktuallisieren))
            SaveSetting(MainKey, SubKey, "KommentarVariableAktuallisieren", CStr(APPSetting.KommentarVariableAktuallisieren))

            SaveSetting(MainKey, SubKey, "APP_Width", CStr(APPSetting.APP_Width))
            SaveSetting(MainKey, SubKey, "APP_Height", CStr(APPSetting.APP_Height))

            ' This key name contains spaces, and it is stored under exactly that text; any change
            ' to the name writes the value under a new key.
            SaveSetting(MainKey, SubKey, "Palettenlauf Offsetwert fuer Hochzaechlen", APPSetting.OffsetWertZumHochzaehlen)

            SaveSetting(MainKey, SubKey, "TabRichtungVariablenPalettenlauf", APPSetting.TabRichtungVariablenPalettenlauf)

            ' The window state is saved before the position, and the position written next depends
            ' on it.
            SaveSetting(MainKey, SubKey, "APP_WindowState", CStr(APPSetting.APP_WindowState))

            Select Case APPSetting.APP_WindowState
                ' A maximized window is stored with Left and Top of 0, so the coordinates it had
                ' while maximized are not kept.
                Case FormWindowState.Maximized
                    SaveSetting(MainKey, SubKey, "APP_Left", CStr(0))
                    SaveSetting(MainKey, SubKey, "APP_Top", CStr(0))
                Case Else
                    ' In every other window state, such as Normal or Minimized, the current Left
                    ' and Top values are stored.
                    SaveSetting(MainKey, SubKey, "APP_Left", CStr(APPSetting.APP_Left))
                    SaveSetting(MainKey, SubKey, "APP_Top", CStr(APPSetting.APP_Top))
            End Select

            SaveSetting(MainKey, SubKey, "Lauftyp", APPSetting.Lauftyp)
            SaveSetting(MainKey, SubKey, "curSprache", Languege.curSprache)
            SaveSetting(MainKey, SubKey, "Listenpfad", Listenpfad)
            ' The key name does not match the member name (StartMitBareCode versus
            ' StartMitBarCodeActiv), so searching for one name will not find the other.
            SaveSetting(MainKey, SubKey, "StartMitBareCode", CStr(APPSetting.StartMitBarCodeActiv))
            SaveSetting(MainKey, SubKey, "APPEinstellungenPfadWaehlbar", CStr(APPSetting.APPEinstellungenPfadWaehlbar))

            SaveSetting(MainKey, SubKey, "MessungMitLokalerProgrammKopie", CStr(APPSetting.MessungMitLokalerProgrammKopie))

            ' WarningLimit takes its value from WarnGrenze, passed without CStr.
            SaveSetting(MainKey, SubKey, "WarningLimit", APPSetting.WarnGrenze)
            SaveSetting(MainKey, SubKey, "ShutDownCounter", CStr(APPSetting.ShutDownCounter))
            SaveSetting(MainKey, SubKey, "WaitTimeOnStartPCDMIS", CStr(APPSetting.WaitTimeOnStartPCDMIS))
            SaveSetting(MainKey, SubKey, "ProgrammDefaultPath", APPSetting.ProgrammDefaultPath)

            SaveSetting(MainKey, SubKey, "RunExternalApplication.AplicationFullName", APPSetting.RunExternalApplication.AplicationFullName)
            SaveSetting(MainKey, SubKey, "RunExternalApplication.Run", CStr(APPSetting.RunExternalApplication.Run))

            'LogFile schreiben
            SaveSetting(MainKey, SubKey, "UebergebenImEinzelllauf", CStr(APPSetting.UebergebenImEinzelllauf))
            SaveSetting(MainKey, SubKey, "UebergebenImMehrfachlauf", CStr(APPSetting.UebergebenImMehrfachlauf))
            SaveSetting(MainKey, SubKey, "UebergebenImPalettenlauf", CStr(APPSetting.UebergebenImPalettenlauf))


            SaveSetting(MainKey, SubKey, "LoadDefaultValuesPallet", CStr(APPSetting.LoadDefaultValuesPallet))
            SaveSetting(MainKey, SubKey, "KurzberichtAnzeigen", CStr(APPSetting.KurzberichtAnzeigen))
            SaveSetting(MainKey, SubKey, "ProgrammMitDoppelklickStarten", CStr(APPSetting.ProgrammMitDoppelklickStarten))
            '               Save BarCodeReader ###########
            SaveSetting(MainKey, SubKey, "BarcodeNichtSplitten", CStr(APPSetting.BarcodeNichtSplitten))

            '               Save Multi-Programm ###########
            SaveSetting(MainKey, SubKey, "StartProgrammNameEinfachlauf", APPSetting.StartProgrammNameEinfachlauf)
            SaveSetting(MainKey, SubKey, "NachEinscannenImmerEinProgrammStartenEinfachlauf", CStr(APPSetting.NachEinscannenImmerEinProgrammStartenEinfachlauf))

            SaveSetting(MainKey, SubKey, "StartProgrammNamePalettenlauf", APPSetting.StartProgrammNamePalettenlauf)
            SaveSetting(MainKey, SubKey, "NachEinscannenImmerEinProgrammStartenPalettenlauf", CStr(APPSetting.NachEinscannenImmerEinProgrammStartenPalettenlauf))

            '               Save Sperre der variablen Eingabe bei Palettenlauf###########
            SaveSetting(MainKey, SubKey, "ParameterEingabemoeglichkeitBeiPalettenlaufSperren", CStr(APPSetting.ParameterEingabemoeglichkeitBeiPalettenlaufSperren))
            ' Save ClampingNumber############
            SaveSetting(MainKey, SubKey, "ShowClampingNumber", CStr(APPSetting.ShowClampingNumber))

            '               Save Options after Abort######
            SaveSetting(MainKey, SubKey, "OriginAfterAbortMulti", CStr(APPSetting.OriginAfterAbortMulti))
            SaveSetting(MainKey, SubKey, "OriginAfterAbortPallet", CStr(APPSetting.OriginAfterAbortPallet))

            ' Each abort option is stored as its own key, for multi runs and pallet runs alike,
            ' rather than as one combined value.
            SaveSetting(MainKey, SubKey, "AbortOptionsMulti.Restart", CStr(APPSetting.AbortOptionsMulti.Restart))
            SaveSetting(MainKey, SubKey, "AbortOptionsMulti.NextMR", CStr(APPSetting.AbortOptionsMulti.NextMR))
            SaveSetting(MainKey, SubKey, "AbortOptionsMulti.Abort", CStr(APPSetting.AbortOptionsMulti.Abort))

            SaveSetting(MainKey, SubKey, "AbortOptionsPallet.Restart", CStr(APPSetting.AbortOptionsPallet.Restart))
            SaveSetting(MainKey, SubKey, "AbortOptionsPallet.NextMR", CStr(APPSetting.AbortOptionsPallet.NextMR))
            SaveSetting(MainKey, SubKey, "AbortOptionsPallet.Abort", CStr(APPSetting.AbortOptionsPallet.Abort))


            ' The key name leaves out the IgnorePcdMsg part of the member path.
            SaveSetting(MainKey, SubKey, "IgnoreMsgMoveWristPallet", CStr(APPSetting.IgnorePcdMsg.MoveWristPallet))

            With BarcodeSplitParameter

                ' The barcode split table is written only when APPEinstellungenPfadWaehlbar is
                ' False. Otherwise no BarcodeSplitParameter key is touched, and earlier stored
                ' values stay as they are.
                If APPSetting.APPEinstellungenPfadWaehlbar = False Then
                    ' Each scalar is written only when it is not Nothing, so a missing value
                    ' leaves the earlier stored key unchanged.
                    If Not IsNothing(.MusterType) Then SaveSetting(MainKey, SubKey, "BarcodeSplitParameter.MusterType", CStr(.MusterType))
                    If Not IsNothing(.TrennString) Then SaveSetting(MainKey, SubKey, "BarcodeSplitParameter.TrennString", .TrennString)
                    If Not IsNothing(.VariablenAnzahl) Then SaveSetting(MainKey, SubKey, "BarcodeSplitParameter.VariablenAnzahl", CStr(.VariablenAnzahl))

                    ' One key per index, with the index appended. VariablenAnzahl 3 writes
                    ' VariablenIDs_0, _1 and _2, and a count of 0 skips the loop. Each array must
                    ' hold at least VariablenAnzahl entries, or the indexing throws and the Catch
                    ' takes over.
                    For i As Integer = 0 To (.VariablenAnzahl - 1)
                        ' A Nothing entry is written as an empty string rather than skipped, so
                        ' that index always gets a new value.
                        Select Case IsNothing(.VariablenIDs(i))
                            Case True : SaveSetting(MainKey, SubKey, "BarcodeSplitParameter.VariablenIDs_" & CStr(i), "")
                            Case Else : SaveSetting(MainKey, SubKey, "BarcodeSplitParameter.VariablenIDs_" & CStr(i), .VariablenIDs(i))
                        End Select
                    Next

                    ' Same per-index pattern as the IDs, writing a VariablenNummern_i key for each
                    ' index.
                    For i As Integer = 0 To (.VariablenAnzahl - 1)
                        Select Case IsNothing(.VariablenNummern(i))
                            Case True : SaveSetting(MainKey, SubKey, "BarcodeSplitParameter.VariablenNummern_" & CStr(i), "")
                            Case Else : SaveSetting(MainKey, SubKey, "BarcodeSplitParameter.VariablenNummern_" & CStr(i), .VariablenNummern(i))
                        End Select
                    Next

                    ' Section lengths follow the same indexing, so entry i of all four arrays
                    ' describes the same barcode segment.
                    For i As Integer = 0 To (.VariablenAnzahl - 1)
                        Select Case IsNothing(.AbschnittsLaenge(i))
                            Case True : SaveSetting(MainKey, SubKey, "BarcodeSplitParameter.AbschnittsLaenge_" & CStr(i), "")
                            Case Else : SaveSetting(MainKey, SubKey, "BarcodeSplitParameter.AbschnittsLaenge_" & CStr(i), .AbschnittsLaenge(i))
                        End Select
                    Next

                    ' Start positions are written last. An exception here leaves the other three
                    ' arrays already stored.
                    For i As Integer = 0 To (.VariablenAnzahl - 1)
                        Select Case IsNothing(.AbschnittStart(i))
                            Case True : SaveSetting(MainKey, SubKey, "BarcodeSplitParameter.AbschnittStart_" & CStr(i), "")
                            Case Else : SaveSetting(MainKey, SubKey, "BarcodeSplitParameter.AbschnittStart_" & CStr(i), .AbschnittStart(i))
                        End Select
                    Next

                End If

            End With
        Catch ex As Exception

            ' In DebugMode, frame 0 of a new StackTrace is this method, so its name is logged with
            ' the "{32c}" tag before the general error handling runs.
            If DebugMode Then WriteLogFile("{32c} " + New StackTrace().GetFrame(0).GetMethod().Name + ": SaveSetting = fails")

            ' Settings written before the failing call stay stored, and the ones after it are not
            ' written.
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try

    End Sub


End Module
