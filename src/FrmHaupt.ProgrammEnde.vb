' Ends a measurement-program run for the three run types Einfachlauf, Mehrfachlauf and
' Palettenlauf and cleans up after it. A per-type end timer, or TimerEndProgram, which dispatches
' on APPSetting.Lauftyp, polls AlleProcesseGeschlossen. Each tick stops its timer, re-arms it
' while processes remain open, and shows their names in frmAnzeigeDerProzesse only when that list
' changed. Once all are closed it starts the matching TimerProzesseGeschlossen timer; for pallet
' runs that follow-up colours the measured place, advances through PalletPlaces or calls
' NachDemLetztenProgrammlaufPalettenlauf. DeletePartProgramAndFiles picks file suffixes per run
' type and local-copy mode and hands them to DeleteMrData, which deletes or moves the files.
Partial Public Class FrmHaupt
    Inherits System.Windows.Forms.Form

    '==================================================================================================================================================================================================
    '==================================================================================================================================================================================================

    Public Sub DeletePartProgramAndFiles()
        Try
            Dim Endungen As New List(Of String)
            ' Chooses which companion files of the part program to delete by run type and by
            ' whether the run used a local program copy. A Lauftyp other than the three named
            ' values leaves the suffix list empty, so nothing is deleted; any exception is only
            ' logged.
            Select Case APPSetting.Lauftyp
                Case "Einfachlauf"
                    Select Case APPSetting.MessungMitLokalerProgrammKopie
                        Case False
                            ' Without a local copy only the files with the ^ and ~ suffixes next
                            ' to the program are removed; the program itself and its data files
                            ' stay in place.
                            Endungen = New List(Of String) From {".PRG^", ".PRG~"}
                        Case True
                            ' With a local copy every working file of the copy goes, including the
                            ' value file. The mini-routines file is matched by DeleteMrData and
                            ' moved back beside APPSetting.ProgrammQuelle instead of being
                            ' deleted.
                            Endungen = New List(Of String) From {".CAD", ".PRG", ".PRG^", ".PRG~", ".cfg", ".ce_cfg", ".val", ".MiniRoutines.xml"}
                    End Select
                    ' ProgrammVerzeichnis is treated as a full program path: DeleteMrData strips
                    ' its extension and appends each suffix, so C:\Mess\Teil.PRG yields
                    ' C:\Mess\Teil.PRG^, C:\Mess\Teil.cfg and so on.
                    DeleteMrData(ProgrammVerzeichnis, Endungen, False)
                Case "Mehrfachlauf"
                    Select Case APPSetting.MessungMitLokalerProgrammKopie
                        Case False
                            Endungen = New List(Of String) From {".PRG^", ".PRG~"}
                        Case True
                            ' Only the last call of the list removes the .PRG and .CAD files of
                            ' the local copy; earlier calls delete only the ^ and ~ files, the
                            ' configuration files and the mini-routines file.
                            Select Case LetzterAufrufInDerListe()
                                Case True
                                    Endungen = New List(Of String) From {".PRG", ".CAD", ".PRG^", ".PRG~", ".cfg", ".ce_cfg", ".MiniRoutines.xml"}
                                Case Else
                                    Endungen = New List(Of String) From {".PRG^", ".PRG~", ".cfg", ".ce_cfg", ".MiniRoutines.xml"}
                            End Select
                    End Select
                    ' Each run of a multiple run has its own value file, so the run number is
                    ' appended in both branches. With AktuellerLauf = 3 the file Teil_3.val is
                    ' removed, while a plain Teil.val is never in this list.
                    Endungen.Add("_" & AktuellerLauf & ".val")
                    DeleteMrData(ProgrammVerzeichnis, Endungen, False)
                Case "Palettenlauf"
                    Select Case APPSetting.MessungMitLokalerProgrammKopie
                        Case False
                            ' Without a local copy the pallet files sit beside the source program
                            ' with an underscore before the suffix. For example,
                            ' X:\Quelle\Teil.PRG leads to X:\Quelle\Teil_.PRG, Teil_.val and
                            ' Teil_.P2X.
                            Endungen = New List(Of String) From {"_.CAD", "_.PRG", "_.PRG^", "_.PRG~", "_.cfg", "_.ce_cfg", "_.val", "_.P2X", "_.MiniRoutines.xml"}
                            ' Auswahl is a form field, not a local, so the path chosen here stays
                            ' set after the call.
                            Auswahl = APPSetting.ProgrammQuelle
                        Case True
                            ' With a local copy both the plain and the underscore variants are
                            ' removed, plus the .default file.
                            Endungen = New List(Of String) From {".CAD", "_.CAD", ".PRG", ".PRG^", ".PRG~", "_.PRG", "_.PRG^", "_.PRG~", ".cfg", "_.cfg", ".ce_cfg", "_.ce_cfg", ".val", "_.val", ".P2X", "_.P2X", ".MiniRoutines.xml", "_.MiniRoutines.xml", ".default"}
                            Dim Quelle As String = APPSetting.ProgrammQuelle
                            ' Rebuilds the local copy path from the default folder and the
                            ' source's file name. ProgrammDefaultPath C:\Lokal\ and ProgrammQuelle
                            ' X:\Quelle\Teil.PRG give C:\Lokal\Teil.PRG. A source without a
                            ' backslash is used whole as the file name.
                            Auswahl = APPSetting.ProgrammDefaultPath & Split(Quelle, "\")(Split(Quelle, "\").Length - 1)
                    End Select
                    ' True makes DeleteMrData treat only names ending in _.MiniRoutines.xml as
                    ' mini-routine files to move back. The plain .MiniRoutines.xml of the copy is
                    ' deleted like the rest, unless the base name itself ends with an underscore.
                    DeleteMrData(Auswahl, Endungen, True)
            End Select
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes, for one program path, every file formed by its directory, its extension-less name
    ''' and one of the given suffixes. Missing files are skipped. Each file is handled in its own
    ''' Try, so one locked or failing file does not stop the remaining suffixes; those per-file
    ''' errors are swallowed without a log entry.
    ''' </summary>
    Private Sub DeleteMrData(mrName As String, mrData As List(Of String), Optional _miniRoutine As Boolean = False)
        Dim DateiName, Verzeichnis, Basispfad, MiniRoutineEndung As String
        Try
            DateiName = IO.Path.GetFileNameWithoutExtension(mrName)
            Verzeichnis = IO.Path.GetDirectoryName(mrName)
            ' Suffixes are appended to the name without its extension, so each must carry its own
            ' dot or underscore.
            Basispfad = Verzeichnis & "\" & DateiName
            MiniRoutineEndung = ".MINIROUTINES.XML"
            ' The match is case-insensitive because the built file name is upper-cased before
            ' comparison. In pallet mode the underscore form is required.
            If _miniRoutine Then MiniRoutineEndung = "_.MINIROUTINES.XML"
            For Each Endung As String In mrData
                Dim Datei As String = Basispfad & Endung
                Try
                    If IO.File.Exists(Datei) Then
                        ' Files with ^ or ~ suffixes first get their attributes reset to Normal,
                        ' because File.Delete refuses read-only files.
                        If Endung.EndsWith("^"c) Or Endung.EndsWith("~"c) Then SetAttr(Datei, FileAttribute.Normal)
                        If Datei.ToUpper().EndsWith(MiniRoutineEndung) Then
                            Try
                                ' Mini-routine files are moved back next to the source program
                                ' before the delete step, overwriting one already there. The
                                ' underscore is stripped from the suffix, so
                                ' Teil_.MiniRoutines.xml ends up as
                                ' X:\Quelle\Teil.MiniRoutines.xml. ChangeExtension replaces only
                                ' the last extension of ProgrammQuelle.
                                My.Computer.FileSystem.MoveFile(Datei, IO.Path.ChangeExtension(APPSetting.ProgrammQuelle, Replace(Endung, "_", "")), True)
                            Catch ex As Exception
                            End Try
                        End If
                        ' Checked again because a successful move has already removed the file. If
                        ' the move failed, the file is deleted here instead.
                        If IO.File.Exists(Datei) Then IO.File.Delete(Datei)
                    End If
                Catch ex As Exception
                End Try
            Next
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, False)
        End Try
    End Sub

    ''' <summary>
    ''' Polling tick for a single run. It waits until AlleProcesseGeschlossen reports every process
    ''' closed, then hands over to TimerProzesseGeschlossenEinfachlauf.
    ''' </summary>
    Private Sub TimerProgrammEndeEinfachlauf_Tick(sender As Object, e As EventArgs) Handles TimerProgrammEndeEinfachlauf.Tick
        Try
            '=================================================================================================================================================
            TimerSetzen(TimerProgrammEndeEinfachlauf, False)
            ' The timer was stopped just above so a slow check cannot overlap the next tick. Every
            ' path that must keep polling re-arms it explicitly.
            Select Case AlleProcesseGeschlossen()
                Case False
                    ' The process list is redrawn only on the first detection, or when the
                    ' semicolon-separated list text differs from the one last shown. This keeps
                    ' unchanged polls from refilling the list box. VB's Or evaluates both
                    ' comparisons.
                    If MsgboxAngezeigt = False Or AlteListeDerNichtGeschlossenenProzesse <> mdlGlobaleVariablen.ListeDerNichtGeschlossenenProzesse Then
                        MsgboxAngezeigt = True
                        AlteListeDerNichtGeschlossenenProzesse = ListeDerNichtGeschlossenenProzesse
                        '=================================================================================================================================================
                        If IsNothing(PCD.Part.OldBasic) = False Then
                            ' Stores the out-of-tolerance count that the pallet follow-up uses for
                            ' its result colour. It is read only when OldBasic exists; otherwise
                            ' the previous value stays.
                            AnzahlDerOOTMerkmale = PCD.Part.OldBasic.GetDimOutTol
                        End If
                        '===========================================================================================================================================================
                        frmAnzeigeDerProzesse.Show()
                        ' Starts the frame-colour timer, which stays on while processes remain
                        ' open and is switched off in the all-closed branch.
                        TimerRahmenFarbeProzesseUmschalten.Enabled = True
                        With frmAnzeigeDerProzesse.lbxProzesse
                            Dim ListeDerProzesse As New List(Of String)
                            ' Each semicolon-separated entry becomes one list item. BeginUpdate
                            ' and EndUpdate keep the list box from repainting between Clear and
                            ' AddRange.
                            ListeDerProzesse = mdlGlobaleVariablen.ListeDerNichtGeschlossenenProzesse.Split(";").ToList()
                            .BeginUpdate()
                            .Items.Clear()
                            .Items.AddRange(ListeDerProzesse.Cast(Of Object).ToArray())
                            .EndUpdate()
                        End With
                    End If
                    ' Re-arms the timer so the check repeats until every process has closed.
                    TimerSetzen(TimerProgrammEndeEinfachlauf, True)
                Case True
                    '===========================================================================================================================================================
                    mdlFunktionenBerechnungen.NachFensterSuchenUndSchliessen(mdlGlobaleVariablen.Languege.KommentareFuerMSGBOX(72))
                    '===========================================================================================================================================================
                    ListeDerNichtGeschlossenenProzesse = ""
                    ' Resetting the flag and the list clears the state shared by all end timers,
                    ' so the next program end shows its list afresh.
                    MsgboxAngezeigt = False
                    TimerRahmenFarbeProzesseUmschalten.Enabled = False
                    ' Hands control to the follow-up timer. This timer is not re-armed, so polling
                    ' ends here.
                    TimerSetzen(TimerProzesseGeschlossenEinfachlauf, True)
            End Select
            '=================================================================================================================================================
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Same polling flow as the single-run tick, for multiple runs. It also resets the progress bar
    ''' once all processes are closed.
    ''' </summary>
    Private Sub TimerProgrammEndeMehrfachlauf_Tick(sender As Object, e As EventArgs) Handles TimerProgrammEndeMehrfachlauf.Tick
        Try
            '=================================================================================================================================================

            TimerSetzen(TimerProgrammEndeMehrfachlauf, False)
            Select Case AlleProcesseGeschlossen()
                Case False
                    If MsgboxAngezeigt = False Or AlteListeDerNichtGeschlossenenProzesse <> mdlGlobaleVariablen.ListeDerNichtGeschlossenenProzesse Then
                        MsgboxAngezeigt = True
                        AlteListeDerNichtGeschlossenenProzesse = ListeDerNichtGeschlossenenProzesse
                        '=================================================================================================================================================
                        If IsNothing(PCD.Part.OldBasic) = False Then
                            AnzahlDerOOTMerkmale = PCD.Part.OldBasic.GetDimOutTol
                        End If
                        '=================================================================================================================================================
                        frmAnzeigeDerProzesse.Show()
                        TimerRahmenFarbeProzesseUmschalten.Enabled = True
                        With frmAnzeigeDerProzesse.lbxProzesse
                            Dim ListeDerProzesse As New List(Of String)
                            ListeDerProzesse = mdlGlobaleVariablen.ListeDerNichtGeschlossenenProzesse.Split(";").ToList()
                            .BeginUpdate()
                            .Items.Clear()
                            .Items.AddRange(ListeDerProzesse.Cast(Of Object).ToArray())
                            .EndUpdate()
                        End With
                    End If
                    ' Re-arms for the next poll while processes are still open.
                    TimerSetzen(TimerProgrammEndeMehrfachlauf, True)
                Case True
                    '=================================================================================================================================================
                    mdlFunktionenBerechnungen.NachFensterSuchenUndSchliessen(mdlGlobaleVariablen.Languege.KommentareFuerMSGBOX(72))
                    '=================================================================================================================================================
                    ListeDerNichtGeschlossenenProzesse = ""
                    MsgboxAngezeigt = False
                    TimerRahmenFarbeProzesseUmschalten.Enabled = False
                    TimerSetzen(TimerProzesseGeschlossenMehrfachlauf, True)
                    ' The progress bar is reset here for multiple runs; the pallet path resets it
                    ' in TimerProzesseGeschlossenPalettenlauf_Tick instead.
                    ValueSetzen(PP_Fortschritt, 0)
            End Select
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Pallet variant of the polling tick. It uses null-conditional access, so a missing Part does
    ''' not throw while the out-of-tolerance count is read.
    ''' </summary>
    Private Sub TimerProgrammEndePalettenlauf_Tick(sender As Object, e As EventArgs) Handles TimerProgrammEndePalettenlauf.Tick
        Try
            '=================================================================================================================================================
            TimerSetzen(TimerProgrammEndePalettenlauf, False)
            Select Case AlleProcesseGeschlossen()
                Case False
                    If MsgboxAngezeigt = False Or AlteListeDerNichtGeschlossenenProzesse <> mdlGlobaleVariablen.ListeDerNichtGeschlossenenProzesse Then
                        MsgboxAngezeigt = True
                        AlteListeDerNichtGeschlossenenProzesse = ListeDerNichtGeschlossenenProzesse
                        '=================================================================================================================================================
                        If mdlGlobaleVariablen.PCD.Part?.OldBasic IsNot Nothing Then
                            AnzahlDerOOTMerkmale = mdlGlobaleVariablen.PCD.Part.OldBasic.GetDimOutTol
                        End If
                        '===========================================================================================================================================================
                        frmAnzeigeDerProzesse.Show()
                        TimerRahmenFarbeProzesseUmschalten.Enabled = True
                        With frmAnzeigeDerProzesse.lbxProzesse
                            Dim ListeDerProzesse As New List(Of String)
                            ListeDerProzesse = mdlGlobaleVariablen.ListeDerNichtGeschlossenenProzesse.Split(";").ToList()
                            .BeginUpdate()
                            .Items.Clear()
                            .Items.AddRange(ListeDerProzesse.Cast(Of Object).ToArray())
                            .EndUpdate()
                        End With
                    End If
                    TimerSetzen(TimerProgrammEndePalettenlauf, True)
                Case True
                    '=================================================================================================================================================
                    mdlFunktionenBerechnungen.NachFensterSuchenUndSchliessen(mdlGlobaleVariablen.Languege.KommentareFuerMSGBOX(72))
                    '=================================================================================================================================================
                    ListeDerNichtGeschlossenenProzesse = ""
                    MsgboxAngezeigt = False
                    TimerRahmenFarbeProzesseUmschalten.Enabled = False
                    ' Starts TimerProzesseGeschlossenPalettenlauf_Tick, which marks the measured
                    ' place and selects the next one.
                    TimerSetzen(TimerProzesseGeschlossenPalettenlauf, True)
            End Select
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' System.Timers.Timer variant that combines the three per-type ticks and dispatches on
    ''' APPSetting.Lauftyp once all processes are closed. Its SynchronizingObject is the form, so
    ''' Elapsed runs on the form's thread and the controls can be touched directly.
    ''' </summary>
    Private Sub TimerEndProgram_Tick(sender As Object, e As EventArgs) Handles TimerEndProgram.Elapsed
        Try
            ' Stops the timer before the check so Elapsed cannot fire again while this handler
            ' runs.
            TimerEndProgram.Stop()
            Select Case AlleProcesseGeschlossen()
                Case True
                    Debug.Print("Case True")
                    '=================================================================================================================================================
                    mdlFunktionenBerechnungen.NachFensterSuchenUndSchliessen(mdlGlobaleVariablen.Languege.KommentareFuerMSGBOX(72))
                    '=================================================================================================================================================
                    ListeDerNichtGeschlossenenProzesse = ""
                    MsgboxAngezeigt = False
                    TimerSetzen(TimerRahmenFarbeProzesseUmschalten, False)
                    '========================================
                    'Prozesse als geschlossen anzeigen
                    '========================================
                    Select Case APPSetting.Lauftyp
                        ' An unlisted Lauftyp matches no case, so no follow-up timer starts and
                        ' the end handling stops after the reset above.
                        Case "Einfachlauf"
                            TimerSetzen(TimerProzesseGeschlossenEinfachlauf, True)
                        Case "Mehrfachlauf"
                            TimerSetzen(TimerProzesseGeschlossenMehrfachlauf, True)
                            ' Multiple runs also reset the progress bar, matching
                            ' TimerProgrammEndeMehrfachlauf_Tick.
                            ValueSetzen(PP_Fortschritt, 0)
                        Case "Palettenlauf"
                            TimerSetzen(TimerProzesseGeschlossenPalettenlauf, True)
                    End Select
                Case False
                    Debug.Print("Case False")
                    If MsgboxAngezeigt = False Or AlteListeDerNichtGeschlossenenProzesse <> mdlGlobaleVariablen.ListeDerNichtGeschlossenenProzesse Then
                        MsgboxAngezeigt = True
                        AlteListeDerNichtGeschlossenenProzesse = ListeDerNichtGeschlossenenProzesse
                        '=================================================================================================================================================
                        If mdlGlobaleVariablen.PCD.Part?.OldBasic IsNot Nothing Then
                            AnzahlDerOOTMerkmale = mdlGlobaleVariablen.PCD.Part.OldBasic.GetDimOutTol
                        End If
                        '===========================================================================================================================================================
                        frmAnzeigeDerProzesse.Show()
                        TimerRahmenFarbeProzesseUmschalten.Enabled = True
                        With frmAnzeigeDerProzesse.lbxProzesse
                            Dim ListeDerProzesse As New List(Of String)
                            ListeDerProzesse = mdlGlobaleVariablen.ListeDerNichtGeschlossenenProzesse.Split(";").ToList()
                            .BeginUpdate()
                            .Items.Clear()
                            .Items.AddRange(ListeDerProzesse.Cast(Of Object).ToArray())
                            .EndUpdate()
                        End With
                    End If
                    ' A new timer with a 3000 ms interval replaces the stopped one. Because a
                    ' Handles clause requires TimerEndProgram to be a WithEvents field, assigning
                    ' the new object moves this handler from the old instance to the new one.
                    TimerEndProgram = New Timers.Timer() With {
                        .Interval = 3000,
                        .SynchronizingObject = Me
                    }

                    ' Schedules the next poll three seconds later. The timer repeats, but the Stop
                    ' at the top of the handler leaves only one pending check.
                    TimerEndProgram.Start()
            End Select
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' One-shot follow-up after all processes of a pallet run have closed. It prepares the short
    ''' report, marks the measured place in dgvFictureAssignment by result, and updates
    ''' PalletPlaces. It then either starts the next place or finishes the job.
    ''' </summary>
    Private Sub TimerProzesseGeschlossenPalettenlauf_Tick(sender As Object, e As EventArgs) Handles TimerProzesseGeschlossenPalettenlauf.Tick
        Try
            ' Stops itself so the follow-up work runs once per hand-over.
            TimerSetzen(TimerProzesseGeschlossenPalettenlauf, False)
            '=======================================================
            'Anzeige für Auftragsergebnis vorbereiten
            '=======================================================
            If APPSetting.KurzberichtAnzeigen = True And PartTerminationType = 1 Then
                AnzeigeVorbereiten()
            End If
            '=======================================================
            If APPSetting.WirdGemessen = True Then
                If APPSetting.FicturePlaceResetPalettenlauf = True Then
                    'vorherigen Datensatz aktualisieren
                    Try
                        ' Saves the part under its program's full name with the first schema from
                        ' GetAvailableSchemasForSaveAs(True). Any exception is swallowed, so the
                        ' place marking still runs.
                        PCD.Part?.SaveAs3(PCD.App?.ActivePartProgram?.FullName, PCD.Part?.GetAvailableSchemasForSaveAs(True)(0), False)
                    Catch ex As Exception

                    End Try
                    PCD_Events = Nothing
                    Pcd_EventsMaschine = Nothing
                    '##################################################
                    Dim CurRowCol As RowCol = New RowCol()
                    ' Looks up the grid cell of the current pallet place. A Row or Col below 0
                    ' skips the picture below.
                    CurRowCol = MyMeasurePlaceRowCol(APPSetting.AktuellerLaufPalette)
                    Dim sPath = APPSetting.FolderAlleUserEinstellungen & "Files\PalletPictures\"

                    If mdlGlobaleVariablen.PCD.Part?.OldBasic IsNot Nothing Then
                        AnzahlDerOOTMerkmale = mdlGlobaleVariablen.PCD.Part.OldBasic.GetDimOutTol
                        ' Maps the out-of-tolerance count to a result class: 0 gives 1, up to
                        ' Val(WarnGrenze) gives 2, above that gives 3. With WarnGrenze "2", counts
                        ' 0, 2 and 3 give 1, 2 and 3. Without OldBasic both values keep what an
                        ' earlier run left.
                        APPSetting.ResultColorIndex = If(AnzahlDerOOTMerkmale = 0, 1, If(AnzahlDerOOTMerkmale <= Val(APPSetting.WarnGrenze), 2, 3)) ' good, critical (up to the warning limit), bad
                    End If
                    If CurRowCol.Row > -1 And CurRowCol.Col > -1 Then
                        '=================================================================================================================================================
                        If String.IsNullOrEmpty(APPSetting.WarnGrenze) = True Then
                            Select Case AnzahlDerOOTMerkmale > 0
                                Case True
                                    sPath &= "red.png"
                                Case False
                                    sPath &= "green.png"
                            End Select
                            ' Marshals to the form's thread when called from another thread;
                            ' otherwise the grid cell is set directly.
                            If Me.InvokeRequired Then
                                Me.Invoke(Sub()
                                              ShowImageFromFile(dgvFictureAssignment, CurRowCol.Col, CurRowCol.Row, sPath)
                                          End Sub)
                            Else

                                ShowImageFromFile(dgvFictureAssignment, CurRowCol.Col, CurRowCol.Row, sPath)
                            End If
                            '==========================================================
                        Else
                            ' With a warning limit the three classes map to the green, yellow and
                            ' red pictures of the PalletPictures folder.
                            Select Case APPSetting.ResultColorIndex
                                Case 1
                                    sPath &= "green.png"
                                Case 2
                                    sPath &= "yellow.png"
                                Case 3
                                    sPath &= "red.png"
                            End Select
                            If Me.InvokeRequired Then
                                Me.Invoke(Sub()
                                              ShowImageFromFile(dgvFictureAssignment, CurRowCol.Col, CurRowCol.Row, sPath)
                                          End Sub)
                            Else
                                ShowImageFromFile(dgvFictureAssignment, CurRowCol.Col, CurRowCol.Row, sPath)
                            End If
                            '==========================================================
                        End If
                        '=================================================================================================================================================
                    End If
                    If APPSetting.ProgrammkopieAnlegen Then ProgrammkopieSpeichern()
                    ' The measured place leaves the head of PalletPlaces. Without a further place it
                    ' was the last one of the job.
                    If PalletPlaces?.Count > 0 AndAlso PalletPlaces(0) = APPSetting.AktuellerLaufPalette Then PalletPlaces.RemoveAt(0)
                    ' Setting AnzahlProgramme to the current place sends the Select below into the
                    ' last-program branch. Example: PalletPlaces {4, 7} with place 4 becomes {7},
                    ' and the job continues at 7 if AnzahlProgramme exceeds 4. {4} becomes empty,
                    ' AnzahlProgramme becomes 4 and the job ends.
                    If PalletPlaces Is Nothing OrElse PalletPlaces.Count = 0 OrElse PalletPlaces(0) = -1 Then AnzahlProgramme = APPSetting.AktuellerLaufPalette
                    '##################################################
                    ProgrammVerzeichnis = ""
                    ' The program path was cleared just before, so the values taken over and
                    ' stored here carry no program directory.
                    AktuelleWerteUebernahme()
                    LokaleVariableSpeichern()
                End If
                '##################################################
                ValueSetzen(PP_Fortschritt, 0)
                ' Both branches run the same selection; the Invoke path only moves it to the
                ' form's thread. A current place above AnzahlProgramme matches neither case, and
                ' nothing further starts.
                If Me.InvokeRequired Then
                    Me.Invoke(Sub()
                                  Select Case True
                                      Case APPSetting.AktuellerLaufPalette < AnzahlProgramme
                                          ' Advances only while the head of PalletPlaces is a real
                                          ' place. With -1 or an empty list the current place
                                          ' stays, and TimerMessAblaufStart is enabled either way.
                                          If PalletPlaces IsNot Nothing AndAlso PalletPlaces.Count > 0 AndAlso PalletPlaces?.Item(0) > -1 Then
                                              APPSetting.AktuellerLaufPalette = PalletPlaces(0)
                                              tbx_AktuellerLauf.Text = APPSetting.AktuellerLaufPalette
                                              HauptleisteAnzeige()
                                          End If
                                          TimerMessAblaufStart.Enabled = True
                                      Case APPSetting.AktuellerLaufPalette = AnzahlProgramme
                                          '============================
                                          'Aktionen nach dem letzten Messprogramm des Messauftrages
                                          '============================
                                          NachDemLetztenProgrammlaufPalettenlauf()
                                          ' After the last place the pause button is hidden and
                                          ' reset to its stop image. Focus then goes to the
                                          ' barcode input or the part-count box.
                                          butPause.Visible = False
                                          APPSetting.MessungImPalettenlaufAngehalten = False
                                          butPause.BackgroundImage = My.Resources.Anhalten
                                          If APPSetting.AufBarCodeFokusSetzen = True Then BCAktivieren() Else tbx_AnzahlDerTeile.Focus()
                                          '==================================
                                  End Select
                              End Sub)
                Else
                    ' Same selection as the Invoke block above, run directly on the form's thread.
                    Select Case True
                        Case APPSetting.AktuellerLaufPalette < AnzahlProgramme
                            If PalletPlaces IsNot Nothing AndAlso PalletPlaces.Count > 0 AndAlso PalletPlaces?.Item(0) > -1 Then
                                APPSetting.AktuellerLaufPalette = PalletPlaces(0)
                                tbx_AktuellerLauf.Text = APPSetting.AktuellerLaufPalette
                                HauptleisteAnzeige()
                            End If
                            TimerMessAblaufStart.Enabled = True
                        Case APPSetting.AktuellerLaufPalette = AnzahlProgramme
                            '============================
                            'Aktionen nach dem letzten Messprogramm des Messauftrages
                            '============================
                            NachDemLetztenProgrammlaufPalettenlauf()
                            butPause.Visible = False
                            APPSetting.MessungImPalettenlaufAngehalten = False
                            butPause.BackgroundImage = My.Resources.Anhalten
                            If APPSetting.AufBarCodeFokusSetzen = True Then BCAktivieren() Else tbx_AnzahlDerTeile.Focus()
                            '==================================
                    End Select
                End If
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Finishes a whole pallet job: runs the before-close add-ons, closes the routine, waits and
    ''' resets job parameters and grids. It then runs the after-close add-ons, deletes the working
    ''' files, stores the values and sets the status bar to success or interruption.
    ''' </summary>
    Private Sub NachDemLetztenProgrammlaufPalettenlauf()
        Try
            PalletPlaces = Nothing
            RunAddOns(APPSetting.UseAddOns.UseAddOnBeforeProgramClose.Use, APPSetting.UseAddOns.UseAddOnBeforeProgramClose.ListOfUsedMethod, Languege.KommentareFuerMSGBOX(95), "Before closing part program")
            CloseRoutine()
            ' Blocks the calling thread for Zeit_ProgrammEnde milliseconds after CloseRoutine.
            ' When reached from the pallet tick, this is the form's thread.
            Threading.Thread.Sleep(APPSetting.Zeit_ProgrammEnde)

            ' The text boxes are restored from the parameters captured at job start before that
            ' object is set to Nothing below. Reversing the order would dereference Nothing.
            With GesetzteParameterAmMessauftragStartPalettenlauf
                tbx_AktuellerLauf.Text = .StartPlatz
                tbx_AnzahlDerTeile.Text = .AnzahlDerTeile
            End With
            MessauftragLaeuft = False
            StartSpannplatz = 1
            AnzahlDerTeile = 0
            '_____________________________________________________________________________________
            GesetzteParameterAmMessauftragStartPalettenlauf = Nothing
            '_____________________________________________________________________________________

            With dgvMessauftragPalettenlaufVariablenShow
                ' Variable values are cleared only when run variables are declared; the check uses
                ' LaufvariablenPalettenlauf, while the loop covers every grid row.
                If LaufvariablenPalettenlauf.Length > 0 Then
                    For i As Integer = 0 To .RowCount - 1
                        .Rows(i).Cells("VariablenWerte").Value = ""
                    Next
                End If
            End With

            With dgvMessauftragPalettenlaufBereiche
                If IsNothing(PalettenDeklarierteBereiche) = False Then
                    If PalettenDeklarierteBereiche.Length > 0 Then
                        For i As Integer = 0 To .RowCount - 1
                            ' Every area row is selected again with value 1 after the job.
                            .Rows(i).Cells("BereicheWahl").Value = 1
                        Next
                    End If
                End If
            End With

            ' The after-close add-ons run on the form's thread, marshalled there if needed.
            If Me.InvokeRequired Then
                Me.Invoke(Sub()
                              RunAddOns(APPSetting.UseAddOns.UseAddOnIfProgramClosed.Use, APPSetting.UseAddOns.UseAddOnIfProgramClosed.ListOfUsedMethod, Languege.KommentareFuerMSGBOX(96), "After closing part program")
                          End Sub)
            Else
                RunAddOns(APPSetting.UseAddOns.UseAddOnIfProgramClosed.Use, APPSetting.UseAddOns.UseAddOnIfProgramClosed.ListOfUsedMethod, Languege.KommentareFuerMSGBOX(96), "After closing part program")
            End If
            ' File cleanup follows the current APPSetting.Lauftyp; afterwards the current values
            ' are taken over and stored.
            DeletePartProgramAndFiles()
            AktuelleWerteUebernahme()
            LokaleVariableSpeichern()
            '==========================================================================
            BereicheNachMessungFreigeben()
            '==========================================================================
            Me.WindowState = APPSetting.curAPP_WindowState
            '==========================================================================
            If ParameterFehlen = True Or MRNotFound = True Then
                ' A missing parameter or program marks the job as interrupted in red. Both flags
                ' are cleared here so the next job starts without them.
                StatusText.Text = MessauftragWurdeUnterbrochen
                StatusText.BackColor = Color.LightCoral
                tooStatus.BackColor = Color.LightCoral
                ParameterFehlen = False
                MRNotFound = False
            Else
                StatusText.Text = MessauftragErgfolgreich
                StatusText.BackColor = Color.LightGreen
                tooStatus.BackColor = Color.LightGreen
            End If
            '==========================================================================
            HauptleisteAnzeige()
            If APPSetting.AufBarCodeFokusSetzen = True Then BCAktivieren()
            PallettComplited = True
            '==========================================================================
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

End Class
