' Writes the application's locally kept settings from the shared APPSetting object into the
' per-user Visual Basic settings store, then calls PCDOIINISchreiben. Each value goes in through
' SaveSetting under application name MainKey and the section passed in as SubKey, so a reader of
' these settings must use the same pair and the exact key strings below. The four list fields in
' APPSetting.GeladeneListe are changed to empty text when they are Nothing before they are saved.
' Any exception stops the remaining writes and goes to the debug file.
Imports PCDMIS_OI.mdlFunktionenBerechnungen


Partial Module mdlRegAustausch



#Region "Reg-Einstellungen schreiben Lokal"

    ''' <summary>
    ''' SubKey has no declared type and is passed unchanged as the section of every write. The order
    ''' of writes matters only for failures: keys written before an exception stay stored, and all
    ''' later ones keep their old values.
    ''' </summary>
    Private Sub SchreibenEinstellungenLokal(SubKey)
        Try

            ' SaveSetting takes strings, so Boolean and numeric fields are stored in their text
            ' form, for example "True" or "False", and must be parsed back on reading.
            SaveSetting(MainKey, SubKey, "StartBarcodeReadingByHand", APPSetting.StartBarcodeReadingByHand)
            SaveSetting(MainKey, SubKey, "ReadBarcodeFromFile", APPSetting.ReadBarcodeFromFile)
            SaveSetting(MainKey, SubKey, "BarcodeFileForReading", (APPSetting.BarcodeFileForReading))

            SaveSetting(MainKey, SubKey, "AnzahlDerZeilenDieBeimVarieblenInsProgrammSchreibenDurchsuchtWerdenObExistieren", APPSetting.AnzahlDerZeilenDieBeimVarieblenInsProgrammSchreibenDurchsuchtWerdenObExistieren)
            ' Colors are stored as the signed ARGB integer in text form, for example opaque red
            ' becomes "-65536", so the reader can rebuild the color with Color.FromArgb.
            SaveSetting(MainKey, SubKey, "FarbeInMessung", APPSetting.FarbeInMessung.ToArgb.ToString)

            ' The key name differs from the field name: "FarbeGemessenEinzell" holds
            ' FarbeGemessen_IOEinzell, while the NIO and Crit keys match their fields.
            SaveSetting(MainKey, SubKey, "FarbeGemessenEinzell", APPSetting.FarbeGemessen_IOEinzell.ToArgb.ToString)
            SaveSetting(MainKey, SubKey, "FarbeGemessen_NIOEinzell", APPSetting.FarbeGemessen_NIOEinzell.ToArgb.ToString)
            SaveSetting(MainKey, SubKey, "FarbeGemessen_CritEinzel", APPSetting.FarbeGemessen_CritEinzel.ToArgb.ToString)

            ' Here too "FarbeGemessen" holds FarbeGemessen_IO, not a field called FarbeGemessen.
            SaveSetting(MainKey, SubKey, "FarbeGemessen", APPSetting.FarbeGemessen_IO.ToArgb.ToString)
            SaveSetting(MainKey, SubKey, "FarbeGemessen_NIO", APPSetting.FarbeGemessen_NIO.ToArgb.ToString)
            SaveSetting(MainKey, SubKey, "FarbeGemessen_Crit", APPSetting.FarbeGemessen_Crit.ToArgb.ToString)

            SaveSetting(MainKey, SubKey, "FarbeMessen", APPSetting.FarbeMessen.ToArgb.ToString)
            SaveSetting(MainKey, SubKey, "FarbeNichtMessen", APPSetting.FarbeNichtMessen.ToArgb.ToString)

            SaveSetting(MainKey, SubKey, "APPImmerVorne", (APPSetting.APPImmerVorne))
            ' The key "WarningLimit" holds APPSetting.WarnGrenze, so code that reads it back must
            ' use the English key name.
            SaveSetting(MainKey, SubKey, "WarningLimit", (APPSetting.WarnGrenze))
            SaveSetting(MainKey, SubKey, "APP_Minimieren", (APPSetting.APP_Minimieren))

            ' This value comes from the module variable PfadBildEinzelllauf, not from APPSetting,
            ' so it saves whatever that variable holds at call time.
            SaveSetting(MainKey, SubKey, "PfadBildEinzelllauf", PfadBildEinzelllauf)
            SaveSetting(MainKey, SubKey, "AufBarCodeFokusSetzen", (APPSetting.AufBarCodeFokusSetzen))
            SaveSetting(MainKey, SubKey, "ProgrammkopieAnlegen", (APPSetting.ProgrammkopieAnlegen))

            SaveSetting(MainKey, SubKey, "StartMitListeMehrfachlauf", (APPSetting.StartMitListeMehrfachlauf))
            SaveSetting(MainKey, SubKey, "StartMitListePalettenlauf", (APPSetting.StartMitListePalettenlauf))

            SaveSetting(MainKey, SubKey, "NachProgrammStartRemotePanelAktivierenEinfachlauf", (APPSetting.NachProgrammStartRemotePanelAktivierenEinfachlauf))
            SaveSetting(MainKey, SubKey, "NachProgrammStartRemotePanelAktivierenMehrfachlauf", (APPSetting.NachProgrammStartRemotePanelAktivierenMehrfachlauf))
            SaveSetting(MainKey, SubKey, "NachProgrammStartRemotePanelAktivierenPalettenlauf", (APPSetting.NachProgrammStartRemotePanelAktivierenPalettenlauf))

            SaveSetting(MainKey, SubKey, "LetzteVariablenAutomatischUebernehmen", (APPSetting.LetzteVariablenAutomatischUebernehmen))

            SaveSetting(MainKey, SubKey, "Name_1", APPSetting.Name_1)
            SaveSetting(MainKey, SubKey, "Name_2", APPSetting.Name_2)
            SaveSetting(MainKey, SubKey, "Name_3", APPSetting.Name_3)
            SaveSetting(MainKey, SubKey, "Name_4", APPSetting.Name_4)

            SaveSetting(MainKey, SubKey, "ProgrammkopiePfadGesetzt", APPSetting.ProgrammkopiePfadGesetzt)
            SaveSetting(MainKey, SubKey, "ProgrammkopiePfad", APPSetting.ProgrammkopiePfad)


            SaveSetting(MainKey, SubKey, "VerzoegerungsZeitBeimBCStart", APPSetting.VerzoegerungsZeitBeimBCStart)


            SaveSetting(MainKey, SubKey, "ZuletztVerwendeteVariablenwertFuerJedesProgrammVorschlagen", APPSetting.ZuletztVerwendeteVariablenwertFuerJedesProgrammVorschlagen)


            'Zuletzt für Messplanstart verwendete Listen
            If IsNothing(APPSetting.GeladeneListe.Einzellauf) Then APPSetting.GeladeneListe.Einzellauf = ""

            ' A Nothing field here is replaced with "" in APPSetting itself, not only in the
            ' stored value, so later code sees empty text after a save. The Mehrfachlauf list and
            ' its measuring order are checked separately because each is stored under its own key.
            If IsNothing(APPSetting.GeladeneListe.Mehrfachlauf.Liste) Then APPSetting.GeladeneListe.Mehrfachlauf.Liste = ""
            If IsNothing(APPSetting.GeladeneListe.Mehrfachlauf.Messauftrag) Then APPSetting.GeladeneListe.Mehrfachlauf.Messauftrag = ""

            If IsNothing(APPSetting.GeladeneListe.Palettenlauf) Then APPSetting.GeladeneListe.Palettenlauf = ""

            ' The key names copy the member path with dots, for example
            ' "GeladeneListe.Mehrfachlauf.Liste", which keeps each of the four lists under a
            ' separate key.
            SaveSetting(MainKey, SubKey, "GeladeneListe.Einzellauf", APPSetting.GeladeneListe.Einzellauf)
            SaveSetting(MainKey, SubKey, "GeladeneListe.Mehrfachlauf.Liste", APPSetting.GeladeneListe.Mehrfachlauf.Liste)
            SaveSetting(MainKey, SubKey, "GeladeneListe.Mehrfachlauf.Messauftrag", APPSetting.GeladeneListe.Mehrfachlauf.Messauftrag)
            SaveSetting(MainKey, SubKey, "GeladeneListe.Palettenlauf", APPSetting.GeladeneListe.Palettenlauf)

            ' Only the Use flag of each add-on entry is stored here. Its ListOfUsedMethod is
            ' written further down under the same key with ".ListOfUsedMethod" added.
            SaveSetting(MainKey, SubKey, "UseAddOns.UseAddOnStartOfOperatorInterface", APPSetting.UseAddOns.UseAddOnStartOfOperatorInterface.Use)
            SaveSetting(MainKey, SubKey, "UseAddOns.UseAddOnBeforeProgramStart", APPSetting.UseAddOns.UseAddOnBeforeProgramStart.Use)
            SaveSetting(MainKey, SubKey, "UseAddOns.UseAddOnBeforeProgramClose", APPSetting.UseAddOns.UseAddOnBeforeProgramClose.Use)
            SaveSetting(MainKey, SubKey, "UseAddOns.UseAddOnIfProgramClosed", APPSetting.UseAddOns.UseAddOnIfProgramClosed.Use)
            SaveSetting(MainKey, SubKey, "UseAddOns.UseAddOnAfterReceivedDataFromBarCodeReader", APPSetting.UseAddOns.UseAddOnAfterReceivedDataFromBarCodeReader.Use)
            SaveSetting(MainKey, SubKey, "UseAddOns.UseAddOnAfterReceivedDataFromBarCodeReaderForTextBox", APPSetting.UseAddOns.UseAddOnAfterReceivedDataFromBarCodeReaderForTextBox.Use)
            SaveSetting(MainKey, SubKey, "UseAddOns.UseAddOnAfterCreatingFileForSettingsByPalletRun", APPSetting.UseAddOns.UseAddOnAfterCreatingFileForSettingsByPalletRun.Use)
            SaveSetting(MainKey, SubKey, "UseAddOns.UseAddOnAfterPartProgramWasOpen", APPSetting.UseAddOns.UseAddOnAfterPartProgramWasOpen.Use)
            SaveSetting(MainKey, SubKey, "UseAddOns.UseAddOnAfterClosingOfPictureForm", APPSetting.UseAddOns.UseAddOnAfterClosingOfPictureForm.Use)
            ' The two bar code status keys sit between the add-on flags and the add-on method
            ' lists, but they do not depend on either group.
            SaveSetting(MainKey, SubKey, "BarCodeStatus.ActivateLastStatus", APPSetting.BarCodeStatus.ActivateLastStatus)
            SaveSetting(MainKey, SubKey, "BarCodeStatus.LastStatus", APPSetting.BarCodeStatus.LastStatus)

            ' Each method list is passed to SaveSetting as it stands, so it is stored in whatever
            ' string form it converts to.
            SaveSetting(MainKey, SubKey, "UseAddOns.UseAddOnStartOfOperatorInterface.ListOfUsedMethod", APPSetting.UseAddOns.UseAddOnStartOfOperatorInterface.ListOfUsedMethod)
            SaveSetting(MainKey, SubKey, "UseAddOns.UseAddOnBeforeProgramStart.ListOfUsedMethod", APPSetting.UseAddOns.UseAddOnBeforeProgramStart.ListOfUsedMethod)
            SaveSetting(MainKey, SubKey, "UseAddOns.UseAddOnBeforeProgramClose.ListOfUsedMethod", APPSetting.UseAddOns.UseAddOnBeforeProgramClose.ListOfUsedMethod)
            SaveSetting(MainKey, SubKey, "UseAddOns.UseAddOnIfProgramClosed.ListOfUsedMethod", APPSetting.UseAddOns.UseAddOnIfProgramClosed.ListOfUsedMethod)
            SaveSetting(MainKey, SubKey, "UseAddOns.UseAddOnAfterReceivedDataFromBarCodeReader.ListOfUsedMethod", APPSetting.UseAddOns.UseAddOnAfterReceivedDataFromBarCodeReader.ListOfUsedMethod)
            SaveSetting(MainKey, SubKey, "UseAddOns.UseAddOnAfterReceivedDataFromBarCodeReaderForTextBox.ListOfUsedMethod", APPSetting.UseAddOns.UseAddOnAfterReceivedDataFromBarCodeReaderForTextBox.ListOfUsedMethod)
            SaveSetting(MainKey, SubKey, "UseAddOns.UseAddOnAfterCreatingFileForSettingsByPalletRun.ListOfUsedMethod", APPSetting.UseAddOns.UseAddOnAfterCreatingFileForSettingsByPalletRun.ListOfUsedMethod)
            SaveSetting(MainKey, SubKey, "UseAddOns.UseAddOnAfterPartProgramWasOpen.ListOfUsedMethod", APPSetting.UseAddOns.UseAddOnAfterPartProgramWasOpen.ListOfUsedMethod)
            SaveSetting(MainKey, SubKey, "UseAddOns.UseAddOnAfterClosingOfPictureForm.ListOfUsedMethod", APPSetting.UseAddOns.UseAddOnAfterClosingOfPictureForm.ListOfUsedMethod)

            ' This call runs only after every SaveSetting above has succeeded. If an earlier write
            ' fails, control jumps to the Catch and the INI step is skipped.
            PCDOIINISchreiben()

        Catch ex As Exception
            ' Only the stack trace is passed on, not the exception message. Both flags are True,
            ' and the exception is not rethrown, so the caller sees a normal return even when the
            ' save stopped partway.
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub


#End Region

End Module
