' Saves the active measurement program and copies it into a folder tree built from settings,
' naming the copy by date, time and, for pallet runs, the fixture pattern and current position. It
' also shows the current pallet run's variable values and selected areas in two read-only grids,
' and renumbers the filled rows of the order grids. ProgrammkopieSpeichern reads the shared
' PCD_App, PCD_Part, Lauftyp and APPSetting state and writes the shared ProgrammVerzeichnis field.
' Any exception in these routines is caught and only its stack trace is written to the debug file.
Option Strict Off

Imports System.Threading
Imports System.Xml.XPath
Imports System.IO
Imports System.Runtime.InteropServices

Imports PCDMIS_OI.mdlGlobaleVariablen
Imports PCDMIS_OI.mdlFunktionenBerechnungen

Partial Public Class frmHaupt
    Inherits System.Windows.Forms.Form

#Region "Eigene Variablen"


    'Variablen um die Anzahl der Durchläufe zu ermiteln

#End Region

#Region "Steuerelemente"

#End Region

#Region " Event-Handlers"

#End Region

    ''' <summary>
    ''' Builds the copy path from base folder, up to four configurable subfolder levels and a
    ''' generated file name. It then copies the saved program there, but only when the user's access
    ''' rights allow a FileCopy into that path.
    ''' </summary>
    Public Sub ProgrammkopieSpeichern()
        Try
            ' Both the active program and PCD_Part must be set, otherwise nothing is saved or
            ' copied.
            If Not IsNothing(PCD_App.ActivePartProgram) Then
                If Not IsNothing(PCD_Part) Then
                    ' Saving first makes the file on disk match the open program, because FileCopy
                    ' reads from disk and not from the editor.
                    PCD_Part.Save()
                    ' PCD_Part.Path already ends with a separator, so appending Name gives the
                    ' full source file path used by FileCopy later.
                    ProgrammVerzeichnis = PCD_Part.Path & PCD_Part.Name

                    Dim Teil1 As String = ""
                    Dim Teil2 As String = ""
                    Dim Teil3 As String = ""
                    Dim Teil4 As String = ""
                    Dim Datum, strTag, strMonat, strJahr, Uhrzeit, strStunde, strMinute, strSekunde As String
                    Dim ProgrammName As String = ""
                    Dim Zielpfad As String
                    Dim Rechte As Engine.UserAccessRights
                    Dim Erlaubt As Boolean

                    ' Strips the extension from the program name, four characters for single and
                    ' multiple runs and five for pallet runs. For example, an 8-character name
                    ' keeps its first 4 characters in a single run. Any other Lauftyp leaves
                    ' ProgrammName empty.
                    Select Case Lauftyp
                        Case "Einfachlauf"
                            ProgrammName = Strings.Left(PCD_Part.Name, PCD_Part.Name.Length - 4)
                        Case "Mehrfachlauf"
                            ProgrammName = Strings.Left(PCD_Part.Name, PCD_Part.Name.Length - 4)
                        Case "Palettenlauf"
                            ProgrammName = Strings.Left(PCD_Part.Name, PCD_Part.Name.Length - 5)
                    End Select

                    ' Day, month, hour, minute and second are zero-padded to two digits, so 7
                    ' becomes "07" and names sort correctly as text.
                    strTag = Today.Day.ToString
                    If strTag.Length = 1 Then strTag = "0" & strTag
                    strMonat = Today.Month.ToString
                    If strMonat.Length = 1 Then strMonat = "0" & strMonat
                    strJahr = Today.Year.ToString
                    strStunde = CStr(TimeOfDay.Hour)
                    If strStunde.Length = 1 Then strStunde = "0" & strStunde
                    strMinute = CStr(TimeOfDay.Minute)
                    If strMinute.Length = 1 Then strMinute = "0" & strMinute
                    strSekunde = CStr(TimeOfDay.Second)
                    If strSekunde.Length = 1 Then strSekunde = "0" & strSekunde

                    ' Hyphens separate the parts because colons are not allowed in Windows file
                    ' names, giving DD-MM-YYYY and HH-MM-SS.
                    Datum = strTag & "-" & strMonat & "-" & strJahr
                    Uhrzeit = strStunde & "-" & strMinute & "-" & strSekunde

                    ' Each of the four path settings is compared with localized labels 24 to 27,
                    ' which select program name, year, month or day. A setting matching none of
                    ' them leaves that level empty, and the level is then skipped.
                    Select Case APPSetting.PfadTeil_1
                        Case Languege.Einstellungen(24)
                            Teil1 = ProgrammName
                        Case Languege.Einstellungen(25)
                            Teil1 = strJahr
                        Case Languege.Einstellungen(26)
                            Teil1 = strMonat
                        Case Languege.Einstellungen(27)
                            Teil1 = strTag
                    End Select

                    Select Case APPSetting.PfadTeil_2
                        Case Languege.Einstellungen(24)
                            Teil2 = ProgrammName
                        Case Languege.Einstellungen(25)
                            Teil2 = strJahr
                        Case Languege.Einstellungen(26)
                            Teil2 = strMonat
                        Case Languege.Einstellungen(27)
                            Teil2 = strTag
                    End Select

                    Select Case APPSetting.PfadTeil_3
                        Case Languege.Einstellungen(24)
                            Teil3 = ProgrammName
                        Case Languege.Einstellungen(25)
                            Teil3 = strJahr
                        Case Languege.Einstellungen(26)
                            Teil3 = strMonat
                        Case Languege.Einstellungen(27)
                            Teil3 = strTag
                    End Select

                    Select Case APPSetting.PfadTeil_4
                        Case Languege.Einstellungen(24)
                            Teil4 = ProgrammName
                        Case Languege.Einstellungen(25)
                            Teil4 = strJahr
                        Case Languege.Einstellungen(26)
                            Teil4 = strMonat
                        Case Languege.Einstellungen(27)
                            Teil4 = strTag
                    End Select

                    ' A configured copy path wins. Otherwise the copy goes next to the running
                    ' program, or, when measuring with a local copy, into the folder of
                    ' ProgrammUhrsprung, found by cutting the part name length off its end.
                    Zielpfad = ""
                    If APPSetting.ProgrammkopiePfadGesetzt Then
                        Zielpfad = APPSetting.ProgrammkopiePfad & "\"
                    Else
                        Select Case APPSetting.MessungMitLokalerProgrammKopie
                            Case False
                                Zielpfad = PCD_Part.Path
                            Case True
                                Zielpfad = Strings.Left(ProgrammUhrsprung, ProgrammUhrsprung.Length - PCD_Part.Name.Length) & "\"
                        End Select
                    End If

                    ' The base path already ends with a backslash, so the first level is appended
                    ' directly while later levels add their own separator. Each missing folder is
                    ' created before the next level is added.
                    If Teil1 <> "" Then
                        Zielpfad &= Teil1
                        If Not Directory.Exists(Zielpfad) Then MkDir(Zielpfad)
                    End If
                    If Teil2 <> "" Then
                        Zielpfad = Zielpfad & "\" & Teil2
                        If Not Directory.Exists(Zielpfad) Then MkDir(Zielpfad)
                    End If
                    If Teil3 <> "" Then
                        Zielpfad = Zielpfad & "\" & Teil3
                        If Not Directory.Exists(Zielpfad) Then MkDir(Zielpfad)
                    End If
                    If Teil4 <> "" Then
                        Zielpfad = Zielpfad & "\" & Teil4
                        If Not Directory.Exists(Zielpfad) Then MkDir(Zielpfad)
                    End If

                    ' The file name is Datum__Uhrzeit____CopyOf_ followed by the full program
                    ' name, for example 05-03-YYYY__14-07-09____CopyOf_ plus the name.
                    Select Case Lauftyp
                        Case "Einfachlauf"
                            Zielpfad = Zielpfad & "\" & Datum & "__" & Uhrzeit & "____CopyOf_" & PCD_Part.Name
                        Case "Mehrfachlauf"
                            Zielpfad = Zielpfad & "\" & Datum & "__" & Uhrzeit & "____CopyOf_" & PCD_Part.Name
                        Case "Palettenlauf"
                            Dim Muster As String
                            Dim Richtung As String
                            Dim Position1 As String = ""
                            Dim Position2 As String = ""
                            ' The two direction labels combine into a code such as "XY". This code
                            ' picks which two axis offsets of the current position go into the
                            ' name. An unknown combination leaves both positions empty.
                            Richtung = Lbl_SpannplatzRichtung.Text & Lbl_ReihenRichtung.Text
                            Select Case Richtung
                                Case "XY"
                                    Position1 = "X" & ImPP_dX \ 1
                                    Position2 = "Y" & ImPP_dY \ 1
                                Case "XZ"
                                    Position1 = "X" & ImPP_dX \ 1
                                    Position2 = "Z" & ImPP_dZ \ 1
                                Case "YZ"
                                    Position1 = "Y" & ImPP_dY \ 1
                                    Position2 = "Z" & ImPP_dZ \ 1
                                Case "YX"
                                    Position1 = "Y" & ImPP_dY \ 1
                                    Position2 = "X" & ImPP_dX \ 1
                                Case "ZX"
                                    Position1 = "Z" & ImPP_dZ \ 1
                                    Position2 = "X" & ImPP_dX \ 1
                                Case "ZY"
                                    Position1 = "Z" & ImPP_dZ \ 1
                                    Position2 = "Y" & ImPP_dY \ 1
                            End Select
                            ' Because \ binds tighter than &, each offset is reduced to a whole
                            ' number before concatenation. With XY, offsets 50 and 30, fixture
                            ' space 2 and position 100/60 this gives
                            ' ____Pattern_XY_50X30_FixtureSpace_2_CurPosition_X100_Y60.
                            Muster = "____Pattern_" & Richtung & "_" & APPSetting.SpannplatzRichtungOffset \ 1 & "X" & APPSetting.ReihenRichtungOffset \ 1 & "_FixtureSpace_" & APPSetting.AktuellerLaufPalette & "_CurPosition_" & Position1 & "_" & Position2
                            ' The pallet copy uses the stripped program name with ".PRG" appended
                            ' instead of the original file name.
                            Zielpfad = Zielpfad & "\" & Datum & "__" & Uhrzeit & Muster & "____CopyOf_" & ProgrammName & ".PRG"
                    End Select

                    ' Without FileCopy permission in the settings folder rights, End terminates
                    ' the whole application at once, without the copy.
                    Rechte = New Engine.UserAccessRights(Zielpfad)
                    Erlaubt = Rechte.DirectoryPermissionsExist(APPSetting.FolderAlleUserEinstellungen, Zielpfad, "FileCopy")
                    If Erlaubt Then
                        FileCopy(ProgrammVerzeichnis, Zielpfad)
                    Else
                        End
                    End If
                End If
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the grids only after values were entered and confirmed. Rows are added only when the
    ''' grid has fewer than needed, so existing rows keep their names and only the value cells are
    ''' rewritten.
    ''' </summary>
    Public Sub WerteAnzeigen()
        Try
            If WerteEingegebenUndBestaetigt Then
                If LaufvariablenPalettenlauf IsNot Nothing Then
                    With dgvMessauftragPalettenlaufVariablenShow
                        .ReadOnly = False
                        ' The array is indexed by run (AktuellerLaufPalette - 1) and then by
                        ' variable. Total length divided by DefinierteAnzahlDerProgramme gives the
                        ' variables per run, for example 12 elements over 3 programs gives rows 0
                        ' to 3.
                        If APPSetting.AktuellerLaufPalette <= DefinierteAnzahlDerProgramme Then
                            For s As Integer = 0 To LaufvariablenPalettenlauf.Length / DefinierteAnzahlDerProgramme - 1
                                If Not (s < .RowCount) Then
                                    .Rows.Add()
                                    .Rows(s).Cells("Variablen").Value = PalettenDeklarierteVariablen(s)
                                End If
                                ' A Nothing entry shows as an empty cell rather than leaving the
                                ' previous run's value.
                                Select Case Not IsNothing(LaufvariablenPalettenlauf(APPSetting.AktuellerLaufPalette - 1, s))
                                    Case True
                                        Select Case Not IsNothing(LaufvariablenPalettenlauf(APPSetting.AktuellerLaufPalette - 1, s))
                                            Case True
                                                .Rows(s).Cells("VariablenWerte").Value = LaufvariablenPalettenlauf(APPSetting.AktuellerLaufPalette - 1, s)
                                            Case False
                                                .Rows(s).Cells("VariablenWerte").Value = ""
                                        End Select
                                    Case False
                                        .Rows(s).Cells("VariablenWerte").Value = ""
                                End Select
                            Next
                        Else
                            ' Once the current run is past the defined program count, existing
                            ' value cells are cleared instead of filled. Rows beyond the grid's
                            ' count are not created.
                            For d As Integer = 0 To LaufvariablenPalettenlauf.Length / DefinierteAnzahlDerProgramme - 1
                                If d < .RowCount Then .Rows(d).Cells("VariablenWerte").Value = ""
                            Next
                        End If
                        ' The grid is editable only while the code writes to it. The group box is
                        ' hidden when there are no rows.
                        .ReadOnly = True
                        grb_VariablenTabelle.Visible = .RowCount > 0
                    End With
                End If

                With dgvMessauftragPalettenlaufBereiche
                    ' One row per checkbox entry, with the stored value converted by CBool to a
                    ' checked state.
                    For b As Integer = 0 To AuflistungDerAuswahlDerChckBoxen.Length - 1
                        If Not (b < .RowCount) Then
                            .Rows.Add()
                            .Rows(b).Cells("Bereiche").Value = PalettenDeklarierteBereiche(b)
                        End If
                        .Rows(b).Cells("BereicheWahl").Value = CBool(AuflistungDerAuswahlDerChckBoxen(b))
                    Next
                    .ReadOnly = True
                    grb_BereicheTabelle.Visible = .RowCount > 0
                End With
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub



    ''' <summary>
    ''' Writes 1-based row numbers into the numbering column of the grid whose Name matches. It acts
    ''' on the form's own grid field rather than on the parameter.
    ''' </summary>
    Private Sub AktualisierenLaufendeNummer(ByRef MyDGV As DataGridView)
        Try
            If APPSetting.APP_Open Then
                Select Case MyDGV.Name
                    Case "dgvMessauftragEinzell"
                        With Me.dgvMessauftragEinzell
                            For r As Integer = 0 To .RowCount - 1
                                ' Under Option Strict Off this comparison is late-bound, and an
                                ' unset cell counts as equal to "". Only filled rows get a number,
                                ' so row index 2 gets 3, while blank rows keep whatever number
                                ' they had.
                                If Not .Rows(r).Cells("Programm_Einzell").Value = "" Then
                                    .Rows(r).Cells("Nummer_Einzell").Value = r + 1
                                End If
                            Next
                        End With

                    Case "dgvMessauftragListen"
                        With Me.dgvMessauftragListen
                            For r As Integer = 0 To .RowCount - 1
                                If Not .Rows(r).Cells("Liste_Liste").Value = "" Then
                                    .Rows(r).Cells("Nummer_Liste").Value = r + 1
                                End If
                            Next
                        End With

                    ' The pallet list grid checks its program column but writes into a column also
                    ' named Nummer_Liste.
                    Case "dgvMessauftragListenPalettenlauf"
                        With Me.dgvMessauftragListenPalettenlauf
                            For r As Integer = 0 To .RowCount - 1
                                If Not .Rows(r).Cells("Programm_Liste").Value = "" Then
                                    .Rows(r).Cells("Nummer_Liste").Value = r + 1
                                End If
                            Next
                        End With
                End Select
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub


End Class
