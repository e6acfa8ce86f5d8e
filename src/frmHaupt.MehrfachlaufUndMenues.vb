' Drives the main window's measurement order grid and its menu commands: building the list of
' external alignment files, loading and importing part lists, choosing a single program, and
' switching language, settings and license dialogs. A multi-run start goes
' MehrfachlaufMessungStart, then MessungStarten, then the TimerMessAblaufStart tick, which stops
' itself and calls MessungVorbereiten. This timer hop moves the measurement start out of the click
' handler. A single-program start through ProgrammAuswahl enables the same timer directly. Shared
' state lives in form fields and APPSetting, including ProgrammQuelle, WirdGemessen and
' DateienSammlung. Every handler catches its exceptions and passes the stack trace to
' DebugdateiSchreibenUndSchliessen.
Partial Public Class FrmHaupt
	Inherits Form

	' Timer
	'Messauftrag für einfachmelesen

	Private Sub ReplaceTheOldProgramDataFolderInsideOfList(ByVal sFullNameOfList As String)
		' Rewrites a list file in place so that it points to the new settings folder. The match
		' ignores case because both the line and the folder names are upper-cased, and every line
		' is written back in upper case even when nothing was replaced.
		Try
			'  replace the  complete path of the apps 
			If IO.File.Exists(sFullNameOfList) Then
				Dim DataOfTheFile As String = String.Empty
				Dim lngKan As Integer = FreeFile()
				Dim sFileContentNew As New List(Of String)
				' All lines are read into memory and the channel is closed before reopening.
				' Opening in Output mode empties the file, so reading after that would find
				' nothing.
				FileOpen(lngKan, sFullNameOfList, OpenMode.Input)
				Do Until EOF(lngKan)
					sFileContentNew.Add(LineInput(lngKan))
				Loop
				FileClose(lngKan)
				lngKan = FreeFile()
				FileOpen(lngKan, sFullNameOfList, OpenMode.Output)
				'   now check the Data for  the Old folderName and remove the old name with the new Foldername
				For IntLoop1 As Integer = 0 To sFileContentNew.Count - 1
					DataOfTheFile = sFileContentNew.Item(IntLoop1).ToUpper
					DataOfTheFile = DataOfTheFile.Replace(APPSetting.OldFolderAlleUserEinstellungen.ToUpper, APPSetting.FolderAlleUserEinstellungen.ToUpper)
					PrintLine(lngKan, DataOfTheFile)
				Next
				FileClose(lngKan)
			End If
		Catch ex As Exception
			DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
		End Try
	End Sub

	'sammelt alle Dateien mit dem angegebenen Kürzel aus dem Verzeichnis der externen Ausrichtungen
	Private Sub DirDurchsuchen(ByVal strKuerzel As String)
		Try
			DateienSammlung.Clear()
			' Index 0 is a blank entry, so real files start at index 1. WKSlisteAktualisieren
			' relies on this and adds its own blank first item, keeping combo box positions
			' aligned with DateienSammlung.
			DateienSammlung.Add("")
			Dim strDatei As String
			Dim PfadVorhanden As Boolean = IO.Directory.Exists(PfadExterneWKS)
			Select Case PfadVorhanden
				Case False
					InfoPfadExistiertNicht(PfadExterneWKS)
				Case True
					' The mask is appended directly to PfadExterneWKS, so that path must end with
					' a separator for the search to look inside the folder. Each later Dir() with
					' no arguments returns the next match, and an empty string ends the loop.
					strDatei = Dir(PfadExterneWKS & strKuerzel, FileAttribute.Normal)
					Do While Len(strDatei) <> 0
						DateienSammlung.Add(strDatei)
						strDatei = Dir()
					Loop
			End Select
		Catch ex As Exception
			DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
		End Try
	End Sub

	'durchsucht das Netzlaufwerk nach Dateien mit der Endung *.ALN und trägt die Dateien in die Auswahlliste ein
	Public Sub WKSlisteAktualisieren()
		Try
			Dim strDatei As String = ""
			' Fills the combo box with file names stripped of their extension. For example,
			' "Halter.aln" appears as "Halter".
			DirDurchsuchen("*.aln")
			With cbx_ListeDerExtAusrichtungen
				.Items.Clear()
				.Items.Add("")
				For intZaehlDatei As Integer = 1 To DateienSammlung.Count - 1
					strDatei = IO.Path.GetFileNameWithoutExtension(DateienSammlung.Item(intZaehlDatei))
					.Items.Add(strDatei)
				Next
				.Refresh()
			End With
		Catch ex As Exception
			DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
		End Try
	End Sub

