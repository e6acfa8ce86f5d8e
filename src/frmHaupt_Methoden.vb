' Event handlers and file helpers of the main form. The checkboxes copy their state straight into
' APPSetting flags, and the multi-run grid renumbers its rows whenever rows are added or removed.
' CopyFile and ProgrammKopieBereitstellen copy a part program and its companion files into the
' operator's default program folder, with the files chosen by run type. Both first check copy
' rights through Engine.UserAccessRights and end the whole application if the check fails.
' ProgrammKopieBereitstellen then redirects the shared field ProgrammVerzeichnis to the copy.
' Every method catches exceptions and passes only the stack trace to
' DebugdateiSchreibenUndSchliessen.
Imports System.IO

Partial Public Class frmHaupt
	Inherits System.Windows.Forms.Form

#Region "Declarations"
#End Region


    ''' <summary>
    ''' The setting changes as soon as the box is toggled, with no confirmation or validation.
    ''' </summary>
    Private Sub cbx_ProgrammAmEndeSchliessen_CheckedChanged(sender As Object, e As EventArgs) Handles cbx_ProgrammAmEndeSchliessen.CheckedChanged
		Try
			APPSetting.ProgrammAmEndeSchliessen = cbx_ProgrammAmEndeSchliessen.Checked

		Catch ex As Exception
			DebugdateiSchreibenUndSchliessen(ex.StackTrace)
		End Try
	End Sub

	Private Sub cbx_VariableCurRunImPPAktuallisieren_CheckedChanged(sender As Object, e As EventArgs) Handles cbx_VariableCurRunImPPAktuallisieren.CheckedChanged
		Try
			APPSetting.VariableCurRunImPPAktuallisieren = cbx_VariableCurRunImPPAktuallisieren.Checked

		Catch ex As Exception
			DebugdateiSchreibenUndSchliessen(ex.StackTrace)
		End Try
	End Sub

	Private Sub cbx_KommentarVariableAktuallisieren_CheckedChanged(sender As Object, e As EventArgs) Handles cbx_KommentarVariableAktuallisieren.CheckedChanged
		Try
			APPSetting.KommentarVariableAktuallisieren = cbx_KommentarVariableAktuallisieren.Checked

		Catch ex As Exception
			DebugdateiSchreibenUndSchliessen(ex.StackTrace)
		End Try
	End Sub

	Private Sub StartargumentlisteEinrichtenMenu_Click(sender As Object, e As EventArgs) Handles StartargumentlisteEinrichtenMenu.Click
		Try
			' The main form is hidden rather than closed, so it stays hidden until other code
			' shows it again.
			Me.Hide()
			frmStartargumentEinrichten.Show()
		Catch ex As Exception
			DebugdateiSchreibenUndSchliessen(ex.StackTrace)
		End Try
	End Sub

	Private Sub grt_Messauftrag_RowsAdded(sender As Object, e As DataGridViewRowsAddedEventArgs) Handles dgvMessauftragMehrfachlauf.RowsAdded
		Try
			With dgvMessauftragMehrfachlauf
				' Renumbering happens only while APPSetting.APP_Open is true, so rows added while
				' the flag is false keep whatever number they already had.
				If APPSetting.APP_Open Then
					' beim Zufügen eines Programmes die Nummerierung in der Liste entsprechend anpassen
					For iZAehler As Integer = 0 To .RowCount - 1
						' The number is the 1-based row index, and rows with an empty or Nothing
						' program cell are skipped but still count; rows A, empty, B get 1,
						' unchanged, 3.
						If Not .Rows(iZAehler).Cells("Programm_Mehrfach").Value = "" Then
							.Rows(iZAehler).Cells("Nummer_Mehrfach").Value = iZAehler + 1
						End If
					Next
				End If
			End With
		Catch ex As Exception
			DebugdateiSchreibenUndSchliessen(ex.StackTrace)
		End Try
	End Sub

	''' <summary>
	''' Uses the same loop as the RowsAdded handler, so a removal closes the gap in the numbering.
	''' </summary>
	Private Sub grt_Messauftrag_RowsRemoved(sender As Object, e As DataGridViewRowsRemovedEventArgs) Handles dgvMessauftragMehrfachlauf.RowsRemoved
		Try
			With dgvMessauftragMehrfachlauf
				If APPSetting.APP_Open Then
					' beim Entfernen eines Programmes die Nummerierung in der Liste entsprechend anpassen
					For iZAehler As Integer = 0 To .RowCount - 1
						If Not .Rows(iZAehler).Cells("Programm_Mehrfach").Value = "" Then
							.Rows(iZAehler).Cells("Nummer_Mehrfach").Value = iZAehler + 1
						End If
					Next
				End If
			End With
		Catch ex As Exception
			DebugdateiSchreibenUndSchliessen(ex.StackTrace)
		End Try
	End Sub


	''' <summary>
	''' The target is the default path plus the source's base name plus the extension, joined with
	''' no separator, so the default path must end with one; "C:\Prg\" and "D:\X\Teil.prg" with
	''' "PRG" give "C:\Prg\Teil.PRG". Returns True after a copy or when no copy is needed, and False
	''' only after an exception.
	''' </summary>
	Private Function CopyFile(ByVal PartProgramName As String, ByVal PartProgramDefaultPath As String, ByVal Extention As String, ByVal Lauftyp As String) As Boolean
		Dim PartProgramPath As String

		Try
			PartProgramPath = PartProgramDefaultPath & Path.GetFileNameWithoutExtension(PartProgramName) & "." & Extention

			' The comparison ignores case, so a source that already is the target is left alone.
			If PartProgramName.ToUpper <> PartProgramPath.ToUpper Then
				Dim objUser As New Engine.UserAccessRights(PartProgramPath)
				Dim AllowToExecute As Boolean = objUser.DirectoryPermissionsExist(APPSetting.FolderAlleUserEinstellungen, PartProgramPath, "FileCopy")

				' A denied check ends the process with End, so the caller never receives False for
				' it.
				If AllowToExecute = True Then
					Select Case Lauftyp
						Case "Einfachlauf"
							' The single run copies only when UebergebenImEinzelllauf is set, and
							' it deletes any existing target before copying.
							If APPSetting.UebergebenImEinzelllauf = True Then
								If File.Exists(PartProgramPath) Then
									Kill(PartProgramPath)
								End If
								FileCopy(PartProgramName, PartProgramPath)
							End If

						' The multi run always replaces the target, whatever the settings say.
						Case "Mehrfachlauf"
							If File.Exists(PartProgramPath) Then
								Kill(PartProgramPath)
							End If
							FileCopy(PartProgramName, PartProgramPath)

						Case "Palettenlauf"
							If APPSetting.UebergebenImPalettenlauf = True Then

								Dim PartProgramKopiePfadneu As String = ""
								' The pallet run writes to a name with a trailing underscore, for
								' example "C:\Prg\Teil_.PRG", so the plain target name is never
								' touched.
								PartProgramKopiePfadneu = PartProgramDefaultPath & Path.GetFileNameWithoutExtension(PartProgramPath) & "_" & "." & Extention

								' The source is rebuilt from its folder with the given extension,
								' which replaces the source's own extension. A backslash is
								' appended because GetDirectoryName returns the folder without a
								' trailing separator.
								Dim PartProgramOriginalPath As String = Path.GetDirectoryName(PartProgramName)
								If Strings.Right(PartProgramOriginalPath, 1) <> "\" Then
									PartProgramOriginalPath = PartProgramOriginalPath & "\"
								End If
								PartProgramOriginalPath = PartProgramOriginalPath & Path.GetFileNameWithoutExtension(PartProgramName) & "." & Extention
								If File.Exists(PartProgramKopiePfadneu) Then
									Kill(PartProgramKopiePfadneu)
								End If
								' A missing source is skipped silently.
								If File.Exists(PartProgramOriginalPath) Then
									FileCopy(PartProgramOriginalPath, PartProgramKopiePfadneu)
								End If
							End If
					End Select
				Else
					End
				End If
			End If
			Return True
		Catch ex As Exception
			DebugdateiSchreibenUndSchliessen(ex.StackTrace)
		End Try
		Return False
	End Function

	''' <summary>
	''' Expects ProgrammVerzeichnis to hold the full path of the selected program and Lauftyp to be
	''' set. The main copy always gets the .PRG extension.
	''' </summary>
	Public Sub ProgrammKopieBereitstellen()
		Try
			Dim Auswahl As Boolean
			Dim Bedienerprogrammpfad As String = ""

			' Cleared first, so after an exception ProgrammUhrsprung stays empty while
			' ProgrammVerzeichnis still points at the original.
			ProgrammUhrsprung = ""

			'Verzeichnis der Programme setzen
			Bedienerprogrammpfad = APPSetting.ProgrammDefaultPath
			Dim ProgrammKopiePfad As String = Bedienerprogrammpfad & Path.GetFileNameWithoutExtension(ProgrammVerzeichnis) & ".PRG"

			'Hauptprogramm in Bedienerverzeichnis kopieren, wenn nicht vorhanden im Bedienerverzeichnis 
			If ProgrammVerzeichnis.ToUpper <> ProgrammKopiePfad.ToUpper Then
				Dim objUser As New Engine.UserAccessRights(ProgrammKopiePfad)
				Dim AllowToExecute As Boolean = objUser.DirectoryPermissionsExist(APPSetting.FolderAlleUserEinstellungen, ProgrammKopiePfad, "FileCopy")

				If AllowToExecute = True Then
					FileCopy(ProgrammVerzeichnis, ProgrammKopiePfad)
				Else
					End
				End If
			End If
			' The .CAD file is copied for every run type. All companion paths are uppercased
			' before comparison, so detecting the same file ignores case.
			If File.Exists(Path.ChangeExtension(ProgrammVerzeichnis.ToUpper, "CAD")) Then
				If Path.ChangeExtension(ProgrammVerzeichnis.ToUpper, "CAD") <> Path.ChangeExtension(ProgrammKopiePfad.ToUpper, "CAD") Then
					FileCopy(Path.ChangeExtension(ProgrammVerzeichnis.ToUpper, "CAD"), Path.ChangeExtension(ProgrammKopiePfad.ToUpper, "CAD"))
				End If
			End If

			' Single and pallet runs copy cfg, val and ce_cfg only when their setting is on. The
			' multi run copies only ce_cfg, and any other Lauftyp value copies nothing more.
			Select Case Lauftyp
				Case "Einfachlauf"
					If APPSetting.UebergebenImEinzelllauf = True Then
						If File.Exists(Path.ChangeExtension(ProgrammVerzeichnis.ToUpper, "cfg")) Then
							If Path.ChangeExtension(ProgrammVerzeichnis.ToUpper, "cfg") <> Path.ChangeExtension(ProgrammKopiePfad.ToUpper, "cfg") Then
								FileCopy(Path.ChangeExtension(ProgrammVerzeichnis.ToUpper, "cfg"), Path.ChangeExtension(ProgrammKopiePfad.ToUpper, "cfg"))
							End If
						End If
						If File.Exists(Path.ChangeExtension(ProgrammVerzeichnis.ToUpper, "val")) Then
							If Path.ChangeExtension(ProgrammVerzeichnis.ToUpper, "val") <> Path.ChangeExtension(ProgrammKopiePfad.ToUpper, "val") Then
								FileCopy(Path.ChangeExtension(ProgrammVerzeichnis.ToUpper, "val"), Path.ChangeExtension(ProgrammKopiePfad.ToUpper, "val"))
							End If
						End If
						If File.Exists(Path.ChangeExtension(ProgrammVerzeichnis.ToUpper, "ce_cfg")) Then
							If Path.ChangeExtension(ProgrammVerzeichnis.ToUpper, "ce_cfg") <> Path.ChangeExtension(ProgrammKopiePfad.ToUpper, "ce_cfg") Then
								FileCopy(Path.ChangeExtension(ProgrammVerzeichnis.ToUpper, "ce_cfg"), Path.ChangeExtension(ProgrammKopiePfad.ToUpper, "ce_cfg"))
							End If
						End If
					End If

				Case "Mehrfachlauf"
					If File.Exists(Path.ChangeExtension(ProgrammVerzeichnis.ToUpper, "ce_cfg")) Then
						If Path.ChangeExtension(ProgrammVerzeichnis.ToUpper, "ce_cfg") <> Path.ChangeExtension(ProgrammKopiePfad.ToUpper, "ce_cfg") Then
							FileCopy(Path.ChangeExtension(ProgrammVerzeichnis.ToUpper, "ce_cfg"), Path.ChangeExtension(ProgrammKopiePfad.ToUpper, "ce_cfg"))
						End If
					End If

				Case "Palettenlauf"
					If APPSetting.UebergebenImPalettenlauf Then
						If File.Exists(Path.ChangeExtension(ProgrammVerzeichnis.ToUpper, "cfg")) Then
							If Path.ChangeExtension(ProgrammVerzeichnis.ToUpper, "cfg") <> Path.ChangeExtension(ProgrammKopiePfad.ToUpper, "cfg") Then
								FileCopy(Path.ChangeExtension(ProgrammVerzeichnis.ToUpper, "cfg"), Path.ChangeExtension(ProgrammKopiePfad, "cfg"))
							End If
						End If
						If File.Exists(Path.ChangeExtension(ProgrammVerzeichnis.ToUpper, "val")) Then
							If Path.ChangeExtension(ProgrammVerzeichnis.ToUpper, "val") <> Path.ChangeExtension(ProgrammKopiePfad.ToUpper, "val") Then
								FileCopy(Path.ChangeExtension(ProgrammVerzeichnis.ToUpper, "val"), Path.ChangeExtension(ProgrammKopiePfad.ToUpper, "val"))
							End If
						End If
						If File.Exists(Path.ChangeExtension(ProgrammVerzeichnis.ToUpper, "ce_cfg")) Then
							If Path.ChangeExtension(ProgrammVerzeichnis.ToUpper, "ce_cfg") <> Path.ChangeExtension(ProgrammKopiePfad.ToUpper, "ce_cfg") Then
								FileCopy(Path.ChangeExtension(ProgrammVerzeichnis.ToUpper, "ce_cfg"), Path.ChangeExtension(ProgrammKopiePfad.ToUpper, "ce_cfg"))
							End If
						End If
					End If
			End Select

			' After this, later code works on the copy, and the original stays in
			' ProgrammUhrsprung. A second call would take the copy as its source, find the paths
			' equal and copy nothing.
			ProgrammUhrsprung = ProgrammVerzeichnis
			ProgrammVerzeichnis = ProgrammKopiePfad

		Catch ex As Exception
			DebugdateiSchreibenUndSchliessen(ex.StackTrace)
		End Try
	End Sub


	Private Sub ProgrammLaenge()
		Try
			' PCD_Part must already be set. The progress bar's range then runs from its minimum up
			' to the number of commands in the part.
			PCD_Cmds = PCD_Part.Commands
			'Nachschauen wieviele Objekte oder Elemente er hat, die an bestimmter Position im Text stehen.
			PP_Fortschritt.Maximum = PCD_Cmds.Count

		Catch ex As Exception
			DebugdateiSchreibenUndSchliessen(ex.StackTrace)
		End Try
	End Sub

End Class
