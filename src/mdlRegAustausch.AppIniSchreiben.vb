' Writes the in-memory settings from APPSetting and BarcodeSplitParameter into the "AppSettings"
' section of one INI file, whose path is APPSetting.FolderAlleEinstellungen joined with
' NameInidatei. The single public Sub goes through the settings in a fixed order and calls
' IniWrite once per key, so each key is its own write and is stored before the next one starts.
' Scalars become text through CStr, Color members through ToArgb, and the per-variable barcode
' arrays through keys with an index suffix. Any exception stops the remaining writes and goes to
' DebugdateiSchreibenUndSchliessen. Code that reads the file back must use these exact key
' strings.
#Region "Imports"

Imports System.Drawing.Color
Imports System.Runtime.CompilerServices
Imports Engine.PCDLib
Imports Microsoft.Office.Interop

#End Region

Partial Module mdlRegAustausch

#Region "Unterprogramme/Funktionen"

#Region "APP_Ini_Schreiben_WennEinstellungenGlobalSpeichern"
    ''' <summary>
    ''' Allgemeine Einstellungen global speichern
    ''' </summary>
    Public Sub APP_Ini_Schreiben_WennEinstellungenGlobalSpeichern()
        ' The whole save runs inside this one Try. The first exception from a member access or
        ' from an IniWrite call ends the save at that point. Keys written before it keep their new
        ' values, and every later key keeps what an earlier save stored, so the file can hold a
        ' mix of old and new settings. Inside the outer With, a name with a leading dot is a
        ' member of APPSetting. Names without a dot, such as NameInidatei and PfadBildEinzelllauf,
        ' are resolved outside the With. The file path is rebuilt from the same two parts for
        ' every call.
        Try

            'Allgemeine Einstellungen speichern
            With APPSetting
                '''AppSettings -> ProgrammeFilternNach
                IniWrite("AppSettings", "ProgrammeFilternNach", _
                         .ProgrammeFilternNach, _
                         (.FolderAlleEinstellungen & NameInidatei))
                '''AppSettings -> WarningLimit
                IniWrite("AppSettings", "WarningLimit", _
                         .WarnGrenze, _
                         (.FolderAlleEinstellungen & NameInidatei))
                '''AppSettings -> WaitTimeOnStartPCDMIS
                IniWrite("AppSettings", "WaitTimeOnStartPCDMIS", _
                         .WaitTimeOnStartPCDMIS, _
                         (.FolderAlleEinstellungen & NameInidatei))
                '''AppSettings -> ShutDownCounter
                IniWrite("AppSettings", "ShutDownCounter", _
                         .ShutDownCounter, _
                         (.FolderAlleEinstellungen & NameInidatei))
                '''AppSettings -> GeladeneListe
                IniWrite("AppSettings", "GeladeneListe.Einzellauf", _
                         CStr(.GeladeneListe.Einzellauf), _
                         (.FolderAlleEinstellungen & NameInidatei))
                ' Mehrfachlauf holds two values, Liste and Messauftrag, and each one gets its own
                ' key. The key is the dotted member path as a string,
                ' "GeladeneListe.Mehrfachlauf.Liste". The INI format has no nesting, so the dots
                ' are only part of the key name, and a reader has to split or match the full
                ' string to rebuild the nested value.
                IniWrite("AppSettings", "GeladeneListe.Mehrfachlauf.Liste", _
                         CStr(.GeladeneListe.Mehrfachlauf.Liste), _
                         (.FolderAlleEinstellungen & NameInidatei))
                ' CStr turns the member into its text form before the write, whatever its declared
                ' type. A few members elsewhere in this method are passed without CStr, for
                ' example WarnGrenze and the AbortOptions fields, so their text form depends on
                ' how IniWrite's parameter is declared.
                IniWrite("AppSettings", "GeladeneListe.Mehrfachlauf.Messauftrag", _
                         CStr(.GeladeneListe.Mehrfachlauf.Messauftrag), _
                         (.FolderAlleEinstellungen & NameInidatei))
                ' Palettenlauf completes the set of three run modes that appears in many keys
                ' below: Einzellauf/Einfachlauf, Mehrfachlauf and Palettenlauf. The Color members
                ' further down are stored as the signed integer from ToArgb, not as a name. For
                ' example, opaque red gives -65536, because an alpha of 255 sets the sign bit. A
                ' reader has to turn that integer back with Color.FromArgb to get the same colour.
                IniWrite("AppSettings", "GeladeneListe.Palettenlauf", _
                         CStr(.GeladeneListe.Palettenlauf), _
                         (.FolderAlleEinstellungen & NameInidatei))

                '''AppSettings -> SaveCloseProgramOptionEverytime
                IniWrite("AppSettings", "SaveCloseProgramOptionEverytime", _
                         CStr(.SaveCloseProgramOptionEverytime), _
                         (.FolderAlleEinstellungen & NameInidatei))
                '''AppSettings -> BarcodeFileForReading
                IniWrite("AppSettings", "BarcodeFileForReading", _
                         CStr(.BarcodeFileForReading), _
                         (.FolderAlleEinstellungen & NameInidatei))
                '''AppSettings -> StartBarcodeReadingByHand
                IniWrite("AppSettings", "StartBarcodeReadingByHand", _
                         CStr(.StartBarcodeReadingByHand), _
                         (.FolderAlleEinstellungen & NameInidatei))

                '''AppSettings -> ReadBarcodeFromFile
                IniWrite("AppSettings", "ReadBarcodeFromFile", _
                         CStr(.ReadBarcodeFromFile), _
                         (.FolderAlleEinstellungen & NameInidatei))
                '''AppSettings -> AnzahlDerZeilenDieBeimVarieblenInsProgrammSchreibenDurchsuchtWerdenObExistieren
                IniWrite("AppSettings", "AnzahlDerZeilenDieBeimVarieblenInsProgrammSchreibenDurchsuchtWerdenObExistieren", _
                         .AnzahlDerZeilenDieBeimVarieblenInsProgrammSchreibenDurchsuchtWerdenObExistieren, _
                         (.FolderAlleEinstellungen & NameInidatei))

                '''AppSettings -> PCDMIS_AutoStart
                IniWrite("AppSettings", "PCDMIS_AutoStart", _
                         CStr(.PCDMIS_AutoStart), _
                         (.FolderAlleEinstellungen & NameInidatei))
                '''AppSettings -> PCDMIS_Unsichtbar
                IniWrite("AppSettings", "PCDMIS_Unsichtbar", _
                         CStr(.PCDMIS_Unsichtbar), _
                         (.FolderAlleEinstellungen & NameInidatei))
                '''AppSettings -> BarCodeImmerWaehlbar
                IniWrite("AppSettings", "BarCodeImmerWaehlbar", _
                         CStr(.BarCodeImmerWaehlbar), _
                         (.FolderAlleEinstellungen & NameInidatei))
                '''AppSettings -> AnzeigeDauerBarcodeStart
                IniWrite("AppSettings", "AnzeigeDauerBarcodeStart", _
                         CStr(.AnzeigeDauerBarcodeStart), _
                         (.FolderAlleEinstellungen & NameInidatei))
                '''AppSettings -> BildBeiBCAnzeigen
                IniWrite("AppSettings", "BildBeiBCAnzeigen", _
                         CStr(.BildBeiBCAnzeigen), _
                         (.FolderAlleEinstellungen & NameInidatei))
                '''AppSettings -> LogDateiSchreiben
                IniWrite("AppSettings", "LogDateiSchreiben", _
                         CStr(.LogDateiSchreiben), _
                         (.FolderAlleEinstellungen & NameInidatei))

                '''AppSettings -> ProgrammAuswahlSperren
                IniWrite("AppSettings", "MehrfaherLaufGesperrt", _
                         CStr(.ProgrammAuswahlSperren), _
                         (.FolderAlleEinstellungen & NameInidatei))

                '''AppSettings -> BestaetigungBeiPPStartMitBCOhneBestaetigungEinfachlauf
                IniWrite("AppSettings", "BestaetigungBeiPPStartMitBCOhneBestaetigungEinfachlauf", _
                         CStr(.BestaetigungBeiPPStartMitBCOhneBestaetigungEinfachlauf), _
                         (.FolderAlleEinstellungen & NameInidatei))
                '''AppSettings -> BestaetigungBeiPPStartMitBCOhneBestaetigung
                IniWrite("AppSettings", "BestaetigungBeiPPStartMitBCOhneBestaetigung", _
                         CStr(.BestaetigungBeiPPStartMitBCOhneBestaetigungMehrfachlauf), _
                         (.FolderAlleEinstellungen & NameInidatei))
                '''AppSettings -> BestaetigungBeiPPStartMitBCOhneBestaetigungPalettenlauf
                IniWrite("AppSettings", "BestaetigungBeiPPStartMitBCOhneBestaetigungPalettenlauf", _
                         CStr(.BestaetigungBeiPPStartMitBCOhneBestaetigungPalettenlauf), _
                         (.FolderAlleEinstellungen & NameInidatei))

                '''AppSettings -> BestaetigungBeiPPStartManuellOhneBestaetigungEinfachlauf
                IniWrite("AppSettings", "BestaetigungBeiPPStartManuellOhneBestaetigungEinfachlauf", _
                         CStr(.BestaetigungBeiPPStartManuellOhneBestaetigungEinfachlauf), _
                         (.FolderAlleEinstellungen & NameInidatei))
                '''AppSettings -> BestaetigungBeiPPStartManuellOhneBestaetigungPalettenlauf
                IniWrite("AppSettings", "BestaetigungBeiPPStartManuellOhneBestaetigungPalettenlauf", _
                         CStr(.BestaetigungBeiPPStartManuellOhneBestaetigungPalettenlauf), _
                         (.FolderAlleEinstellungen & NameInidatei))

                '''AppSettings -> NachLadenVomProgrammZuVorrichtungWechseln
                IniWrite("AppSettings", "NachLadenVomProgrammZuVorrichtungWechseln", _
                         CStr(.NachLadenVomProgrammZuVorrichtungWechseln), _
                         (.FolderAlleEinstellungen & NameInidatei))
                '''AppSettings -> ZuletztVerwendeteVariablenwertFuerJedesProgrammVorschlagen
                IniWrite("AppSettings", "ZuletztVerwendeteVariablenwertFuerJedesProgrammVorschlagen", _
                         CStr(.ZuletztVerwendeteVariablenwertFuerJedesProgrammVorschlagen), _
                         (.FolderAlleEinstellungen & NameInidatei))
                '''AppSettings -> ProgrammAmEndeSchliessen
                IniWrite("AppSettings", "ProgrammAmEndeSchliessen", _
                         CStr(.ProgrammAmEndeSchliessen), _
                         (.FolderAlleEinstellungen & NameInidatei))


                '''AppSettings -> VariableCurRunImPPAktuallisieren
                IniWrite("AppSettings", "VariableCurRunImPPAktuallisieren", _
                         CStr(.VariableCurRunImPPAktuallisieren), _
                         (.FolderAlleEinstellungen & NameInidatei))

                '''AppSettings -> KommentarVariableAktuallisieren
                IniWrite("AppSettings", "KommentarVariableAktuallisieren", _
                         CStr(.KommentarVariableAktuallisieren), _
                         (.FolderAlleEinstellungen & NameInidatei))

                '''AppSettings -> APPImmerVorne
                IniWrite("AppSettings", "APPImmerVorne", _
                         CStr(.APPImmerVorne), _
                         (.FolderAlleEinstellungen & NameInidatei))
                '''AppSettings -> APP_Minimieren
                IniWrite("AppSettings", "APP_Minimieren", _
                         CStr(.APP_Minimieren), _
                         (.FolderAlleEinstellungen & NameInidatei))
                '''AppSettings -> AufBarCodeFokusSetzen
                IniWrite("AppSettings", "AufBarCodeFokusSetzen", _
                         CStr(.AufBarCodeFokusSetzen), _
                         (.FolderAlleEinstellungen & NameInidatei))

                '''AppSettings -> FarbeInMessung
                IniWrite("AppSettings", "FarbeInMessung", _
                         .FarbeInMessung.ToArgb.ToString, _
                         (.FolderAlleEinstellungen & NameInidatei))

                '''AppSettings -> FarbeGemessenEinzell
                IniWrite("AppSettings", "FarbeGemessenEinzell", _
                         .FarbeGemessen_IOEinzell.ToArgb.ToString, _
                         (.FolderAlleEinstellungen & NameInidatei))

                '''AppSettings -> FarbeGemessen_NIOEinzell
                IniWrite("AppSettings", "FarbeGemessen_NIOEinzell", _
                         .FarbeGemessen_NIOEinzell.ToArgb.ToString, _
                         (.FolderAlleEinstellungen & NameInidatei))

                '''AppSettings -> FarbeGemessen_CritEinzel
                IniWrite("AppSettings", "FarbeGemessen_CritEinzel", _
                         .FarbeGemessen_CritEinzel.ToArgb.ToString, _
                         (.FolderAlleEinstellungen & NameInidatei))

                '''AppSettings -> FarbeGemessen
                IniWrite("AppSettings", "FarbeGemessen", _
                         .FarbeGemessen_IO.ToArgb.ToString, _
                         (.FolderAlleEinstellungen & NameInidatei))

                '''AppSettings -> FarbeGemessen_NIO
                IniWrite("AppSettings", "FarbeGemessen_NIO", _
                         .FarbeGemessen_NIO.ToArgb.ToString, _
                         (.FolderAlleEinstellungen & NameInidatei))

                '''AppSettings -> FarbeGemessen_Crit
                IniWrite("AppSettings", "FarbeGemessen_Crit", _
                         .FarbeGemessen_Crit.ToArgb.ToString, _
                         (.FolderAlleEinstellungen & NameInidatei))

                '''AppSettings -> FarbeMessen
                IniWrite("AppSettings", "FarbeMessen", _
                         .FarbeMessen.ToArgb.ToString, _
                         (.FolderAlleEinstellungen & NameInidatei))

                '''AppSettings -> FarbeNichtMessen
                IniWrite("AppSettings", "FarbeNichtMessen", _
                         .FarbeNichtMessen.ToArgb.ToString, _
                         (.FolderAlleEinstellungen & NameInidatei))

                '''AppSettings -> ProgrammkopieAnlegen
                IniWrite("AppSettings", "ProgrammkopieAnlegen", _
                         CStr(.ProgrammkopieAnlegen), _
                         (.FolderAlleEinstellungen & NameInidatei))

                '''AppSettings -> StartMitListeMehrfachlauf
                IniWrite("AppSettings", "StartMitListeMehrfachlauf", _
                         CStr(.StartMitListeMehrfachlauf), _
                         (.FolderAlleEinstellungen & NameInidatei))
                '''AppSettings -> StartMitListePalettenlauf
                IniWrite("AppSettings", "StartMitListePalettenlauf", _
                         CStr(.StartMitListePalettenlauf), _
                         (.FolderAlleEinstellungen & NameInidatei))
                '''AppSettings -> NachProgrammStartRemotePanelAktivieren 
                IniWrite("AppSettings", "NachProgrammStartRemotePanelAktivierenEinfachlauf", _
                         CStr(.NachProgrammStartRemotePanelAktivierenEinfachlauf), _
                         (.FolderAlleEinstellungen & NameInidatei))
                ' The remote-panel flag is stored once per run mode. The three keys differ only in
                ' their suffix, Einfachlauf, Mehrfachlauf or Palettenlauf, and each property
                ' carries the same suffix, so key and property are paired by name. The block
                ' comment above names only the shared stem, not any one key.
                IniWrite("AppSettings", "NachProgrammStartRemotePanelAktivierenMehrfachlauf", _
                         CStr(.NachProgrammStartRemotePanelAktivierenMehrfachlauf), _
                         (.FolderAlleEinstellungen & NameInidatei))
                ' Not every key matches its property this closely. In this method,
                ' ProgrammAuswahlSperren is stored as MehrfaherLaufGesperrt, and
                ' BestaetigungBeiPPStartMitBCOhneBestaetigungMehrfachlauf goes under the key
                ' without the Mehrfachlauf suffix. FarbeGemessen_IOEinzell is stored as
                ' FarbeGemessenEinzell, FarbeGemessen_IO as FarbeGemessen, and ShowClampingNumber
                ' sits under a block comment naming ClampingNumber. If either a property or a key
                ' is renamed, the reading side has to keep using the same string.
                IniWrite("AppSettings", "NachProgrammStartRemotePanelAktivierenPalettenlauf", _
                         CStr(.NachProgrammStartRemotePanelAktivierenPalettenlauf), _
                         (.FolderAlleEinstellungen & NameInidatei))

                '''AppSettings -> LetzteVariablenAutomatischUebernehmen
                IniWrite("AppSettings", "LetzteVariablenAutomatischUebernehmen", _
                         CStr(.LetzteVariablenAutomatischUebernehmen), _
                         (.FolderAlleEinstellungen & NameInidatei))

                '''AppSettings -> Name_1
                IniWrite("AppSettings", "Name_1", _
                         CStr(.Name_1), _
                         (.FolderAlleEinstellungen & NameInidatei))
                '''AppSettings -> Name_2
                IniWrite("AppSettings", "Name_2", _
                         CStr(.Name_2), _
                         (.FolderAlleEinstellungen & NameInidatei))
                '''AppSettings -> Name_3
                IniWrite("AppSettings", "Name_3", _
                         CStr(.Name_3), _
                         (.FolderAlleEinstellungen & NameInidatei))
                '''AppSettings -> Name_4
                IniWrite("AppSettings", "Name_4", _
                         CStr(.Name_4), _
                         (.FolderAlleEinstellungen & NameInidatei))

                '''AppSettings -> ProgrammkopiePfadGesetzt
                IniWrite("AppSettings", "ProgrammkopiePfadGesetzt", _
                         CStr(.ProgrammkopiePfadGesetzt), _
                         (.FolderAlleEinstellungen & NameInidatei))
                '''AppSettings -> ProgrammkopiePfad
                IniWrite("AppSettings", "ProgrammkopiePfad", _
                         CStr(.ProgrammkopiePfad), _
                         (.FolderAlleEinstellungen & NameInidatei))

                '''AppSettings -> VerzoegerungsZeitBeimBCStart 
                IniWrite("AppSettings", "VerzoegerungsZeitBeimBCStart", _
                         CStr(.VerzoegerungsZeitBeimBCStart), _
                         (.FolderAlleEinstellungen & NameInidatei))

                '''AppSettings -> UebergebenImEinzelllauf
                IniWrite("AppSettings", "UebergebenImEinzelllauf", _
                         CStr(.UebergebenImEinzelllauf), _
                         (.FolderAlleEinstellungen & NameInidatei))

                '''AppSettings -> UebergebenImMehrfachlauf
                IniWrite("AppSettings", "UebergebenImMehrfachlauf", _
                         CStr(.UebergebenImMehrfachlauf), _
                         (.FolderAlleEinstellungen & NameInidatei))

                '''AppSettings -> UebergebenImPalettenlauf
                IniWrite("AppSettings", "UebergebenImPalettenlauf", _
                         CStr(.UebergebenImPalettenlauf), _
                         (.FolderAlleEinstellungen & NameInidatei))

                '''AppSettings -> LoadDefaultValuesPallet
                IniWrite("AppSettings", "LoadDefaultValuesPallet", _
                         CStr(.LoadDefaultValuesPallet), _
                         (.FolderAlleEinstellungen & NameInidatei))

                '''AppSettings -> KurzberichtAnzeigen
                IniWrite("AppSettings", "KurzberichtAnzeigen", _
                         CStr(.KurzberichtAnzeigen), _
                         (.FolderAlleEinstellungen & NameInidatei))

                '''AppSettings -> ProgrammMitDoppelklickStarten
                IniWrite("AppSettings", "ProgrammMitDoppelklickStarten", _
                         CStr(.ProgrammMitDoppelklickStarten), _
                         (.FolderAlleEinstellungen & NameInidatei))

                '''AppSettings -> BarcodeNichtSplitten
                IniWrite("AppSettings", "BarcodeNichtSplitten", _
                         CStr(.BarcodeNichtSplitten), _
                         (.FolderAlleEinstellungen & NameInidatei))

                '''AppSettings -> StartProgrammNameEinfachlauf
                IniWrite("AppSettings", "StartProgrammNameEinfachlauf", _
                         CStr(.StartProgrammNameEinfachlauf), _
                         (.FolderAlleEinstellungen & NameInidatei))
                '''AppSettings -> NachEinscannenImmerEinProgrammStartenEinfachlauf
                IniWrite("AppSettings", "NachEinscannenImmerEinProgrammStartenEinfachlauf", CStr(.NachEinscannenImmerEinProgrammStartenEinfachlauf), _
                         (.FolderAlleEinstellungen & NameInidatei))


                '''AppSettings -> StartProgrammNamePalettenlauf
                IniWrite("AppSettings", "StartProgrammNamePalettenlauf", _
                         CStr(.StartProgrammNamePalettenlauf), _
                         (.FolderAlleEinstellungen & NameInidatei))
                '''AppSettings -> NachEinscannenImmerEinProgrammStartenPalettenlauf
                IniWrite("AppSettings", "NachEinscannenImmerEinProgrammStartenPalettenlauf", CStr(.NachEinscannenImmerEinProgrammStartenPalettenlauf), _
                         (.FolderAlleEinstellungen & NameInidatei))

                '''AppSettings -> ParameterEingabemoeglichkeitBeiPalettenlaufSperren
                IniWrite("AppSettings", "ParameterEingabemoeglichkeitBeiPalettenlaufSperren", CStr(.ParameterEingabemoeglichkeitBeiPalettenlaufSperren), _
                         (.FolderAlleEinstellungen & NameInidatei))

                '''AppSettings -> ClampingNumber
                IniWrite("AppSettings", "ShowClampingNumber", CStr(.ShowClampingNumber), _
                         (.FolderAlleEinstellungen & NameInidatei))

                '''AppSettings -> ClampingNumSize
                If (IniRead("AppSettings", "ClampingNumSize", "", (.FolderAlleEinstellungen & NameInidatei)) = "") Then
                    ' ClampingNumSize is the only key that is read before it is written, and no
                    ' APPSetting member feeds it. The literal 52 is stored only when IniRead
                    ' returns an empty string for the key. A non-empty value already in the file
                    ' is never overwritten here, whether an earlier save wrote it or someone
                    ' edited the file. Example: on the first save IniRead gives "", so "52" is
                    ' written. On the next save IniRead gives "52", the condition is False, and
                    ' nothing is written.
                    IniWrite("AppSettings", "ClampingNumSize", CStr(52), _
                             (.FolderAlleEinstellungen & NameInidatei))
                End If

                '''AppSettings -> OriginAfterAbortMulti
                IniWrite("AppSettings", "OriginAfterAbortMulti", CStr(.OriginAfterAbortMulti), _
                         (.FolderAlleEinstellungen & NameInidatei))

                '''AppSettings -> OriginAfterAbortPallet
                IniWrite("AppSettings", "OriginAfterAbortPallet", CStr(.OriginAfterAbortPallet), _
                         (.FolderAlleEinstellungen & NameInidatei))

                '''AppSettings -> AbortOptionsMulti.Restart
                IniWrite("AppSettings", "AbortOptionsMulti.Restart", .AbortOptionsMulti.Restart, _
                         (.FolderAlleEinstellungen & NameInidatei))

                '''AppSettings -> AbortOptionsMulti.NextMR
                IniWrite("AppSettings", "AbortOptionsMulti.NextMR", .AbortOptionsMulti.NextMR, _
                         (.FolderAlleEinstellungen & NameInidatei))

                '''AppSettings -> AbortOptionsMulti.Abort
                IniWrite("AppSettings", "AbortOptionsMulti.Abort", .AbortOptionsMulti.Abort, _
                         (.FolderAlleEinstellungen & NameInidatei))


                '''AppSettings -> AbortOptionsPallet.Restart
                IniWrite("AppSettings", "AbortOptionsPallet.Restart", .AbortOptionsPallet.Restart, _
                         (.FolderAlleEinstellungen & NameInidatei))

                '''AppSettings -> AbortOptionsPallet.NextMR
                IniWrite("AppSettings", "AbortOptionsPallet.NextMR", .AbortOptionsPallet.NextMR, _
                         (.FolderAlleEinstellungen & NameInidatei))

                '''AppSettings -> AbortOptionsPallet.Abort
                IniWrite("AppSettings", "AbortOptionsPallet.Abort", .AbortOptionsPallet.Abort, _
                         (.FolderAlleEinstellungen & NameInidatei))


                '''AppSettings -> Ignore PCD Message
                '''AppSettings -> Ignore_Message MoveWristPallet 
                IniWrite("AppSettings", "IgnoreMsgMoveWristPallet", .IgnorePcdMsg.MoveWristPallet, _
                         (.FolderAlleEinstellungen & NameInidatei))
                '''AppSettings -> BarCodeStatus.ActivateLastStatus
                IniWrite("AppSettings", "BarCodeStatus.ActivateLastStatus", .BarCodeStatus.ActivateLastStatus, _
                         (.FolderAlleEinstellungen & NameInidatei))

                '''AppSettings -> BarCodeStatus.LastStatus
                IniWrite("AppSettings", "BarCodeStatus.LastStatus", .BarCodeStatus.LastStatus, _
                         (.FolderAlleEinstellungen & NameInidatei))

                '''AppSettings -> PfadBildEinzelllauf
                IniWrite("AppSettings", "PfadBildEinzelllauf", PfadBildEinzelllauf, _
                         (.FolderAlleEinstellungen & NameInidatei))


                '------------------------------------------------------------------------------------------------------------------------------------------
                '''AppSettings -> UseAddOns.UseAddOnStartOfOperatorInterface
                IniWrite("AppSettings", "UseAddOns.UseAddOnStartOfOperatorInterface", .UseAddOns.UseAddOnStartOfOperatorInterface.Use, _
                         (.FolderAlleEinstellungen & NameInidatei))
                '''AppSettings -> UseAddOns.UseAddOnBeforeProgramStart
                IniWrite("AppSettings", "UseAddOns.UseAddOnBeforeProgramStart", .UseAddOns.UseAddOnBeforeProgramStart.Use, _
                         (.FolderAlleEinstellungen & NameInidatei))

                '''AppSettings -> UseAddOns.UseAddOnBeforeProgramClose
                IniWrite("AppSettings", "UseAddOns.UseAddOnBeforeProgramClose", .UseAddOns.UseAddOnBeforeProgramClose.Use, _
                         (.FolderAlleEinstellungen & NameInidatei))

                '''AppSettings -> UseAddOns.UseAddOnIfProgramClosed
                IniWrite("AppSettings", "UseAddOns.UseAddOnIfProgramClosed", .UseAddOns.UseAddOnIfProgramClosed.Use, _
                         (.FolderAlleEinstellungen & NameInidatei))

                '''AppSettings -> UseAddOns.UseAddOnAfterReceivedDataFromBarCodeReader
                IniWrite("AppSettings", "UseAddOns.UseAddOnAfterReceivedDataFromBarCodeReader", .UseAddOns.UseAddOnAfterReceivedDataFromBarCodeReader.Use, _
                         (.FolderAlleEinstellungen & NameInidatei))
                '''AppSettings -> UseAddOns.UseAddOnAfterReceivedDataFromBarCodeReaderForTextBox
                IniWrite("AppSettings", "UseAddOns.UseAddOnAfterReceivedDataFromBarCodeReaderForTextBox", .UseAddOns.UseAddOnAfterReceivedDataFromBarCodeReaderForTextBox.Use, _
                         (.FolderAlleEinstellungen & NameInidatei))

                '''AppSettings -> UseAddOns.UseAddOnAfterCreatingFileForSettingsByPalletRun
                IniWrite("AppSettings", "UseAddOns.UseAddOnAfterCreatingFileForSettingsByPalletRun", .UseAddOns.UseAddOnAfterCreatingFileForSettingsByPalletRun.Use, _
                         (.FolderAlleEinstellungen & NameInidatei))

                '''AppSettings -> UseAddOns.UseAddOnAfterPartProgramWasOpen
                IniWrite("AppSettings", "UseAddOns.UseAddOnAfterPartProgramWasOpen", .UseAddOns.UseAddOnAfterPartProgramWasOpen.Use, _
                         (.FolderAlleEinstellungen & NameInidatei))

                '''AppSettings -> UseAddOns.UseAddOnAfterClosingOfPictureForm
                IniWrite("AppSettings", "UseAddOns.UseAddOnAfterClosingOfPictureForm", .UseAddOns.UseAddOnAfterClosingOfPictureForm.Use, _
                         (.FolderAlleEinstellungen & NameInidatei))

                '------------------------------------------------------------------------------------------------------------------------------------------
                '''AppSettings -> UseAddOns.UseAddOnStartOfOperatorInterface.ListOfUsedMethod
                IniWrite("AppSettings", "UseAddOns.UseAddOnStartOfOperatorInterface.ListOfUsedMethod", _
                         .UseAddOns.UseAddOnStartOfOperatorInterface.ListOfUsedMethod, _
                         .FolderAlleEinstellungen & NameInidatei)

                '''AppSettings -> UseAddOns.UseAddOnBeforeProgramStart.ListOfUsedMethod
                IniWrite("AppSettings", "UseAddOns.UseAddOnBeforeProgramStart.ListOfUsedMethod", _
                         .UseAddOns.UseAddOnBeforeProgramStart.ListOfUsedMethod, _
                         .FolderAlleEinstellungen & NameInidatei)

                '''AppSettings -> UseAddOns.UseAddOnBeforeProgramClose.ListOfUsedMethod
                IniWrite("AppSettings", "UseAddOns.UseAddOnBeforeProgramClose.ListOfUsedMethod", _
                         .UseAddOns.UseAddOnBeforeProgramClose.ListOfUsedMethod, _
                         .FolderAlleEinstellungen & NameInidatei)

                '''AppSettings -> UseAddOns.UseAddOnIfProgramClosed.ListOfUsedMethod
                IniWrite("AppSettings", "UseAddOns.UseAddOnIfProgramClosed.ListOfUsedMethod", _
                         .UseAddOns.UseAddOnIfProgramClosed.ListOfUsedMethod, _
                         .FolderAlleEinstellungen & NameInidatei)

                '''AppSettings -> UseAddOns.UseAddOnAfterReceivedDataFromBarCodeReader.ListOfUsedMethod
                IniWrite("AppSettings", "UseAddOns.UseAddOnAfterReceivedDataFromBarCodeReader.ListOfUsedMethod", _
                         .UseAddOns.UseAddOnAfterReceivedDataFromBarCodeReader.ListOfUsedMethod, _
                         .FolderAlleEinstellungen & NameInidatei)

                '''AppSettings -> UseAddOns.UseAddOnAfterReceivedDataFromBarCodeReaderForTextBox.ListOfUsedMethod
                IniWrite("AppSettings", "UseAddOns.UseAddOnAfterReceivedDataFromBarCodeReaderForTextBox.ListOfUsedMethod", _
                         .UseAddOns.UseAddOnAfterReceivedDataFromBarCodeReaderForTextBox.ListOfUsedMethod, _
                         .FolderAlleEinstellungen & NameInidatei)


                '''AppSettings -> UseAddOns.UseAddOnAfterCreatingFileForSettingsByPalletRun.ListOfUsedMethod
                IniWrite("AppSettings", "UseAddOns.UseAddOnAfterCreatingFileForSettingsByPalletRun.ListOfUsedMethod", _
                         .UseAddOns.UseAddOnAfterCreatingFileForSettingsByPalletRun.ListOfUsedMethod, _
                         .FolderAlleEinstellungen & NameInidatei)


                '''AppSettings -> UseAddOns.UseAddOnAfterPartProgramWasOpen.ListOfUsedMethod
                IniWrite("AppSettings", "UseAddOns.UseAddOnAfterPartProgramWasOpen.ListOfUsedMethod", _
                         .UseAddOns.UseAddOnAfterPartProgramWasOpen.ListOfUsedMethod, _
                         .FolderAlleEinstellungen & NameInidatei)

                '''AppSettings -> UseAddOns.UseAddOnAfterClosingOfPictureForm.ListOfUsedMethod
                IniWrite("AppSettings", "UseAddOns.UseAddOnAfterClosingOfPictureForm.ListOfUsedMethod", _
                         .UseAddOns.UseAddOnAfterClosingOfPictureForm.ListOfUsedMethod, _
                         .FolderAlleEinstellungen & NameInidatei)

                '''------------------------------------------------------------------------------------------------------------------------------------------
                With BarcodeSplitParameter
                    '''BarcodeSplitParameter -> MusterType
                    IniWrite("AppSettings", "BarcodeSplitParameter.MusterType", _
                             .MusterType, _
                             (APPSetting.FolderAlleEinstellungen & NameInidatei))
                    '''BarcodeSplitParameter -> TrennString
                    IniWrite("AppSettings", "BarcodeSplitParameter.TrennString", _
                             .TrennString, _
                             (APPSetting.FolderAlleEinstellungen & NameInidatei))
                    '''BarcodeSplitParameter -> VariablenAnzahl
                    IniWrite("AppSettings", "BarcodeSplitParameter.VariablenAnzahl", _
                             .VariablenAnzahl, _
                             (APPSetting.FolderAlleEinstellungen & NameInidatei))

                    '''BarcodeSplitParameter -> VariablenIDs -> Alle Einträge Durchlaufen
                    For Zeile As Integer = 0 To (.VariablenAnzahl - 1)
                        'Nur wenn ein Wert in VariablenIDs(Zeile) vorhanden ist, diesen schreiben, ansonsten eventuell vorher noch gespeicherte Werte löschen.
                        Select Case Not IsNothing(.VariablenIDs(Zeile))
                            ' The four loops below all run Zeile from 0 to VariablenAnzahl - 1.
                            ' With VariablenAnzahl = 0 the range is 0 to -1, so no per-variable
                            ' keys are written. Each array (VariablenIDs, VariablenNummern,
                            ' AbschnittsLaenge, AbschnittStart) must have at least VariablenAnzahl
                            ' elements. A shorter array throws IndexOutOfRangeException, which
                            ' ends the save in the Catch and leaves the following arrays
                            ' unwritten. Select Case on a Boolean with Case True and Case False
                            ' works like If/Else here.
                            Case True
                                ' The key is the prefix plus the zero-based loop index. For
                                ' example, VariablenAnzahl = 3 writes VariablenIDs_0,
                                ' VariablenIDs_1 and VariablenIDs_2. Inside the inner With
                                ' BarcodeSplitParameter the dot now refers to
                                ' BarcodeSplitParameter. That is why the file path is spelled out
                                ' as APPSetting.FolderAlleEinstellungen instead of
                                ' .FolderAlleEinstellungen.
                                IniWrite("AppSettings", ("BarcodeSplitParameter.VariablenIDs_" & CStr(Zeile)), .VariablenIDs(Zeile), (APPSetting.FolderAlleEinstellungen & NameInidatei))
                            ' A Nothing entry is not skipped. It takes the False branch, so the
                            ' key for this index is still written in the same pass.
                            Case False
                                ' An empty string replaces whatever an earlier save stored for
                                ' this index, so a reader finds "" for unset entries instead of an
                                ' old value. Only indices below VariablenAnzahl are written. If a
                                ' previous save used a larger count, keys with higher indices from
                                ' that save are not touched by this method.
                                IniWrite("AppSettings", ("BarcodeSplitParameter.VariablenIDs_" & CStr(Zeile)), "", (APPSetting.FolderAlleEinstellungen & NameInidatei))
                        End Select
                    Next

                    '''BarcodeSplitParameter -> VariablenNummern -> Alle Einträge Durchlaufen
                    For Zeile As Integer = 0 To (.VariablenAnzahl - 1)
                        'Nur wenn ein Wert in VariablenNummern(Zeile) vorhanden ist, diesen schreiben, ansonsten eventuell vorher noch gespeicherte Werte löschen.
                        Select Case Not IsNothing(.VariablenNummern(Zeile))
                            ' Same scheme as the VariablenIDs loop, with the prefix
                            ' VariablenNummern_. Index Zeile in this array belongs to the same
                            ' variable as index Zeile in the other three arrays, and the shared
                            ' suffix is what ties them together in the file.
                            Case True
                                ' For example, Zeile = 1 writes
                                ' BarcodeSplitParameter.VariablenNummern_1 with the value stored
                                ' at index 1. The value is passed without CStr, so its text form
                                ' is whatever IniWrite's parameter conversion produces.
                                IniWrite("AppSettings", ("BarcodeSplitParameter.VariablenNummern_" & CStr(Zeile)), .VariablenNummern(Zeile), (APPSetting.FolderAlleEinstellungen & NameInidatei))
                            ' A Nothing number is not left out of the file. It is written as an
                            ' empty value in the next line so that a stale number for this index
                            ' does not remain.
                            Case False
                                ' The empty string overwrites any earlier VariablenNummern entry
                                ' for this index. A reader that expects a number here has to
                                ' handle "" as the unset case.
                                IniWrite("AppSettings", ("BarcodeSplitParameter.VariablenNummern_" & CStr(Zeile)), "", (APPSetting.FolderAlleEinstellungen & NameInidatei))
                        End Select
                    Next

                    '''BarcodeSplitParameter -> AbschnittsLaenge -> Alle Einträge Durchlaufen
                    For Zeile As Integer = 0 To (.VariablenAnzahl - 1)
                        'Nur wenn ein Wert in AbschnittsLaenge(Zeile) vorhanden ist, diesen schreiben, ansonsten eventuell vorher noch gespeicherte Werte löschen.
                        Select Case Not IsNothing(.AbschnittsLaenge(Zeile))
                            ' AbschnittsLaenge is checked with IsNothing like the other arrays.
                            ' IsNothing is only True for a Nothing reference. If the array holds a
                            ' value type such as Integer, an element is never Nothing, so the True
                            ' branch is always taken and a zero length is written as its text
                            ' form.
                            Case True
                                ' Key example: Zeile = 0 gives
                                ' BarcodeSplitParameter.AbschnittsLaenge_0. The loop bound comes
                                ' from VariablenAnzahl, not from this array's own length, so the
                                ' count written is the same as for the other three arrays.
                                IniWrite("AppSettings", ("BarcodeSplitParameter.AbschnittsLaenge_" & CStr(Zeile)), .AbschnittsLaenge(Zeile), (APPSetting.FolderAlleEinstellungen & NameInidatei))
                            ' This branch is only taken for an element that is Nothing. It clears
                            ' the stored length for this index rather than keeping a value from an
                            ' earlier save.
                            Case False
                                ' Writing "" keeps the four per-index key families the same size.
                                ' Each index from 0 to VariablenAnzahl - 1 gets an
                                ' AbschnittsLaenge key even when it has no value.
                                IniWrite("AppSettings", ("BarcodeSplitParameter.AbschnittsLaenge_" & CStr(Zeile)), "", (APPSetting.FolderAlleEinstellungen & NameInidatei))
                        End Select
                    Next

                    '''BarcodeSplitParameter -> AbschnittStart -> Alle Einträge Durchlaufen
                    For Zeile As Integer = 0 To (.VariablenAnzahl - 1)
                        'Nur wenn ein Wert in AbschnittStart(Zeile) vorhanden ist, diesen schreiben, ansonsten eventuell vorher noch gespeicherte Werte löschen.
                        Select Case Not IsNothing(.AbschnittStart(Zeile))
                            ' AbschnittStart is the last array written in the save. An exception
                            ' here, for example from an array shorter than VariablenAnzahl, stops
                            ' only the remaining AbschnittStart keys, because every other key is
                            ' already in the file.
                            Case True
                                ' Key example: VariablenAnzahl = 2 writes AbschnittStart_0 and
                                ' AbschnittStart_1 with the values at indices 0 and 1. Together
                                ' with the AbschnittsLaenge keys of the same index, these hold the
                                ' per-variable values stored with BarcodeSplitParameter.
                                IniWrite("AppSettings", ("BarcodeSplitParameter.AbschnittStart_" & CStr(Zeile)), .AbschnittStart(Zeile), (APPSetting.FolderAlleEinstellungen & NameInidatei))
                            ' As in the other loops, a Nothing element still gets a key, so the
                            ' set of AbschnittStart keys always runs from 0 to VariablenAnzahl - 1
                            ' without a gap.
                            Case False
                                ' The empty string replaces an older start value for this index.
                                ' That is the only way this method removes a per-variable value,
                                ' because it never deletes keys.
                                IniWrite("AppSettings", ("BarcodeSplitParameter.AbschnittStart_" & CStr(Zeile)), "", (APPSetting.FolderAlleEinstellungen & NameInidatei))
                        End Select
                    Next
                End With
            End With


        Catch ex As Exception
            ' Only ex.StackTrace is passed on, not ex.Message or the exception type. Both flags
            ' are passed as True. The Sub then returns normally, so the caller gets no signal that
            ' the save stopped early, and the keys written before the failure stay in the file.
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try

    End Sub
#End Region


#End Region

End Module