#Region "Messauftrag"
	Private Sub MehrfachlaufMessungStart()
		Dim Messauftrag As DataGridView
		Dim Freigabe As Boolean
		Dim AllPrgClosed As Boolean

		Try
			frmAnzeigeKurzReport.Close()
			LaufStatusFarbeEinschalten()
			' Clears the first-end flag, so every multi-run starts from the same state.
			FirstMrEndMulti = False

			'Wenn sich Ergebnisfile im Verzeichnis befindet, dann löschen
			DelErKoFile()

			'Make sure that  <AllPrgClosed>  is true (there is no open program)
			AllPrgClosed = AlleProgrammeGeschlossen()
			LastPicOnMultipelRunStart = Pic_Gruppe.Image

			Messauftrag = dgvMessauftragMehrfachlauf

			' With UebergebenImMehrfachlauf off, no variable dialogs appear and the run starts at
			' once.
			If (APPSetting.UebergebenImMehrfachlauf = True) Then
				LesenUm = "Anlegen"

				InputAfterFirstInputMenu = False

				' Stops one row before the last grid row. MessungStarten counts programs the same
				' way, as RowCount - 1.
				For IntZaehlTeile As Integer = 0 To Messauftrag.RowCount - 2
					' The range and variable state is reset for each row, so values from the
					' previous part do not carry over.
					GesetztBereiche.Clear()
					GesetztVariablen = Nothing
					'Got a spezial guest for us MyProgramPath will be written as ProgrammQuelle 
					ProgrammVerzeichnis = Messauftrag.Rows.Item(IntZaehlTeile).Cells("Pfad_Mehrfach").Value & Messauftrag.Rows.Item(IntZaehlTeile).Cells("Programm_Mehrfach").Value
					'APPSetting.ProgrammQuelle is written by the Multyrunscripts to get the Dataoutput.
					APPSetting.ProgrammQuelle = ProgrammVerzeichnis
					'-------------------------------
					If (APPSetting.MessungMitLokalerProgrammKopie = True) Then
						ProgrammKopieBereitstellen()
					End If

					'wenn für das Teil eine Cfg Datei Vorhanden ist welche Placeholders beinhaltet
					'kann versucht werden die Eingaben beim Mehrfachlauf zu übermitteln
					cfgFile.Multi_ = Strings.Left(APPSetting.ProgrammQuelle, APPSetting.ProgrammQuelle.Length - 4) & ".cfg"

					' Rows whose text colour is FarbeNichtMessen are excluded, so they never get
					' the variable dialog.
					Select Case Messauftrag.Rows.Item(IntZaehlTeile).DefaultCellStyle.ForeColor
						Case APPSetting.FarbeNichtMessen
							Freigabe = False
						Case Else
							Freigabe = True
					End Select
					'Wenn bestimmte Bedingungen erfüllt sind, dann kann man die Variableneingabe direkt beim Mehrfachlauf einstellen
					If (IO.File.Exists(cfgFile.Multi_) And Freigabe = True) Then
						'Datenübergabe an Form für Platznummer
						APPSetting.EingabenFuerPlatz = IntZaehlTeile
						' A new dialog instance is created for each qualifying row and shown
						' modally. APPSetting.EingabenFuerPlatz tells it which row it serves.
						Dim FrmVariableEinzelUndMehrfachlaufEinrichten As New FrmVariableEinzelUndMehrfachlaufEinrichten()
						FrmVariableEinzelUndMehrfachlaufEinrichten.ShowDialog()
						' Disguise the placeholderwindow
						FrmVariableEinzelUndMehrfachlaufEinrichten.Opacity = 0
						' When dialogresult cancel; Menu open
						If (WerteEingegebenUndBestaetigt = False) Then
							' Leaving here skips MessungStarten, so no measurement starts and the
							' main form is shown again.
							Me.Show()
							Exit Sub
						End If

					End If
				Next
			End If

			Messauftrag = Nothing
			MessungStarten()
		Catch ex As Exception
			DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
		End Try
	End Sub

	Private Sub But_MessungStarten_Click(sender As Object, e As EventArgs) Handles but_MessungStarten.Click
		Try
			APPSetting.ErsteVariablenEingabeUebernommen = False
			' Sets opacity on the form's default instance back to visible before a new run.
			FrmVariableEinzelUndMehrfachlaufEinrichten.Opacity = 1

			MehrfachlaufMessungStart()
		Catch ex As Exception
			DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
		End Try
	End Sub

	Private Sub MessungStarten()
		Try
			' Locks the ranges, darkens the grid and sets the running flags before the timer
			' fires. The tick handler therefore sees a consistent "measuring" state.
			BereicheVorMessungSperren()
			dgvMessauftragMehrfachlauf.DefaultCellStyle.BackColor = Color.FromArgb(31, 56, 63)
			AnzahlProgramme = dgvMessauftragMehrfachlauf.RowCount - 1
			MessauftragLaeuft = True
			APPSetting.WirdGemessen = True
			LaufStatusFarbeEinschalten()
			TimerMessAblaufStart.Enabled = True
		Catch ex As Exception
			DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
		End Try
	End Sub

	Private Sub TimerMessAblaufStart_Tick(sender As Object, e As EventArgs) Handles TimerMessAblaufStart.Tick
		Try
			' The timer is stopped on the UI thread, making the tick a one-shot that hands control
			' to MessungVorbereiten.
			If (Me.InvokeRequired) Then
				Me.Invoke(New MethodInvoker(
					Sub()
						TimerMessAblaufStart.Stop()
					End Sub
					))
			Else
				TimerMessAblaufStart.Stop()
			End If
			MessungVorbereiten()
		Catch ex As Exception
			DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
		End Try
	End Sub

	Private Sub Grt_Messauftrag_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvMessauftragMehrfachlauf.CellClick
		Try
			MessauftragEintragFormatieren(e)
		Catch ex As Exception
			DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
		End Try
	End Sub
