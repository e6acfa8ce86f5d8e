' Fills the module-wide APPSetting structure and a few globals from stored settings, then hands
' over to PCDOIINILesen. Each value comes from RegKey, called with a key name and the default
' passed for it, and is written straight into the structure field. Option Strict Off lets the
' returned values be assigned to Integer, Boolean and Double fields and passed to Color.FromArgb
' without explicit casts. Any exception stops the remaining reads and is passed to the debug file
' writer.
Option Strict Off
Option Explicit On

Imports System.Diagnostics
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Windows.Forms

Partial Module mdlRegAustausch

	Public Sub LesenEinstellungenLokal()
		Try
			' APPSetting is a structure stored in a module field, so With works on that field
			' itself. Nested member assignments such as .GeladeneListe.Mehrfachlauf.Liste change
			' the global directly rather than a copy.
			With APPSetting
				.AnzahlDerZeilenDieBeimVarieblenInsProgrammSchreibenDurchsuchtWerdenObExistieren = RegKey("AnzahlDerZeilenDieBeimVarieblenInsProgrammSchreibenDurchsuchtWerdenObExistieren", 10)
				' The default path is built from FolderAlleUserEinstellungen, so that field must
				' be set before this Sub runs. PfadBildEinzelllauf below depends on it in the same
				' way.
				.BarcodeFileForReading = RegKey("BarcodeFileForReading", .FolderAlleUserEinstellungen & "BarcodeStartFile.txt")
				.GeladeneListe.Einzellauf = RegKey("GeladeneListe.Einzellauf", "")
				.GeladeneListe.Mehrfachlauf.Messauftrag = RegKey("GeladeneListe.Mehrfachlauf.Messauftrag", "")
				PfadBildEinzelllauf = RegKey("PfadBildEinzelllauf", .FolderAlleUserEinstellungen)
				.StartBarcodeReadingByHand = RegKey("StartBarcodeReadingByHand", True)
				.ReadBarcodeFromFile = RegKey("ReadBarcodeFromFile", False)

				' Colors are handled as ARGB integers in string form; for example, the default is
				' Color.YellowGreen.ToArgb converted to text. FromArgb turns the value back into a
				' Color, and only the ARGB value survives, not the color's name.
				.FarbeMessen = System.Drawing.Color.FromArgb(RegKey("FarbeMessen", System.Drawing.Color.YellowGreen.ToArgb.ToString))
				.FarbeNichtMessen = System.Drawing.Color.FromArgb(RegKey("FarbeNichtMessen", System.Drawing.Color.Red.ToArgb.ToString))
				.FarbeInMessung = System.Drawing.Color.FromArgb(RegKey("FarbeInMessung", System.Drawing.Color.Orange.ToArgb.ToString))

				' The key names here ("FarbeGemessenEinzell" and, below, "FarbeGemessen") differ
				' from the field names. Search for the key string, not the field name, when
				' tracing where these values are stored.
				.FarbeGemessen_IOEinzell = System.Drawing.Color.FromArgb(RegKey("FarbeGemessenEinzell", System.Drawing.Color.GreenYellow.ToArgb.ToString))
				.FarbeGemessen_NIOEinzell = System.Drawing.Color.FromArgb(RegKey("FarbeGemessen_NIOEinzell", System.Drawing.Color.Red.ToArgb.ToString))
				.FarbeGemessen_CritEinzel = System.Drawing.Color.FromArgb(RegKey("FarbeGemessen_CritEinzel", System.Drawing.Color.Yellow.ToArgb.ToString))

				.FarbeGemessen_IO = System.Drawing.Color.FromArgb(RegKey("FarbeGemessen", System.Drawing.Color.GreenYellow.ToArgb.ToString))
				.FarbeGemessen_NIO = System.Drawing.Color.FromArgb(RegKey("FarbeGemessen_NIO", System.Drawing.Color.Red.ToArgb.ToString))
				.FarbeGemessen_Crit = System.Drawing.Color.FromArgb(RegKey("FarbeGemessen_Crit", System.Drawing.Color.Yellow.ToArgb.ToString))

				' Only when SettingsMovedToPublic is set, two specific loaded colors are replaced.
				' A measure color equal to DarkGreen's ARGB becomes Turquoise, and an
				' in-measurement color equal to Yellow becomes Orange. Both sides of each
				' comparison are built with FromArgb, so the check compares plain ARGB colors, and
				' any other stored value is kept.
				If SettingsMovedToPublic = True Then
					If .FarbeMessen = System.Drawing.Color.FromArgb(System.Drawing.Color.DarkGreen.ToArgb.ToString) Then
						.FarbeMessen = System.Drawing.Color.FromArgb(System.Drawing.Color.Turquoise.ToArgb.ToString)
					End If

					If .FarbeInMessung = System.Drawing.Color.FromArgb(System.Drawing.Color.Yellow.ToArgb.ToString) Then
						.FarbeInMessung = System.Drawing.Color.FromArgb(System.Drawing.Color.Orange.ToArgb.ToString)
					End If
				End If

				.APPImmerVorne = RegKey("APPImmerVorne", False)
				.APP_Minimieren = RegKey("APP_Minimieren", False)
				.AufBarCodeFokusSetzen = RegKey("AufBarCodeFokusSetzen", False)

				.ProgrammkopieAnlegen = RegKey("ProgrammkopieAnlegen", False)
				' The four Name_ values are read as Integers with 0 as the default.
				.Name_1 = RegKey("Name_1", 0)
				.Name_2 = RegKey("Name_2", 0)
				.Name_3 = RegKey("Name_3", 0)
				.Name_4 = RegKey("Name_4", 0)

				.ProgrammkopiePfadGesetzt = RegKey("ProgrammkopiePfadGesetzt", False)
				.ProgrammkopiePfad = RegKey("ProgrammkopiePfad", "")

				' The delay is a count of seconds, with 2 as the default.
				.VerzoegerungsZeitBeimBCStart = RegKey("VerzoegerungsZeitBeimBCStart", 2) ' in Sekunden

				.StartMitListeMehrfachlauf = RegKey("StartMitListeMehrfachlauf", True)
				.StartMitListePalettenlauf = RegKey("StartMitListePalettenlauf", True)

				.NachProgrammStartRemotePanelAktivierenEinfachlauf = RegKey("NachProgrammStartRemotePanelAktivierenEinfachlauf", True)
				.NachProgrammStartRemotePanelAktivierenMehrfachlauf = RegKey("NachProgrammStartRemotePanelAktivierenMehrfachlauf", True)
				.NachProgrammStartRemotePanelAktivierenPalettenlauf = RegKey("NachProgrammStartRemotePanelAktivierenPalettenlauf", True)

				.LetzteVariablenAutomatischUebernehmen = RegKey("LetzteVariablenAutomatischUebernehmen", False)
				.ZuletztVerwendeteVariablenwertFuerJedesProgrammVorschlagen = RegKey("ZuletztVerwendeteVariablenwertFuerJedesProgrammVorschlagen", False)

				.GeladeneListe.Mehrfachlauf.Liste = RegKey("GeladeneListe.Mehrfachlauf.Liste", "")
				.GeladeneListe.Palettenlauf = RegKey("GeladeneListe.Palettenlauf", "")

				' Each add-on hook is read twice. First comes its Use flag, with False as the
				' default, in this group. The method list that goes with it is read in the group
				' below.
				.UseAddOns.UseAddOnStartOfOperatorInterface.Use = RegKey("UseAddOns.UseAddOnStartOfOperatorInterface", False)
				.UseAddOns.UseAddOnBeforeProgramStart.Use = RegKey("UseAddOns.UseAddOnBeforeProgramStart", False)
				.UseAddOns.UseAddOnBeforeProgramClose.Use = RegKey("UseAddOns.UseAddOnBeforeProgramClose", False)
				.UseAddOns.UseAddOnIfProgramClosed.Use = RegKey("UseAddOns.UseAddOnIfProgramClosed", False)
				.UseAddOns.UseAddOnAfterReceivedDataFromBarCodeReader.Use = RegKey("UseAddOns.UseAddOnAfterReceivedDataFromBarCodeReader", False)
				.UseAddOns.UseAddOnAfterReceivedDataFromBarCodeReaderForTextBox.Use = RegKey("UseAddOns.UseAddOnAfterReceivedDataFromBarCodeReaderForTextBox", False)
				.UseAddOns.UseAddOnAfterCreatingFileForSettingsByPalletRun.Use = RegKey("UseAddOns.UseAddOnAfterCreatingFileForSettingsByPalletRun", False)
				.UseAddOns.UseAddOnAfterPartProgramWasOpen.Use = RegKey("UseAddOns.UseAddOnAfterPartProgramWasOpen", False)
				.UseAddOns.UseAddOnAfterClosingOfPictureForm.Use = RegKey("UseAddOns.UseAddOnAfterClosingOfPictureForm", False)

				.BarCodeStatus.ActivateLastStatus = RegKey("BarCodeStatus.ActivateLastStatus", False)
				.BarCodeStatus.LastStatus = RegKey("BarCodeStatus.LastStatus", False)

				' Each method list defaults to "Main". Its key is the hook's Use key with
				' ".ListOfUsedMethod" added.
				.UseAddOns.UseAddOnStartOfOperatorInterface.ListOfUsedMethod = RegKey("UseAddOns.UseAddOnStartOfOperatorInterface.ListOfUsedMethod", "Main")
				.UseAddOns.UseAddOnBeforeProgramStart.ListOfUsedMethod = RegKey("UseAddOns.UseAddOnBeforeProgramStart.ListOfUsedMethod", "Main")
				.UseAddOns.UseAddOnBeforeProgramClose.ListOfUsedMethod = RegKey("UseAddOns.UseAddOnBeforeProgramClose.ListOfUsedMethod", "Main")
				.UseAddOns.UseAddOnIfProgramClosed.ListOfUsedMethod = RegKey("UseAddOns.UseAddOnIfProgramClosed.ListOfUsedMethod", "Main")
				.UseAddOns.UseAddOnAfterReceivedDataFromBarCodeReader.ListOfUsedMethod = RegKey("UseAddOns.UseAddOnAfterReceivedDataFromBarCodeReader.ListOfUsedMethod", "Main")
				.UseAddOns.UseAddOnAfterReceivedDataFromBarCodeReaderForTextBox.ListOfUsedMethod = RegKey("UseAddOns.UseAddOnAfterReceivedDataFromBarCodeReaderForTextBox.ListOfUsedMethod", "Main")
				.UseAddOns.UseAddOnAfterCreatingFileForSettingsByPalletRun.ListOfUsedMethod = RegKey("UseAddOns.UseAddOnAfterCreatingFileForSettingsByPalletRun.ListOfUsedMethod", "Main")
				.UseAddOns.UseAddOnAfterPartProgramWasOpen.ListOfUsedMethod = RegKey("UseAddOns.UseAddOnAfterPartProgramWasOpen.ListOfUsedMethod", "Main")
				.UseAddOns.UseAddOnAfterClosingOfPictureForm.ListOfUsedMethod = RegKey("UseAddOns.UseAddOnAfterClosingOfPictureForm.ListOfUsedMethod", "Main")
			End With

			' PCDOIINILesen is called whether or not PCDOI.xml exists in the user settings folder.
			' It always runs after every registry value above has been assigned.
			If System.IO.File.Exists(APPSetting.FolderAlleUserEinstellungen & "PCDOI.xml") = True Then
				Call PCDOIINILesen()
			Else
				Call PCDOIINILesen()
			End If

		Catch ex As Exception
			' If an exception occurs partway through, the fields after the failing read keep
			' whatever values they held before. Only the stack trace is passed on, not the
			' exception message.
			Call DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
		End Try
	End Sub

End Module
