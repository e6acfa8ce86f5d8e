' Keeps the job-list form's records and copies in step with a run: it appends a run line to a log
' file, saves the active part program, and copies it (plus its MiniRoutines XML) into a folder
' tree and file name built from settings, run type and date/time. It also fills the pallet-run
' variable and area grids and renumbers job-list rows. The methods share the PCD automation
' objects, the APPSetting values and several form-level fields. The copy routine saves the part in
' place before copying, so the copy holds the program's current state.
Imports System.IO
Imports System.IO.Ports
Imports System.Security.Cryptography
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports PCDLRN
Imports Microsoft.Office.Interop.Excel
Imports System.Xml
Partial Public Class FrmHaupt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Appends one line to PP.log in FolderAlleUserEinstellungen, only when LogDateiSchreiben is
    ''' set; the user name goes through StringErgaenzen with width 20 before being joined.
    ''' </summary>
    Public Sub LogProgrammSchreiben(ByVal curInfo As String)
        Try
            If APPSetting.LogDateiSchreiben Then
                Dim tmpNutzerName As String = StringErgaenzen(BenutzerName, 20)
                Dim curText As String = ""

                Dim IntFile As Integer
                ' FreeFile returns an unused file number; the FileOpen/FileClose pair below
                ' releases it within the same call.
                IntFile = FreeFile()

                ' The spaces after StartArt differ per mode to line up the user column, e.g.
                ' "Manual-Filestart" (16 chars) plus two spaces and "Barcode Reader" (14) plus
                ' four both reach 18. A StartArt not listed leaves curText empty, so an empty line
                ' is written.
                Select Case StartArt
                    Case "Manual-Filestart"
                        curText = Today & "  " & TimeOfDay & "  " & StartArt & "  " & tmpNutzerName & curInfo & " (" & PCDMISVersion & ")"
                    Case "Barcode Reader"
                        curText = Today & "  " & TimeOfDay & "  " & StartArt & "    " & tmpNutzerName & curInfo & " (" & PCDMISVersion & ")"
                    Case "Manual-Singles"
                        curText = Today & "  " & TimeOfDay & "  " & StartArt & "    " & tmpNutzerName & curInfo & " (" & PCDMISVersion & ")"
                    Case "Manual-Multiple"
                        curText = Today & "  " & TimeOfDay & "  " & StartArt & "   " & tmpNutzerName & curInfo & " (" & PCDMISVersion & ")"
                    Case "Manual-Pallet"
                        curText = Today & "  " & TimeOfDay & "  " & StartArt & "   " & tmpNutzerName & curInfo & " (" & PCDMISVersion & ")"
                End Select

                ' Append mode creates PP.log if it does not exist yet.
                FileOpen(IntFile, APPSetting.FolderAlleUserEinstellungen & "PP.log", OpenMode.Append)
                PrintLine(IntFile, curText)
                FileClose(IntFile)
            End If
        Catch ex As Exception
            ' Exceptions are handed to DebugdateiSchreibenUndSchliessen with their stack trace
            ' instead of being rethrown; every method below follows the same pattern.
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Caches the part's command collection in PCD.Cmds and sizes the progress bar to its count;
    ''' without a loaded part the maximum stays as it was.
    ''' </summary>
    Private Sub ProgrammLaenge()
        Try
            If PCD.Part IsNot Nothing Then
                PCD.Cmds = PCD.Part.Commands
                PP_Fortschritt.Maximum = PCD.Cmds.Count
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    Public Sub ProgrammkopieSpeichern()
        Try
            If Not IsNothing(PCD.App.ActivePartProgram) Then
                If Not IsNothing(PCD.Part) Then
                    ' Saves the active program over its own file with the first schema offered for
                    ' Save As, so the file copied at the end matches the program in memory.
                    PCD.Part.SaveAs3(PCD.App.ActivePartProgram.FullName, PCD.Part.GetAvailableSchemasForSaveAs(True)(0), False)
                    ' Path and name are joined without a separator, so Part.Path is expected to
                    ' end with one; the base folder built below relies on the same thing.
                    ProgrammVerzeichnis = PCD.Part.Path & PCD.Part.Name

                    Dim FolderAuftragsnummer As String = ""
                    Dim FolderJahr As String = ""
                    Dim FolderMonat As String = ""
                    Dim FolderTag As String = ""

                    Dim ProgrammName As String = ""
                    ' Cuts the extension off the part name: "ABC.PRG" loses four characters and
                    ' becomes "ABC". A pallet run cuts five characters instead. Any other Lauftyp
                    ' leaves ProgrammName empty.
                    Select Case APPSetting.Lauftyp
                        Case "Einfachlauf"
                            ProgrammName = Strings.Left(PCD.Part.Name, PCD.Part.Name.Length - 4)
                        Case "Mehrfachlauf"
                            ProgrammName = Strings.Left(PCD.Part.Name, PCD.Part.Name.Length - 4)
                        Case "Palettenlauf"
                            ProgrammName = Strings.Left(PCD.Part.Name, PCD.Part.Name.Length - 5)
                    End Select

                    ' Day, month, hour, minute and second are padded to two digits so names sort
                    ' correctly, e.g. day 7 becomes "07", and 9:07:03 becomes "09-07-03".
                    Dim tmpDay As String = Date.Today.Day.ToString
                    If tmpDay.Length = 1 Then tmpDay = "0" & tmpDay
                    Dim tmpMonth As String = Date.Today.Month.ToString
                    If tmpMonth.Length = 1 Then tmpMonth = "0" & tmpMonth
                    Dim tmpYear As String = Date.Today.Year.ToString

                    Dim tmpHour As String = TimeOfDay.Hour
                    If tmpHour.Length = 1 Then tmpHour = "0" & tmpHour
                    Dim tmpMinute As String = TimeOfDay.Minute
                    If tmpMinute.Length = 1 Then tmpMinute = "0" & tmpMinute
                    Dim tmpSecond As String = TimeOfDay.Second
                    If tmpSecond.Length = 1 Then tmpSecond = "0" & tmpSecond
                    Dim tmpDatum As String = tmpDay & "-" & tmpMonth & "-" & tmpYear
                    Dim tmpZeit As String = tmpHour & "-" & tmpMinute & "-" & tmpSecond

                    ' Each of the four path levels holds the program name, year, month or day,
                    ' depending on which localized label in Languege.Einstellungen(24..27) the
                    ' setting matches; the variable names do not fix the content. A setting
                    ' matching none leaves the level empty and it is skipped below.
                    Select Case APPSetting.PfadTeil_1
                        Case Languege.Einstellungen(24)
                            FolderAuftragsnummer = ProgrammName
                        Case Languege.Einstellungen(25)
                            FolderAuftragsnummer = tmpYear
                        Case Languege.Einstellungen(26)
                            FolderAuftragsnummer = tmpMonth
                        Case Languege.Einstellungen(27)
                            FolderAuftragsnummer = tmpDay
                    End Select

                    Select Case APPSetting.PfadTeil_2
                        Case Languege.Einstellungen(24)
                            FolderJahr = ProgrammName
                        Case Languege.Einstellungen(25)
                            FolderJahr = tmpYear
                        Case Languege.Einstellungen(26)
                            FolderJahr = tmpMonth
                        Case Languege.Einstellungen(27)
                            FolderJahr = tmpDay
                    End Select

                    Select Case APPSetting.PfadTeil_3
                        Case Languege.Einstellungen(24)
                            FolderMonat = ProgrammName
                        Case Languege.Einstellungen(25)
                            FolderMonat = tmpYear
                        Case Languege.Einstellungen(26)
                            FolderMonat = tmpMonth
                        Case Languege.Einstellungen(27)
                            FolderMonat = tmpDay
                    End Select

                    Select Case APPSetting.PfadTeil_4
                        Case Languege.Einstellungen(24)
                            FolderTag = ProgrammName
                        Case Languege.Einstellungen(25)
                            FolderTag = tmpYear
                        Case Languege.Einstellungen(26)
                            FolderTag = tmpMonth
                        Case Languege.Einstellungen(27)
                            FolderTag = tmpDay
                    End Select

                    Dim ProgrammkopiePfadKomplett As String = ""

                    ' Chooses the base folder: a configured copy path with a trailing backslash,
                    ' otherwise the part's own folder, or, for measuring from a local copy,
                    ' ProgrammUhrsprung with as many characters cut from its end as the part name
                    ' has.
                    If APPSetting.ProgrammkopiePfadGesetzt Then
                        ProgrammkopiePfadKomplett = APPSetting.ProgrammkopiePfad & "\"
                    Else
                        Select Case APPSetting.MessungMitLokalerProgrammKopie
                            Case False
                                ProgrammkopiePfadKomplett = PCD.Part.Path
                            Case True
                                ProgrammkopiePfadKomplett = Strings.Left(ProgrammUhrsprung, ProgrammUhrsprung.Length - PCD.Part.Name.Length) & "\"
                        End Select
                    End If

                    ' The first level is appended without a backslash because the base already
                    ' ends with one; later levels add their own. Each level is created when
                    ' missing, and MkDir only needs to make one folder because its parent was
                    ' handled in the step before.
                    If FolderAuftragsnummer <> "" Then
                        ProgrammkopiePfadKomplett = ProgrammkopiePfadKomplett & FolderAuftragsnummer
                        If Not Directory.Exists(ProgrammkopiePfadKomplett) Then MkDir(ProgrammkopiePfadKomplett)
                    End If

                    If FolderJahr <> "" Then
                        ProgrammkopiePfadKomplett = ProgrammkopiePfadKomplett & "\" & FolderJahr
                        If Not Directory.Exists(ProgrammkopiePfadKomplett) Then MkDir(ProgrammkopiePfadKomplett)
                    End If

                    If FolderMonat <> "" Then
                        ProgrammkopiePfadKomplett = ProgrammkopiePfadKomplett & "\" & FolderMonat
                        If Not Directory.Exists(ProgrammkopiePfadKomplett) Then MkDir(ProgrammkopiePfadKomplett)
                    End If

                    If FolderTag <> "" Then
                        ProgrammkopiePfadKomplett = ProgrammkopiePfadKomplett & "\" & FolderTag
                        If Not Directory.Exists(ProgrammkopiePfadKomplett) Then MkDir(ProgrammkopiePfadKomplett)
                    End If

                    ' Single and multiple runs name the copy "<date>__<time>____CopyOf_<part
                    ' name>".
                    Select Case APPSetting.Lauftyp
                        Case "Einfachlauf"
                            ProgrammkopiePfadKomplett = ProgrammkopiePfadKomplett & "\" & tmpDatum & "__" & tmpZeit & "____CopyOf_" & PCD.Part.Name
                        Case "Mehrfachlauf"
                            ProgrammkopiePfadKomplett = ProgrammkopiePfadKomplett & "\" & tmpDatum & "__" & tmpZeit & "____CopyOf_" & PCD.Part.Name
                        Case "Palettenlauf"
                            Dim PatternX As String = ""
                            Dim PatternY As String = ""
                            Dim tmpPatternDescription As String = ""
                            ' The two direction labels form a key that picks which axis offsets
                            ' label the current position. CLng rounds to a whole number and "\ 1"
                            ' keeps it whole, e.g. labels "X" and "Y" with ImPP_dX 120.6 and
                            ' ImPP_dY 40.2 give "X121" and "Y40". A key outside the six cases
                            ' leaves both parts empty.
                            Select Case Lbl_SpannplatzRichtung.Text & Lbl_ReihenRichtung.Text
                                Case "XY"
                                    PatternX = "X" & CLng(ImPP_dX) \ 1
                                    PatternY = "Y" & CLng(ImPP_dY) \ 1
                                Case "XZ"
                                    PatternX = "X" & CLng(ImPP_dX) \ 1
                                    PatternY = "Z" & CLng(ImPP_dZ) \ 1
                                Case "YZ"
                                    PatternX = "Y" & CLng(ImPP_dY) \ 1
                                    PatternY = "Z" & CLng(ImPP_dZ) \ 1
                                Case "YX"
                                    PatternX = "Y" & CLng(ImPP_dY) \ 1
                                    PatternY = "X" & CLng(ImPP_dX) \ 1
                                Case "ZX"
                                    PatternX = "Z" & CLng(ImPP_dZ) \ 1
                                    PatternY = "X" & CLng(ImPP_dX) \ 1
                                Case "ZY"
                                    PatternX = "Z" & CLng(ImPP_dZ) \ 1
                                    PatternY = "Y" & CLng(ImPP_dY) \ 1
                            End Select
                            ' With offsets 50 and 30 and fixture space 3 this yields
                            ' "____Pattern_XY_50X30_FixtureSpace_3_CurPosition_X121_Y40", so
                            ' copies from different pallet positions get distinct names.
                            tmpPatternDescription = "____Pattern_" & Lbl_SpannplatzRichtung.Text & Lbl_ReihenRichtung.Text & "_" _
                                                    & CLng(APPSetting.SpannplatzRichtungOffset) \ 1 & "X" _
                                                    & CLng(APPSetting.ReihenRichtungOffset) \ 1 & "_FixtureSpace_" & APPSetting.AktuellerLaufPalette & "_" _
                                                    & "CurPosition_" & PatternX & "_" & PatternY

                            ' Pallet copies are named from the shortened ProgrammName plus ".PRG"
                            ' rather than from Part.Name.
                            ProgrammkopiePfadKomplett = ProgrammkopiePfadKomplett & "\" & tmpDatum & "__" & tmpZeit & tmpPatternDescription & "____CopyOf_" & ProgrammName & ".PRG"
                    End Select

                    ' The MiniRoutines file sits beside the program with the same base name, e.g.
                    ' "ABC.PRG" pairs with "ABC.MiniRoutines.xml"; the new path mirrors this
                    ' beside the copy.
                    Dim MiniRoutinesPathOrigin As String = Path.Combine(Path.GetDirectoryName(ProgrammVerzeichnis), Path.GetFileNameWithoutExtension(ProgrammVerzeichnis)) & ".MiniRoutines.xml"
                    Dim MiniRoutinesPathNew As String = Path.Combine(Path.GetDirectoryName(ProgrammkopiePfadKomplett), Path.GetFileNameWithoutExtension(ProgrammkopiePfadKomplett)) & ".MiniRoutines.xml"

                    Dim uar As Engine.UserAccessRights = New Engine.UserAccessRights(ProgrammkopiePfadKomplett)
                    Dim DirPatExists As Boolean = uar.DirectoryPermissionsExist(APPSetting.FolderAlleUserEinstellungen, ProgrammkopiePfadKomplett, "FileCopy")

                    ' If DirectoryPermissionsExist returns False, the whole application exits
                    ' instead of copying.
                    If DirPatExists = False Then
                        System.Windows.Forms.Application.Exit()
                    Else
                        ' Each source is copied only if it exists, and an existing target is
                        ' overwritten.
                        If File.Exists(ProgrammVerzeichnis) Then File.Copy(ProgrammVerzeichnis, ProgrammkopiePfadKomplett, True)
                        If File.Exists(MiniRoutinesPathOrigin) Then File.Copy(MiniRoutinesPathOrigin, MiniRoutinesPathNew, True)
                    End If

                End If

            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the pallet grids only after values were entered and confirmed.
    ''' LaufvariablenPalettenlauf is indexed (run - 1, variable), so Length divided by the number of
    ''' programs gives the variables per run, e.g. 24 entries over 4 programs give rows 0 to 5.
    ''' </summary>
    Public Sub WerteAnzeigen()
        Try
            If WerteEingegebenUndBestaetigt Then
                Dim dgv As System.Windows.Forms.DataGridView
                If LaufvariablenPalettenlauf IsNot Nothing Then
                    dgv = dgvMessauftragPalettenlaufVariablenShow
                    ' The grid is writable only while values are set and is made read-only again
                    ' afterwards.
                    dgv.ReadOnly = False
                    If APPSetting.AktuellerLaufPalette <= DefinierteAnzahlDerProgramme Then
                        ' A row is added only when index d is past the existing rows, so rows keep
                        ' their names and the new row lands at index d because rows are filled in
                        ' order.
                        For d As Integer = 0 To LaufvariablenPalettenlauf.Length / DefinierteAnzahlDerProgramme - 1
                            If d < dgv.RowCount Then
                            Else
                                dgv.Rows.Add()
                                dgv.Rows.Item(d).Cells("Variablen").Value = PalettenDeklarierteVariablen(d).Name
                            End If
                            ' Unset entries show as an empty cell instead of leaving an older
                            ' run's value in place.
                            If IsNothing(LaufvariablenPalettenlauf(APPSetting.AktuellerLaufPalette - 1, d)) = False Then
                                If IsNothing(LaufvariablenPalettenlauf(APPSetting.AktuellerLaufPalette - 1, d)) = False Then
                                    dgv.Rows.Item(d).Cells("VariablenWerte").Value = LaufvariablenPalettenlauf(APPSetting.AktuellerLaufPalette - 1, d)
                                Else
                                    dgv.Rows.Item(d).Cells("VariablenWerte").Value = ""
                                End If
                            Else
                                dgv.Rows.Item(d).Cells("VariablenWerte").Value = ""
                            End If
                        Next
                    Else
                        For d As Integer = 0 To LaufvariablenPalettenlauf.Length / DefinierteAnzahlDerProgramme - 1
                            If d < dgv.RowCount Then dgv.Rows.Item(d).Cells("VariablenWerte").Value = ""
                        Next
                    End If
                    dgv.ReadOnly = True
                    ' Each group box is shown only when its grid has rows.
                    grb_VariablenTabelle.Visible = dgv.RowCount <> 0
                    dgv = Nothing
                End If
                ' The area grid is refreshed whether or not variables exist; each stored selection
                ' is converted with CBool into the check column.
                dgv = dgvMessauftragPalettenlaufBereiche
                For d = 0 To AuflistungDerAuswahlDerChckBoxen.Length - 1
                    If d < dgv.RowCount Then
                    Else
                        dgv.Rows.Add()
                        dgv.Rows.Item(d).Cells("Bereiche").Value = PalettenDeklarierteBereiche(d).Name
                    End If
                    dgv.Rows.Item(d).Cells("BereicheWahl").Value = CBool(AuflistungDerAuswahlDerChckBoxen(d))
                Next
                dgv.ReadOnly = True
                grb_BereicheTabelle.Visible = dgv.RowCount <> 0
                dgv = Nothing
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the 1-based row position into the number column of the grid whose Name matches, only
    ''' while APP_Open is set. Rows whose program or list cell equals "" keep their old number, e.g.
    ''' with row 1 blank the rows read 1, unchanged, 3. Only the grid's Name is read from MyDGV; the
    ''' named form field is updated.
    ''' </summary>
    Private Sub AktualisierenLaufendeNummer(ByRef MyDGV As System.Windows.Forms.DataGridView)
        Try
            If APPSetting.APP_Open Then
                Select Case MyDGV.Name
                    Case "dgvMessauftragEinzell"
                        With dgvMessauftragEinzell
                            For d = 0 To .RowCount - 1
                                If Not .Rows.Item(d).Cells("Programm_Einzell").Value = "" Then
                                    .Rows.Item(d).Cells("Nummer_Einzell").Value = d + 1
                                End If
                            Next
                        End With
                    Case "dgvMessauftragListen"
                        With dgvMessauftragListen
                            For d = 0 To .RowCount - 1
                                If Not .Rows.Item(d).Cells("Liste_Liste").Value = "" Then
                                    .Rows.Item(d).Cells("Nummer_Liste").Value = d + 1
                                End If
                            Next
                        End With
                    Case "dgvMessauftragListenPalettenlauf"
                        With dgvMessauftragListenPalettenlauf
                            For d = 0 To .RowCount - 1
                                If Not .Rows.Item(d).Cells("Programm_Liste").Value = "" Then
                                    .Rows.Item(d).Cells("Nummer_Liste").Value = d + 1
                                End If
                            Next
                        End With
                End Select
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Skipped while the form closes or a list is loading, so bulk changes do not mark the list as
    ''' changed; also requires Freigabe or an empty settings password. A removal always flags the
    ''' list changed and renumbers the rows.
    ''' </summary>
    Private Sub DgvMessauftragEinzell_RowsRemoved(sender As Object, e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles dgvMessauftragEinzell.RowsRemoved
        Try
            If APP_WirdGeschlossen = False And ListeWirdGeladen = False Then
                If Freigabe Or APPSetting.EinstellungenPasswort = "" Then
                    GeladeneListeGeaendert = True
                    AktualisierenLaufendeNummer(dgvMessauftragEinzell)
                End If
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Same guards as for removal, but the list is flagged changed only once APP_Open is set; the
    ''' renumbering call checks APP_Open itself.
    ''' </summary>
    Private Sub DgvMessauftragEinzell_RowsAdded(sender As Object, e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles dgvMessauftragEinzell.RowsAdded
        Try
            If APP_WirdGeschlossen = False And ListeWirdGeladen = False Then
                If Freigabe Or APPSetting.EinstellungenPasswort = "" Then
                    If APPSetting.APP_Open Then GeladeneListeGeaendert = True
                    AktualisierenLaufendeNummer(dgvMessauftragEinzell)
                End If
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub
End Class