#End Region 'Mehrfachlauf

#Region "Messstart MessauftragEinrichten"

	Private Sub Öffnen_Click(sender As Object, e As EventArgs) Handles OeffnenMenu.Click
		Try
			DefiniertenAblaufOeffnen()
			' The play button's visibility is recalculated after loading, because the grid
			' contents may have changed.
			butStartPalletRun.Visible = ShowPlayButton()
		Catch ex As Exception
			DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
		End Try
	End Sub

	Private Sub Speichern_Click(sender As Object, e As EventArgs) Handles SpeichernMenu.Click
		Try
			'--- Auswahlliste = Messauftrag der gleichzeitig mit Teil momentan ausgewählt ist
			frmSpeichernMarkiert.Show()
		Catch ex As Exception
			DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
		End Try
	End Sub

	Private Sub Neu_Click(sender As Object, e As EventArgs) Handles NeuMenu.Click
		Try
			GridEmpty()
			HauptleisteAnzeige()
		Catch ex As Exception
			DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
		End Try
	End Sub

	'---
	'--- Lädt alle .prg Dateien aus dem angegebenen Ordner
	'---
	Private Sub ProgrammeAusOrdner_Click(sender As Object, e As EventArgs) Handles ProgrammeAusOrdnerMenu.Click
		Try
			ProgrammeAusOrdnerLaden()
		Catch ex As Exception
			DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
		End Try
	End Sub

	'---
	'--- Fügen auszuführende Teile (die unten im Liste stehen) dem Grit dazu
	'---
	Private Sub But_PPHinzu_Click_1(sender As Object, e As EventArgs) Handles but_PPHinzu.Click
		Try
			PPHinzufuegen()
			butStartPalletRun.Visible = ShowPlayButton()
		Catch ex As Exception
			DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
		End Try
	End Sub

