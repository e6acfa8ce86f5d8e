' Loads the application's settings from the "AppSettings" section of the INI file at
' APPSetting.FolderAlleEinstellungen & NameInidatei into the global APPSetting structure, the
' PfadBildEinzelllauf variable and the BarcodeSplitParameter structure. Each value comes from one
' IniRead call given the section, a key, a fallback value and that path. The result is then
' assigned to a typed field through Visual Basic's implicit conversion. A single Try covers the
' whole load, so the first failing read or conversion ends it: fields assigned before the failure
' hold the new values and every later field keeps whatever it held before.
Imports System.Runtime.InteropServices

Partial Module mdlRegAustausch

#Region "Einstellungen aus Datei in Globale Variable einlesen (APP)"
    ''' <summary>
    ''' Fills the settings one key at a time in source order. The order matters only for failures,
    ''' because an exception stops the load at that key. Several keys differ from their field names
    ''' (for example WarningLimit, FarbeGemessen, MehrfaherLaufGesperrt and
    ''' IgnoreMsgMoveWristPallet), so code that writes this file must use the key strings shown
    ''' here, not the field names.
    ''' </summary>
    Sub APP_Ini_Lesen_WennEinstellungenGlobalSpeichern()
        Try
            With APPSetting
                ' The literal passed before the path is the fallback handed to IniRead. Here a
                ' file without this key yields 2 for ProgrammeFilternNach.
                .ProgrammeFilternNach = IniRead("AppSettings", "ProgrammeFilternNach", 2, APPSetting.FolderAlleEinstellungen & NameInidatei)
                ' The four GeladeneListe entries fall back to Nothing rather than an empty string,
                ' so code reading these fields must allow for a null list name.
                .GeladeneListe.Einzellauf = IniRead("AppSettings", "GeladeneListe.Einzellauf", Nothing, APPSetting.FolderAlleEinstellungen & NameInidatei)
                .GeladeneListe.Mehrfachlauf.Liste = IniRead("AppSettings", "GeladeneListe.Mehrfachlauf.Liste", Nothing, APPSetting.FolderAlleEinstellungen & NameInidatei)
                .GeladeneListe.Mehrfachlauf.Messauftrag = IniRead("AppSettings", "GeladeneListe.Mehrfachlauf.Messauftrag", Nothing, APPSetting.FolderAlleEinstellungen & NameInidatei)
                .GeladeneListe.Palettenlauf = IniRead("AppSettings", "GeladeneListe.Palettenlauf", Nothing, APPSetting.FolderAlleEinstellungen & NameInidatei)
                .SaveCloseProgramOptionEverytime = IniRead("AppSettings", "SaveCloseProgramOptionEverytime", True, APPSetting.FolderAlleEinstellungen & NameInidatei)
                ' The fallback is built from the settings folder at run time, so a missing key
                ' points to BarcodeStartFile.txt inside the same folder as the INI file.
                .BarcodeFileForReading = IniRead("AppSettings", "BarcodeFileForReading", APPSetting.FolderAlleEinstellungen & "BarcodeStartFile.txt", APPSetting.FolderAlleEinstellungen & NameInidatei)
                .StartBarcodeReadingByHand = IniRead("AppSettings", "StartBarcodeReadingByHand", True, APPSetting.FolderAlleEinstellungen & NameInidatei)
                .ReadBarcodeFromFile = IniRead("AppSettings", "ReadBarcodeFromFile", False, APPSetting.FolderAlleEinstellungen & NameInidatei)
                .MessungMitLokalerProgrammKopie = .MessungMitLokalerProgrammKopie
                ' ShutDownCounter starts at 0 and WaitTimeOnStartPCDMIS at 5 when the keys are
                ' absent. Both must convert to the fields' numeric types, or the Catch ends the
                ' load here.
                .ShutDownCounter = IniRead("AppSettings", "ShutDownCounter", 0, APPSetting.FolderAlleEinstellungen & NameInidatei)
                .WaitTimeOnStartPCDMIS = IniRead("AppSettings", "WaitTimeOnStartPCDMIS", 5, APPSetting.FolderAlleEinstellungen & NameInidatei)
                ' The key is WarningLimit, not WarnGrenze. Its fallback is an empty string, which
                ' must convert to whatever type WarnGrenze has.
                .WarnGrenze = IniRead("AppSettings", "WarningLimit", "", APPSetting.FolderAlleEinstellungen & NameInidatei)
                ' Falls back to 10 when the key is missing.
                .AnzahlDerZeilenDieBeimVarieblenInsProgrammSchreibenDurchsuchtWerdenObExistieren = IniRead("AppSettings", "AnzahlDerZeilenDieBeimVarieblenInsProgrammSchreibenDurchsuchtWerdenObExistieren", 10, APPSetting.FolderAlleEinstellungen & NameInidatei)
                .PCDMIS_AutoStart = IniRead("AppSettings", "PCDMIS_AutoStart", False, APPSetting.FolderAlleEinstellungen & NameInidatei)
                .PCDMIS_Unsichtbar = IniRead("AppSettings", "PCDMIS_Unsichtbar", False, APPSetting.FolderAlleEinstellungen & NameInidatei)
                .BarCodeImmerWaehlbar = IniRead("AppSettings", "BarCodeImmerWaehlbar", True, APPSetting.FolderAlleEinstellungen & NameInidatei)
                .AnzeigeDauerBarcodeStart = IniRead("AppSettings", "AnzeigeDauerBarcodeStart", 1, APPSetting.FolderAlleEinstellungen & NameInidatei)
                .BildBeiBCAnzeigen = IniRead("AppSettings", "BildBeiBCAnzeigen", True, APPSetting.FolderAlleEinstellungen & NameInidatei)
                .LogDateiSchreiben = IniRead("AppSettings", "LogDateiSchreiben", False, APPSetting.FolderAlleEinstellungen & NameInidatei)
                .APPImmerVorne = IniRead("AppSettings", "APPImmerVorne", False, APPSetting.FolderAlleEinstellungen & NameInidatei)
                .APP_Minimieren = IniRead("AppSettings", "APP_Minimieren", False, APPSetting.FolderAlleEinstellungen & NameInidatei)
                .AufBarCodeFokusSetzen = IniRead("AppSettings", "AufBarCodeFokusSetzen", False, APPSetting.FolderAlleEinstellungen & NameInidatei)
                ' Colors are stored as the decimal text of a signed 32-bit ARGB value, and
                ' FromArgb turns that back into a Color. Orange, for example, is 0xFFFFA500, which
                ' is stored as -23296 because the alpha byte sets the sign bit. A stored value
                ' that does not convert to Integer raises an exception and stops the load.
                .FarbeInMessung = System.Drawing.Color.FromArgb(IniRead("AppSettings", "FarbeInMessung", System.Drawing.Color.Orange.ToArgb.ToString, APPSetting.FolderAlleEinstellungen & NameInidatei))
                ' The in-spec (IO) color for the general view is read from the key FarbeGemessen,
                ' without the _IO suffix that the field name carries.
                .FarbeGemessen_IO = System.Drawing.Color.FromArgb(IniRead("AppSettings", "FarbeGemessen", System.Drawing.Color.GreenYellow.ToArgb.ToString, APPSetting.FolderAlleEinstellungen & NameInidatei))
                .FarbeGemessen_NIO = System.Drawing.Color.FromArgb(IniRead("AppSettings", "FarbeGemessen_NIO", System.Drawing.Color.Red.ToArgb.ToString, APPSetting.FolderAlleEinstellungen & NameInidatei))
                .FarbeGemessen_Crit = System.Drawing.Color.FromArgb(IniRead("AppSettings", "FarbeGemessen_Crit", System.Drawing.Color.Yellow.ToArgb.ToString, APPSetting.FolderAlleEinstellungen & NameInidatei))
                ' The key is FarbeGemessenEinzell, again without the _IO part of the field name.
                .FarbeGemessen_IOEinzell = System.Drawing.Color.FromArgb(IniRead("AppSettings", "FarbeGemessenEinzell", System.Drawing.Color.GreenYellow.ToArgb.ToString, APPSetting.FolderAlleEinstellungen & NameInidatei))
                .FarbeGemessen_NIOEinzell = System.Drawing.Color.FromArgb(IniRead("AppSettings", "FarbeGemessen_NIOEinzell", System.Drawing.Color.Red.ToArgb.ToString, APPSetting.FolderAlleEinstellungen & NameInidatei))
                .FarbeGemessen_CritEinzel = System.Drawing.Color.FromArgb(IniRead("AppSettings", "FarbeGemessen_CritEinzel", System.Drawing.Color.Yellow.ToArgb.ToString, APPSetting.FolderAlleEinstellungen & NameInidatei))

                ' The measure and do-not-measure colors fall back to YellowGreen and Red.
                .FarbeMessen = System.Drawing.Color.FromArgb(IniRead("AppSettings", "FarbeMessen", System.Drawing.Color.YellowGreen.ToArgb.ToString, APPSetting.FolderAlleEinstellungen & NameInidatei))
                .FarbeNichtMessen = System.Drawing.Color.FromArgb(IniRead("AppSettings", "FarbeNichtMessen", System.Drawing.Color.Red.ToArgb.ToString, APPSetting.FolderAlleEinstellungen & NameInidatei))
                ' When SettingsMovedToPublic is set, two specific stored colors are swapped for
                ' newer ones: a DarkGreen FarbeMessen becomes Turquoise, and a Yellow
                ' FarbeInMessung becomes Orange. Any other stored color passes through unchanged.
                If SettingsMovedToPublic Then
                    ' Both sides of the test go through FromArgb because Color equality also
                    ' compares named-color state. A value rebuilt from an integer never equals
                    ' Color.DarkGreen itself, even with the same ARGB, but it does equal
                    ' FromArgb(DarkGreen.ToArgb).
                    If .FarbeMessen = System.Drawing.Color.FromArgb(System.Drawing.Color.DarkGreen.ToArgb.ToString) Then .FarbeMessen = System.Drawing.Color.FromArgb(System.Drawing.Color.Turquoise.ToArgb.ToString)
                    If .FarbeInMessung = System.Drawing.Color.FromArgb(System.Drawing.Color.Yellow.ToArgb.ToString) Then .FarbeInMessung = System.Drawing.Color.FromArgb(System.Drawing.Color.Orange.ToArgb.ToString)
                End If

                ' From here on most entries are Boolean switches per run mode (single, multiple
                ' and pallet run), each with its own fallback of True or False.
                .ProgrammkopieAnlegen = IniRead("AppSettings", "ProgrammkopieAnlegen", False, APPSetting.FolderAlleEinstellungen & NameInidatei)
                .StartMitListeMehrfachlauf = IniRead("AppSettings", "StartMitListeMehrfachlauf", True, APPSetting.FolderAlleEinstellungen & NameInidatei)
                .StartMitListePalettenlauf = IniRead("AppSettings", "StartMitListePalettenlauf", True, APPSetting.FolderAlleEinstellungen & NameInidatei)
                .NachProgrammStartRemotePanelAktivierenEinfachlauf = IniRead("AppSettings", "NachProgrammStartRemotePanelAktivierenEinfachlauf", True, APPSetting.FolderAlleEinstellungen & NameInidatei)
                .NachProgrammStartRemotePanelAktivierenMehrfachlauf = IniRead("AppSettings", "NachProgrammStartRemotePanelAktivierenMehrfachlauf", True, APPSetting.FolderAlleEinstellungen & NameInidatei)
                .NachProgrammStartRemotePanelAktivierenPalettenlauf = IniRead("AppSettings", "NachProgrammStartRemotePanelAktivierenPalettenlauf", True, APPSetting.FolderAlleEinstellungen & NameInidatei)
                .LetzteVariablenAutomatischUebernehmen = IniRead("AppSettings", "LetzteVariablenAutomatischUebernehmen", False, APPSetting.FolderAlleEinstellungen & NameInidatei)
                ' Name_1 to Name_4 each fall back to 0 when the key is missing.
                .Name_1 = IniRead("AppSettings", "Name_1", 0, APPSetting.FolderAlleEinstellungen & NameInidatei)
                .Name_2 = IniRead("AppSettings", "Name_2", 0, APPSetting.FolderAlleEinstellungen & NameInidatei)
                .Name_3 = IniRead("AppSettings", "Name_3", 0, APPSetting.FolderAlleEinstellungen & NameInidatei)
                .Name_4 = IniRead("AppSettings", "Name_4", 0, APPSetting.FolderAlleEinstellungen & NameInidatei)
                .ProgrammkopiePfadGesetzt = IniRead("AppSettings", "ProgrammkopiePfadGesetzt", False, APPSetting.FolderAlleEinstellungen & NameInidatei)
                ' ProgrammkopiePfad falls back to an empty string and is read separately from the
                ' ProgrammkopiePfadGesetzt flag above it, which does not change what is read here.
                .ProgrammkopiePfad = IniRead("AppSettings", "ProgrammkopiePfad", "", APPSetting.FolderAlleEinstellungen & NameInidatei)
                .VerzoegerungsZeitBeimBCStart = IniRead("AppSettings", "VerzoegerungsZeitBeimBCStart", 1, APPSetting.FolderAlleEinstellungen & NameInidatei)
                .UebergebenImEinzelllauf = IniRead("AppSettings", "UebergebenImEinzelllauf", False, APPSetting.FolderAlleEinstellungen & NameInidatei)
                .UebergebenImMehrfachlauf = IniRead("AppSettings", "UebergebenImMehrfachlauf", False, APPSetting.FolderAlleEinstellungen & NameInidatei)
                .UebergebenImPalettenlauf = IniRead("AppSettings", "UebergebenImPalettenlauf", True, APPSetting.FolderAlleEinstellungen & NameInidatei)
                .LoadDefaultValuesPallet = IniRead("AppSettings", "LoadDefaultValuesPallet", False, APPSetting.FolderAlleEinstellungen & NameInidatei)
                .KurzberichtAnzeigen = IniRead("AppSettings", "KurzberichtAnzeigen", True, APPSetting.FolderAlleEinstellungen & NameInidatei)
                .ProgrammMitDoppelklickStarten = IniRead("AppSettings", "ProgrammMitDoppelklickStarten", False, APPSetting.FolderAlleEinstellungen & NameInidatei)
                .BarcodeNichtSplitten = IniRead("AppSettings", "BarcodeNichtSplitten", True, APPSetting.FolderAlleEinstellungen & NameInidatei)
                ' Start program names fall back to "..." for single and pallet run.
                .StartProgrammNameEinfachlauf = IniRead("AppSettings", "StartProgrammNameEinfachlauf", "...", APPSetting.FolderAlleEinstellungen & NameInidatei)
                .NachEinscannenImmerEinProgrammStartenEinfachlauf = IniRead("AppSettings", "NachEinscannenImmerEinProgrammStartenEinfachlauf", False, APPSetting.FolderAlleEinstellungen & NameInidatei)
                .StartProgrammNamePalettenlauf = IniRead("AppSettings", "StartProgrammNamePalettenlauf", "...", APPSetting.FolderAlleEinstellungen & NameInidatei)
                .NachEinscannenImmerEinProgrammStartenPalettenlauf = IniRead("AppSettings", "NachEinscannenImmerEinProgrammStartenPalettenlauf", False, APPSetting.FolderAlleEinstellungen & NameInidatei)
                .BestaetigungBeiPPStartMitBCOhneBestaetigungEinfachlauf = IniRead("AppSettings", "BestaetigungBeiPPStartMitBCOhneBestaetigungEinfachlauf", False, APPSetting.FolderAlleEinstellungen & NameInidatei)
                ' The field for multiple run is read from the key without the Mehrfachlauf suffix,
                ' unlike its single and pallet siblings.
                .BestaetigungBeiPPStartMitBCOhneBestaetigungMehrfachlauf = IniRead("AppSettings", "BestaetigungBeiPPStartMitBCOhneBestaetigung", False, APPSetting.FolderAlleEinstellungen & NameInidatei)
                .BestaetigungBeiPPStartMitBCOhneBestaetigungPalettenlauf = IniRead("AppSettings", "BestaetigungBeiPPStartMitBCOhneBestaetigungPalettenlauf", False, APPSetting.FolderAlleEinstellungen & NameInidatei)
                .BestaetigungBeiPPStartManuellOhneBestaetigungEinfachlauf = IniRead("AppSettings", "BestaetigungBeiPPStartManuellOhneBestaetigungEinfachlauf", False, APPSetting.FolderAlleEinstellungen & NameInidatei)
                .BestaetigungBeiPPStartManuellOhneBestaetigungPalettenlauf = IniRead("AppSettings", "BestaetigungBeiPPStartManuellOhneBestaetigungPalettenlauf", False, APPSetting.FolderAlleEinstellungen & NameInidatei)
                .NachLadenVomProgrammZuVorrichtungWechseln = IniRead("AppSettings", "NachLadenVomProgrammZuVorrichtungWechseln", False, APPSetting.FolderAlleEinstellungen & NameInidatei)
                .ZuletztVerwendeteVariablenwertFuerJedesProgrammVorschlagen = IniRead("AppSettings", "ZuletztVerwendeteVariablenwertFuerJedesProgrammVorschlagen", False, APPSetting.FolderAlleEinstellungen & NameInidatei)
                .ParameterEingabemoeglichkeitBeiPalettenlaufSperren = IniRead("AppSettings", "ParameterEingabemoeglichkeitBeiPalettenlaufSperren", False, APPSetting.FolderAlleEinstellungen & NameInidatei)
                .ShowClampingNumber = IniRead("AppSettings", "ShowClampingNumber", False, APPSetting.FolderAlleEinstellungen & NameInidatei)
                ' Size for the clamping number, 52 when the key is missing.
                .ClampingNumSize = IniRead("AppSettings", "ClampingNumSize", 52, APPSetting.FolderAlleEinstellungen & NameInidatei)
                ' ProgrammAuswahlSperren is read from the key MehrfaherLaufGesperrt, spelled
                ' exactly as shown.
                .ProgrammAuswahlSperren = IniRead("AppSettings", "MehrfaherLaufGesperrt", False, APPSetting.FolderAlleEinstellungen & NameInidatei)
                .OriginAfterAbortMulti = IniRead("AppSettings", "OriginAfterAbortMulti", False, APPSetting.FolderAlleEinstellungen & NameInidatei)
                .OriginAfterAbortPallet = IniRead("AppSettings", "OriginAfterAbortPallet", False, APPSetting.FolderAlleEinstellungen & NameInidatei)
                ' The three abort options for multiple run and the three for pallet run all fall
                ' back to True, so all choices stay enabled until the file disables them.
                .AbortOptionsMulti.Restart = IniRead("AppSettings", "AbortOptionsMulti.Restart", True, APPSetting.FolderAlleEinstellungen & NameInidatei)
                .AbortOptionsMulti.NextMR = IniRead("AppSettings", "AbortOptionsMulti.NextMR", True, APPSetting.FolderAlleEinstellungen & NameInidatei)
                .AbortOptionsMulti.Abort = IniRead("AppSettings", "AbortOptionsMulti.Abort", True, APPSetting.FolderAlleEinstellungen & NameInidatei)
                .AbortOptionsPallet.Restart = IniRead("AppSettings", "AbortOptionsPallet.Restart", True, APPSetting.FolderAlleEinstellungen & NameInidatei)
                .AbortOptionsPallet.NextMR = IniRead("AppSettings", "AbortOptionsPallet.NextMR", True, APPSetting.FolderAlleEinstellungen & NameInidatei)
                .AbortOptionsPallet.Abort = IniRead("AppSettings", "AbortOptionsPallet.Abort", True, APPSetting.FolderAlleEinstellungen & NameInidatei)
                ' The field IgnorePcdMsg.MoveWristPallet maps to the flat key
                ' IgnoreMsgMoveWristPallet.
                .IgnorePcdMsg.MoveWristPallet = IniRead("AppSettings", "IgnoreMsgMoveWristPallet", False, APPSetting.FolderAlleEinstellungen & NameInidatei)
                ' The Use flag of each add-on hook is stored under the hook's key without the
                ' ".Use" suffix. Its method list, read below, is stored under the same key plus
                ' ".ListOfUsedMethod".
                .UseAddOns.UseAddOnStartOfOperatorInterface.Use = IniRead("AppSettings", "UseAddOns.UseAddOnStartOfOperatorInterface", False, APPSetting.FolderAlleEinstellungen & NameInidatei)
                .UseAddOns.UseAddOnBeforeProgramStart.Use = IniRead("AppSettings", "UseAddOns.UseAddOnBeforeProgramStart", False, APPSetting.FolderAlleEinstellungen & NameInidatei)
                .UseAddOns.UseAddOnBeforeProgramClose.Use = IniRead("AppSettings", "UseAddOns.UseAddOnBeforeProgramClose", False, APPSetting.FolderAlleEinstellungen & NameInidatei)
                .UseAddOns.UseAddOnIfProgramClosed.Use = IniRead("AppSettings", "UseAddOns.UseAddOnIfProgramClosed", False, APPSetting.FolderAlleEinstellungen & NameInidatei)
                .UseAddOns.UseAddOnAfterReceivedDataFromBarCodeReader.Use = IniRead("AppSettings", "UseAddOns.UseAddOnAfterReceivedDataFromBarCodeReader", False, APPSetting.FolderAlleEinstellungen & NameInidatei)
                .UseAddOns.UseAddOnAfterCreatingFileForSettingsByPalletRun.Use = IniRead("AppSettings", "UseAddOns.UseAddOnAfterCreatingFileForSettingsByPalletRun", False, APPSetting.FolderAlleEinstellungen & NameInidatei)
                .UseAddOns.UseAddOnAfterReceivedDataFromBarCodeReaderForTextBox.Use = IniRead("AppSettings", "UseAddOns.UseAddOnAfterReceivedDataFromBarCodeReaderForTextBox", False, APPSetting.FolderAlleEinstellungen & NameInidatei)
                .UseAddOns.UseAddOnAfterPartProgramWasOpen.Use = IniRead("AppSettings", "UseAddOns.UseAddOnAfterPartProgramWasOpen", False, APPSetting.FolderAlleEinstellungen & NameInidatei)
                .UseAddOns.UseAddOnAfterClosingOfPictureForm.Use = IniRead("AppSettings", "UseAddOns.UseAddOnAfterClosingOfPictureForm", False, APPSetting.FolderAlleEinstellungen & NameInidatei)
                ' Each hook's method list falls back to "Main" when no entry exists.
                .UseAddOns.UseAddOnStartOfOperatorInterface.ListOfUsedMethod = IniRead("AppSettings", "UseAddOns.UseAddOnStartOfOperatorInterface.ListOfUsedMethod", "Main", APPSetting.FolderAlleEinstellungen & NameInidatei)
                .UseAddOns.UseAddOnBeforeProgramStart.ListOfUsedMethod = IniRead("AppSettings", "UseAddOns.UseAddOnBeforeProgramStart.ListOfUsedMethod", "Main", APPSetting.FolderAlleEinstellungen & NameInidatei)
                .UseAddOns.UseAddOnBeforeProgramClose.ListOfUsedMethod = IniRead("AppSettings", "UseAddOns.UseAddOnBeforeProgramClose.ListOfUsedMethod", "Main", APPSetting.FolderAlleEinstellungen & NameInidatei)
                .UseAddOns.UseAddOnIfProgramClosed.ListOfUsedMethod = IniRead("AppSettings", "UseAddOns.UseAddOnIfProgramClosed.ListOfUsedMethod", "Main", APPSetting.FolderAlleEinstellungen & NameInidatei)
                .UseAddOns.UseAddOnAfterReceivedDataFromBarCodeReader.ListOfUsedMethod = IniRead("AppSettings", "UseAddOns.UseAddOnAfterReceivedDataFromBarCodeReader.ListOfUsedMethod", "Main", APPSetting.FolderAlleEinstellungen & NameInidatei)
                .UseAddOns.UseAddOnAfterReceivedDataFromBarCodeReaderForTextBox.ListOfUsedMethod = IniRead("AppSettings", "UseAddOns.UseAddOnAfterReceivedDataFromBarCodeReaderForTextBox.ListOfUsedMethod", "Main", APPSetting.FolderAlleEinstellungen & NameInidatei)
                .UseAddOns.UseAddOnAfterCreatingFileForSettingsByPalletRun.ListOfUsedMethod = IniRead("AppSettings", "UseAddOns.UseAddOnAfterCreatingFileForSettingsByPalletRun.ListOfUsedMethod", "Main", APPSetting.FolderAlleEinstellungen & NameInidatei)
                .UseAddOns.UseAddOnAfterPartProgramWasOpen.ListOfUsedMethod = IniRead("AppSettings", "UseAddOns.UseAddOnAfterPartProgramWasOpen.ListOfUsedMethod", "Main", APPSetting.FolderAlleEinstellungen & NameInidatei)
                .UseAddOns.UseAddOnAfterPartProgramWasOpen.ListOfUsedMethod = IniRead("AppSettings", "UseAddOns.UseAddOnAfterPartProgramWasOpen.ListOfUsedMethod", "Main", APPSetting.FolderAlleEinstellungen & NameInidatei)
                .UseAddOns.UseAddOnAfterClosingOfPictureForm.ListOfUsedMethod = IniRead("AppSettings", "UseAddOns.UseAddOnAfterClosingOfPictureForm.ListOfUsedMethod", "Main", APPSetting.FolderAlleEinstellungen & NameInidatei)
                ' Both BarCodeStatus values fall back to False.
                .BarCodeStatus.ActivateLastStatus = IniRead("AppSettings", "BarCodeStatus.ActivateLastStatus", False, APPSetting.FolderAlleEinstellungen & NameInidatei)
                .BarCodeStatus.LastStatus = IniRead("AppSettings", "BarCodeStatus.LastStatus", False, APPSetting.FolderAlleEinstellungen & NameInidatei)
                ' Unlike the fields above, this assignment goes to PfadBildEinzelllauf outside
                ' APPSetting. It falls back to the user settings folder.
                PfadBildEinzelllauf = IniRead("AppSettings", "PfadBildEinzelllauf", APPSetting.FolderAlleUserEinstellungen, APPSetting.FolderAlleEinstellungen & NameInidatei)
                ' Inside this nested With, a leading dot refers to BarcodeSplitParameter, which is
                ' why the INI path is spelled out through APPSetting on each line.
                With BarcodeSplitParameter
                    .MusterType = IniRead("AppSettings", "BarcodeSplitParameter.MusterType", 0, APPSetting.FolderAlleEinstellungen & NameInidatei)
                    .TrennString = IniRead("AppSettings", "BarcodeSplitParameter.TrennString", "-", APPSetting.FolderAlleEinstellungen & NameInidatei)
                    ' VariablenAnzahl sets the length of all four arrays below, so index i in each
                    ' array describes the same barcode segment. With a count of 3, for example,
                    ' keys with suffixes _0, _1 and _2 are read for each array.
                    .VariablenAnzahl = IniRead("AppSettings", "BarcodeSplitParameter.VariablenAnzahl", 0, APPSetting.FolderAlleEinstellungen & NameInidatei)
                    ' A count of 0 gives an upper bound of -1. That creates empty arrays, and the
                    ' loops do not run. A negative count gives a bound below -1, which ReDim
                    ' rejects with an exception, ending the load in the Catch.
                    ReDim .VariablenIDs(.VariablenAnzahl - 1)
                    For Lp As Integer = 0 To .VariablenAnzahl - 1
                        ' The per-segment keys are the base name plus "_" and the zero-based
                        ' index. A missing entry yields the empty-string fallback, which must
                        ' convert to the array's element type.
                        .VariablenIDs(Lp) = IniRead("AppSettings", "BarcodeSplitParameter.VariablenIDs_" & Lp, "", APPSetting.FolderAlleEinstellungen & NameInidatei)
                    Next
                    ReDim .VariablenNummern(.VariablenAnzahl - 1)
                    For Lp As Integer = 0 To .VariablenAnzahl - 1
                        ' Same indexing scheme as VariablenIDs, filling VariablenNummern.
                        .VariablenNummern(Lp) = IniRead("AppSettings", "BarcodeSplitParameter.VariablenNummern_" & Lp, "", APPSetting.FolderAlleEinstellungen & NameInidatei)
                    Next
                    ReDim .AbschnittsLaenge(.VariablenAnzahl - 1)
                    For Lp As Integer = 0 To .VariablenAnzahl - 1
                        ' Same indexing scheme. If AbschnittsLaenge holds a numeric type, a
                        ' missing key's empty-string fallback will not convert and ends the load
                        ' at this index.
                        .AbschnittsLaenge(Lp) = IniRead("AppSettings", "BarcodeSplitParameter.AbschnittsLaenge_" & Lp, "", APPSetting.FolderAlleEinstellungen & NameInidatei)
                    Next
                    ReDim .AbschnittStart(.VariablenAnzahl - 1)
                    For Lp As Integer = 0 To .VariablenAnzahl - 1
                        ' Same indexing scheme for AbschnittStart. This is the last array read, so
                        ' a failure here leaves the first three arrays already filled.
                        .AbschnittStart(Lp) = IniRead("AppSettings", "BarcodeSplitParameter.AbschnittStart_" & Lp, "", APPSetting.FolderAlleEinstellungen & NameInidatei)
                    Next
                End With
            End With
        Catch ex As Exception
            ' Only the exception's stack trace is passed to DebugdateiSchreibenUndSchliessen. The
            ' Sub then returns normally, so callers get no sign that the settings were only partly
            ' loaded.
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

#End Region
End Module