#End Region

#Region "meine Events"
	Private Sub Grt_Messauftrag_UserDeletedRow(sender As Object, e As DataGridViewRowEventArgs) Handles dgvMessauftragMehrfachlauf.UserDeletedRow
		Try
			' Row numbers are rebuilt after the user deletes a row, so the numbering stays
			' continuous.
			GridNummerieren()
		Catch ex As Exception
			DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
		End Try
	End Sub

	Private Sub FarbeUmschalten_Tick(sender As Object, e As EventArgs)
		Try
			LaufStatusFarbeEinschalten()
		Catch ex As Exception
			DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
		End Try
	End Sub

#End Region 'meine Events

	Private Sub ImportierenMessauftrag_Click(sender As Object, e As EventArgs) Handles ImportierenMenu.Click
		Try
			MessauftragImportieren()
			' The imported order is saved to the local variables right after import.
			LokaleVariableSpeichern()
		Catch ex As Exception
			DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
		End Try
	End Sub

	Public Sub ProgrammAuswahl()
		Dim ReturnCode As DialogResult
		Dim ar As Array

		Try
			With MessauftragEinrichten
				'--- OPEN Dialog: Auswahl der PP
				.InitialDirectory = PfadPPStarten
				.Filter = Languege.SpeichernLadenMenu(3) & " (*.prg)|*.PRG|" & Languege.SpeichernLadenMenu(9) & "|*.*"
				.FileName = ""
				.Multiselect = False
				' The main form is hidden while the dialog is open and shown again whatever the
				' result.
				Me.Hide()
				ReturnCode = .ShowDialog
				'Auswahl mit OK bestätigt
				If ReturnCode = System.Windows.Forms.DialogResult.OK Then
					' The last element of the split is the file name, and cutting its length off
					' the full path leaves the folder with a trailing backslash. For example,
					' "D:\Teile\A.prg" (14 characters) minus "A.prg" (5) gives "D:\Teile\", which
					' is then the start folder next time.
					ar = Split(.FileName, "\")
					PfadPPStarten = Strings.Left(.FileName, Len(.FileName) - Len(ar(ar.Length - 1)))
					APPSetting.ProgrammQuelle = .FileName
					ProgrammVerzeichnis = .FileName
					APPSetting.WirdGemessen = True
					' This path enables the timer directly, without MessungStarten. Grid locking
					' and MessauftragLaeuft are therefore not set for a single program.
					TimerMessAblaufStart.Enabled = True
				End If
				Me.Show()

			End With
		Catch ex As Exception
			DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
		End Try
	End Sub

	Private Sub ProgrammStarten_Click(sender As Object, e As EventArgs) Handles ProgrammStartenMenu.Click
		Dim lngAntwort As Boolean
		Try

			' The order here is: reset the first-input flag and dialog opacity, close programs and
			' the short report, delete the result file, pick the program, then save the local
			' variables.
			StartArt = "Manual-Filestart"
			APPSetting.ErsteVariablenEingabeUebernommen = False
			FrmVariableEinzelUndMehrfachlaufEinrichten.Opacity = 1

			lngAntwort = AlleProgrammeGeschlossen()
			frmAnzeigeKurzReport.Close()
			'Wenn sich Ergebnisfile im Verzeichnis befindet, dann löschen
			DelErKoFile()
			ProgrammAuswahl()
			LokaleVariableSpeichern()
		Catch ex As Exception
			DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
		End Try
	End Sub

	Private Sub BildZoomen()
		Dim wth, hgt As Integer
		Dim wthd As Integer

		Try

			wthd = pic_Teil.Left + pic_Teil.Width

			wth = but_Palettenprogramm_AuswahlOld.Left - 10
			hgt = but_Palettenprogramm_AuswahlOld.Top + but_Palettenprogramm_AuswahlOld.Height - (grb_BereicheTabelle.Top + grb_BereicheTabelle.Height) - 10

			' Fits pic_Teil into the free area at a 3:2 aspect ratio. If the available height
			' exceeds the width divided by 1.5, width limits the size. For example, 300 high and
			' 300 wide gives 300 by 200. Otherwise height limits it, so 300 high and 600 wide
			' gives 450 by 300.
			If hgt > (wth - pic_Teil.Left) / 1.5 Then
				pic_Teil.Width = wth - pic_Teil.Left
				pic_Teil.Height = CInt(pic_Teil.Width / 1.5)
			Else
				pic_Teil.Height = but_Palettenprogramm_AuswahlOld.Top + but_Palettenprogramm_AuswahlOld.Height - (grb_BereicheTabelle.Top + grb_BereicheTabelle.Height) - 10
				pic_Teil.Width = CInt(1.5 * pic_Teil.Height)
			End If
		Catch ex As Exception
			DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
		End Try
	End Sub

	Private Sub Frm_Haupt_Move(sender As Object, e As EventArgs) Handles Me.Move
		Try
			' Positions are recorded only once APP_Open is set, so moves during startup are not
			' stored.
			If APPSetting.APP_Open = True Then
				APPSetting.APP_WindowState = CInt(WindowState)
				' The position of a minimized window is not saved, so the restored window does not
				' use the coordinates Windows gives a minimized form.
				If APPSetting.APP_WindowState <> FormWindowState.Minimized Then
					APPSetting.APP_Left = Me.Left
					APPSetting.APP_Top = Me.Top
				End If
			End If

		Catch ex As Exception
			DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
		End Try
	End Sub

	Private Sub Einstellungen_Click(sender As Object, e As EventArgs) Handles EinstellungenMenu.Click
		Try
			' The call is marshalled to the UI thread when needed. The main form hides and the
			' settings form opens modeless.
			If (Me.InvokeRequired) Then
				Me.Invoke(New MethodInvoker(
					Sub()
						Me.Hide()
						FrmEinstellungen.Show()
					End Sub
					))
			Else
				Me.Hide()
				FrmEinstellungen.Show()
			End If
		Catch ex As Exception
			DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
		End Try
	End Sub

	Private Sub SicherheitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SicherheitMenu.Click
		Try
			Me.Hide()
			frmPasswort.Show()
		Catch ex As Exception
			DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
		End Try
	End Sub

	Private Sub ImportListe_Click(sender As Object, e As EventArgs) Handles ImportMenu.Click
		Try
			GeladeneListeGeaendert = True
			GuiDateiImport()
			LokaleVariableSpeichern()

		Catch ex As Exception
			DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
		End Try
	End Sub

	Private Sub ListeLaden_Click(sender As Object, e As EventArgs) Handles ListeLadenMenu.Click
		Try
			'--- Alle Teile Laden
			ListeLadenGestartet = True
			SchaltflaecheEinzelllaufImportieren()
			HauptleisteAnzeige()
			ListeLadenGestartet = False

		Catch ex As Exception
			DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
		End Try
	End Sub

	Private Sub Tbx_PPFilter_Click(sender As Object, e As EventArgs) Handles tbx_PPFilter.Click
		Try
			Dim i As String = tbx_PPFilter.Text
			' Selecting the whole filter text on click means the next keystroke replaces it.
			tbx_PPFilter.SelectionStart = 0
			tbx_PPFilter.SelectionLength = i.Length
		Catch ex As Exception
			DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
		End Try
	End Sub

	Private Sub Tbx_PPFilter_TextChanged(sender As Object, e As EventArgs) Handles tbx_PPFilter.TextChanged
		Try
			' The filter is not applied in the key event. The list reloads on the TimerSetFilter
			' tick.
			TimerSetFilter.Start()
		Catch ex As Exception
			DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
		End Try
	End Sub

	Private Sub TimerSetFilter_Tick(sender As Object, e As EventArgs) Handles TimerSetFilter.Tick
		Try
			TimerSetFilter.Stop()
			FilterKrit = tbx_PPFilter.Text
			' The list-changed flag is saved and restored around the reload, so filtering the view
			' does not alter it.
			ListeAenderungStand = GeladeneListeGeaendert
			SchaltflaecheEinzelllaufLaden()
			GeladeneListeGeaendert = ListeAenderungStand
		Catch ex As Exception
			DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
		End Try
	End Sub

	Private Sub NeuToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NeuMenue.Click
		Try
			EinzellprogrammListe()
		Catch ex As Exception
			DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
		End Try
	End Sub

	Private Sub LizenzinToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LizenzinfoMenu.Click
		Try
			Dim License As New Engine_PCDLRN.License
			Dim returnCode As Boolean
			Dim oLicenseCommands As Engine_PCDLRN.License.MSGBoxComments_ApplicationInformations
			' Setting for the License Informations
			MSGBOXCommentsApplicationInformations = AllLicenseInformations(oLicenseCommands)
			' Both menu entries build the same message texts through AllLicenseInformations, and
			' each shows the main form afterwards.
			returnCode = License.ShowLicenseInformations(MSGBOXCommentsApplicationInformations)
			Me.Show()

		Catch ex As Exception
			DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
		End Try
	End Sub

	Private Sub MnuManual_Click(sender As Object, e As EventArgs) Handles MnuManual.Click
		OpenManual()
	End Sub

	Private Sub InfoUeber_Click(sender As Object, e As EventArgs) Handles InfoUeberMenu.Click
		Try
			Dim License As New Engine_PCDLRN.License
			Dim returnCode As Boolean
			Dim oLicenseCommands As Engine_PCDLRN.License.MSGBoxComments_ApplicationInformations
			' Setting for the License Informations
			MSGBOXCommentsApplicationInformations = AllLicenseInformations(oLicenseCommands)
			returnCode = License.ShowApplicationInfos(MSGBOXCommentsApplicationInformations)
			Me.Show()
		Catch ex As Exception
			DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
		End Try
	End Sub

	Private Sub PPAuswahl_Tick(sender As Object, e As EventArgs) Handles PPAuswahl.Tick
		Try
			' The timer is disabled before adding parts, so each enable of PPAuswahl runs
			' PPHinzufuegen once.
			PPAuswahl.Enabled = False
			PPHinzufuegen()
		Catch ex As Exception
			DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
		End Try
	End Sub

	Private Sub ProgrammSchließenMenu_Click(sender As Object, e As EventArgs) Handles ProgrammSchließenMenu.Click
		Dim ReturnCode As Boolean
		Try
			' The menu item is disabled before CloseRoutine runs, blocking a second click during
			' shutdown. It stays disabled whatever the routine returns.
			ProgrammSchließenMenu.Enabled = False
			ReturnCode = CloseRoutine()
		Catch ex As Exception
			DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
		End Try
	End Sub

	Private Sub MenuDeutsch_Click(sender As Object, e As EventArgs) Handles MenuDeutsch.Click
		Try
			' The language name is set first, because SpracheLaden reads it. The path parts are
			' then determined again after the texts are reloaded.
			Languege.curSprache = "Deutsch"
			SpracheLaden()
			ProgrammPfadBestandsteileErmitteln()
		Catch ex As Exception
			DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
		End Try
	End Sub

	Private Sub MenuEnglisch_Click(sender As Object, e As EventArgs) Handles MenuEnglisch.Click
		Try
			Languege.curSprache = "Englisch"
			SpracheLaden()
			ProgrammPfadBestandsteileErmitteln()
		Catch ex As Exception
			DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
		End Try
	End Sub

	Private Sub MenuPolnisch_Click(sender As Object, e As EventArgs) Handles MenuPolnisch.Click
		Try
			Languege.curSprache = "Polnisch"
			SpracheLaden()
			ProgrammPfadBestandsteileErmitteln()
		Catch ex As Exception
			DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
		End Try
	End Sub

End Class
