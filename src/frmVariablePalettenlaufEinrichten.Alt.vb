''' <summary>
''' Hosts a dialog where values of the declared pallet variables are entered per program and the
''' declared areas are ticked on or off. While it is open the main form is hidden; any close shows
''' it again and enables TimerMenuSchliessen. Load reads the offset counts from the main form,
''' builds one value column per program, reads a .val file beside the program source if one exists,
''' then EintraegeDarstellen fills both grids from GesetztBereiche, GesetztVariablen and,
''' optionally, LastUsedValues.dat. Cell clicks record the source column for the copy button. Only
''' the accept button sets WerteEingegebenUndBestaetigt to True, so code reading it after closing
''' can tell accept from cancel.
''' </summary>
Public Class frmVariablePalettenlaufEinrichten

    Public Sub New()
        InitializeComponent()
        ' Wires the Tick of the timer that FormClosed enables, so that timer's handler runs after
        ' this form has closed.
        AddHandler TimerMenuSchliessen.Tick, AddressOf TimerMenuSchliessen_Tick
    End Sub

    Private Sub frm_VariablePalettenlaufEinrichten_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

        Try
            ' Undoes the Hide in Load; FormClosed runs for the accept button, the cancel button
            ' and the window's own close box alike.
            frmHaupt.Show()
            TimerMenuSchliessen.Enabled = True

        Catch exp As Exception
            DebugdateiSchreibenUndSchliessen(exp.StackTrace)
        End Try

    End Sub

    Private Sub but_Abbrechen_Click(sender As Object, e As EventArgs) Handles but_Abbrechen.Click

        Try
            ' Leaves WerteEingegebenUndBestaetigt untouched, so it keeps the False that Load set.
            Close()

        Catch exp As Exception
            DebugdateiSchreibenUndSchliessen(exp.StackTrace)
        End Try

    End Sub


    Private Sub grd_VariablePalettenlaufEinrichten_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles grd_VariablePalettenlaufEinrichten.CellClick

        Try
            ' Header clicks arrive with RowIndex -1 and row-header clicks with ColumnIndex -1;
            ' both are stored as they are, and the copy button only acts when LetzteSpalte is
            ' above 0.
            LetzteSpalte = e.ColumnIndex
            LetzteZeile = e.RowIndex

            ' Column 0 holds the variable names, so only value columns are editable; ReadOnly
            ' applies to the whole grid and is decided again on every click.
            If e.ColumnIndex > 0 Then
                grd_VariablePalettenlaufEinrichten.ReadOnly = False
            Else
                grd_VariablePalettenlaufEinrichten.ReadOnly = True
            End If


        Catch exp As Exception
            DebugdateiSchreibenUndSchliessen(exp.StackTrace)
        End Try

    End Sub


    Private Sub but_Uebernehmen_Click(sender As Object, e As EventArgs) Handles but_Uebernehmen.Click

        Try
            ' Set before Close so the flag is already True when FormClosed runs and when the
            ' caller checks it.
            WerteEingegebenUndBestaetigt = True

            Close()
        Catch exp As Exception
            DebugdateiSchreibenUndSchliessen(exp.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' The order matters: column names must exist before EintraegeDarstellen addresses cells by
    ''' them, and the .val file is read before that fill.
    ''' </summary>
    Private Sub frm_VariablePalettenlaufEinrichten_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Try
            frmHaupt.Hide()
            ' Reset on every load so an earlier accept does not carry over to a cancelled session.
            WerteEingegebenUndBestaetigt = False
            Text = Languege.PalettenlaufWerteDerVariablen(1)

            With grd_MessauftragPalettenlaufBereiche
                .Columns(0).Name = "Bereiche"
                .Columns(1).Name = "BereicheWahl"

                .Columns("Bereiche").HeaderText = Languege.Menu(24)
                .Columns("BereicheWahl").HeaderText = ""

                ' The checkbox column gets 50 pixels and the name column the rest less 52, e.g. a
                ' 300-pixel grid gives 248 and 50.
                .Columns("Bereiche").Width = .Width - 52
                .Columns("BereicheWahl").Width = 50
                .BackgroundColor = Me.BackColor
            End With

            but_Uebernehmen.Text = Languege.PalettenlaufWerteDerVariablen(2)
            but_Abbrechen.Text = Languege.PalettenlaufWerteDerVariablen(3)
            but_Kopieren.Text = Languege.PalettenlaufWerteDerVariablen(6)
            rbt_InSpalte.Text = Languege.PalettenlaufWerteDerVariablen(7)
            rbt_InAlle.Text = Languege.PalettenlaufWerteDerVariablen(8)
            grb_Bereiche.Text = Languege.PalettenlaufWerteDerVariablen(11)
            grb_Variablen.Text = Languege.PalettenlaufWerteDerVariablen(10)

            ' CInt throws on non-numeric text in these main-form fields; the Catch then logs it
            ' and the rest of Load, including filling and positioning, is skipped.
            APPSetting.SpannplatzRichtungAnzahlDerVersaetze = CInt(frmHaupt.tbx_SpannplatzRichtungAnzahlDerVersaetze.Text)
            APPSetting.ReihenRichtungAnzahlDerVersaetze = CInt(frmHaupt.tbx_ReihenRichtungAnzahlDerVersaetze.Text)

            ' Product of both offset counts, e.g. 3 in row direction and 4 in clamping-place
            ' direction gives 12; the value grid below is sized from AnzahlProgramme instead.
            DefinierteAnzahlDerProgramme = APPSetting.ReihenRichtungAnzahlDerVersaetze * APPSetting.SpannplatzRichtungAnzahlDerVersaetze

            With grd_VariablePalettenlaufEinrichten
                ' One extra column for the names; value columns become VariablenWerte1 to
                ' VariablenWerteN, the names EintraegeDarstellen uses, while the copy code uses
                ' indices 1 to N.
                .ColumnCount = AnzahlProgramme + 1
                .Columns(0).Name = "Variablen"
                .Columns("Variablen").HeaderText = Languege.Menu(26)

                For i = 1 To AnzahlProgramme
                    .Columns(i).Name = "VariablenWerte" & i
                Next

                .Columns("Variablen").HeaderText = Languege.PalettenlaufWerteDerVariablen(4)
                For i = 1 To AnzahlProgramme
                    .Columns("VariablenWerte" & i).HeaderText = Languege.PalettenlaufWerteDerVariablen(5) & " " & i
                Next
                ' One row per declared variable; EintraegeDarstellen sets the same row count and
                ' names again.
                .RowCount = PalettenDeklarierteVariablen.Length

                For i = 0 To .RowCount - 1
                    .Rows(i).Cells("Variablen").Value = PalettenDeklarierteVariablen(i)
                Next

                ' Strips the last four characters and appends .val, so teil.mpf becomes teil.val;
                ' a path shorter than four characters makes Strings.Left throw into the Catch.
                If IO.File.Exists(Strings.Left(ProgrammQuelle, ProgrammQuelle.Length - 4) & ".val") Then
                    ValDateiLesen(Strings.Left(ProgrammQuelle, ProgrammQuelle.Length - 4) & ".val", Lauftyp)
                End If

                EintraegeDarstellen()
                .BackgroundColor = Me.BackColor
            End With

            DGVVariablenBreite()

            ' Negative stored positions are clamped to 0.
            If APPSetting.APP_Left < 0 Then
                Me.Left = 0
            Else
                Me.Left = CInt(APPSetting.APP_Left)
            End If

            If APPSetting.APP_Top < 0 Then
                Me.Top = 0
            Else
                Me.Top = CInt(APPSetting.APP_Top)
            End If

            Refresh()

        Catch exp As Exception
            DebugdateiSchreibenUndSchliessen(exp.StackTrace)
        End Try

    End Sub

    Private Sub DGVVariablenBreite()
        Try
            ' Ends the variables group 10 pixels before the areas group, e.g. areas at 600 and
            ' variables at 12 gives width 578.
            grb_Variablen.Width = grb_Bereiche.Left - grb_Variablen.Left - 10

            For i As Integer = 0 To grd_VariablePalettenlaufEinrichten.ColumnCount - 1
                ' Every column, the names column included, gets a fixed 300 pixels regardless of
                ' the group width.
                grd_VariablePalettenlaufEinrichten.Columns(i).Width = 300
            Next

        Catch exp As Exception
            DebugdateiSchreibenUndSchliessen(exp.StackTrace)
        End Try
    End Sub

    Private Sub frmVariablePalettenlaufEinrichten_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        Try
            DGVVariablenBreite()
        Catch exp As Exception
            DebugdateiSchreibenUndSchliessen(exp.StackTrace)
        End Try
    End Sub

    Private Sub but_Kopieren_Click(sender As Object, e As EventArgs) Handles but_Kopieren.Click
        Try
            Dim werte() As String = Nothing
            ' In-column mode only opens the column selection form; this handler copies nothing in
            ' that mode.
            If rbt_InSpalte.Checked = True Then
                If LetzteSpalte > 0 Then
                    frmSpaltenauswahl.Show()
                End If
            End If

            ' All-columns mode first snapshots the clicked column, then writes it into every value
            ' column, e.g. a clicked column holding 5 and 10 puts 5 and 10 into columns 1 to
            ' AnzahlProgramme.
            If LetzteSpalte > 0 Then
                If rbt_InAlle.Checked = True Then
                    With grd_VariablePalettenlaufEinrichten

                        For i As Integer = 0 To .RowCount - 1
                            ' Grows the array one element per row; with no rows werte stays
                            ' Nothing, but the write loop then has no rows either.
                            ReDim Preserve werte(i)
                            werte(i) = CStr(.Rows(i).Cells(LetzteSpalte).Value)
                        Next

                        For i As Integer = 1 To AnzahlProgramme
                            For j As Integer = 0 To .RowCount - 1
                                .Rows(j).Cells(i).Value = werte(j)
                            Next
                        Next
                    End With
                End If
            End If

        Catch exp As Exception
            DebugdateiSchreibenUndSchliessen(exp.StackTrace)
        End Try
    End Sub


    ''' <summary>
    ''' Turns each area checkbox into 1 for checked or 0 for unchecked in
    ''' AuflistungDerAuswahlDerChckBoxen, ending with one element per row; with no rows the array
    ''' keeps its earlier content.
    ''' </summary>
    Public Sub BelegungDerCheckBoxenErmitteln()
        Try
            With grd_MessauftragPalettenlaufBereiche
                For i As Integer = 0 To .RowCount - 1
                    Dim chkZelle As DataGridViewCheckBoxCell = DirectCast(.Rows(i).Cells("BereicheWahl"), DataGridViewCheckBoxCell)
                    ReDim Preserve AuflistungDerAuswahlDerChckBoxen(i)

                    ' Value is an Object holding a Boolean or, after the last-used override in
                    ' EintraegeDarstellen, a string; Select Case compares it late-bound against
                    ' True and False.
                    Select Case chkZelle.Value
                        Case True
                            AuflistungDerAuswahlDerChckBoxen(i) = 1
                        Case False
                            AuflistungDerAuswahlDerChckBoxen(i) = 0
                    End Select

                Next
            End With
        Catch exp As Exception
            DebugdateiSchreibenUndSchliessen(exp.StackTrace)
        End Try
    End Sub



    Private Sub EintraegeDarstellen()

        Try
            Dim sektion As String
            Dim finde As String
            Dim standardwert As String
            Dim DateiPfad As String
            Dim Wert As String
            Dim bereichsanzahl As Integer = PalettenDeklarierteBereiche.Length

            ' A group with nothing declared is hidden rather than shown empty.
            If bereichsanzahl > 0 Then
                grb_Bereiche.Visible = True
            Else
                grb_Bereiche.Visible = False
            End If

            If bereichsanzahl <> 0 Then
                With grd_MessauftragPalettenlaufBereiche
                    .RowCount = bereichsanzahl

                    For i = 0 To bereichsanzahl - 1
                        .Rows(i).Cells("Bereiche").Value = PalettenDeklarierteBereiche(i)

                        ' Pads GesetztBereiche with "True" up to index i, so an area without a
                        ' stored choice starts checked and the list has an entry for every area.
                        If GesetztBereiche.Count <= i Then
                            GesetztBereiche.Add(CStr(True))
                        End If

                        If i <= GesetztBereiche.Count Then
                            ' CBool converts the stored string, e.g. "False" gives an unchecked
                            ' box; text it cannot convert throws into the outer Catch and stops
                            ' the fill.
                            .Rows(i).Cells("BereicheWahl").Value = CBool(GesetztBereiche(i))
                        Else
                            .Rows(i).Cells("BereicheWahl").Value = True
                        End If

                        ' With last-used suggestions on, a non-empty INI value under section Areas
                        ' keyed by the area name replaces the state taken from GesetztBereiche.
                        If APPSetting.ZuletztVerwendeteVariablenwertFuerJedesProgrammVorschlagen = True Then
                            sektion = "Areas"
                            finde = grd_MessauftragPalettenlaufBereiche.Rows(i).Cells("Bereiche").Value.ToString
                            standardwert = ""
                            DateiPfad = APPSetting.FolderAlleUserEinstellungen & "LastUsedValues.dat"
                            Wert = IniRead(sektion, finde, standardwert, DateiPfad)

                            If Wert <> "" Then
                                ' Stores the INI text itself, not a Boolean.
                                grd_MessauftragPalettenlaufBereiche.Rows(i).Cells("BereicheWahl").Value = Wert
                            End If

                        End If
                    Next

                    Try
                    Catch exp As Exception
                    End Try
                End With
            End If

            ' From here bereichsanzahl holds the variable count.
            bereichsanzahl = PalettenDeklarierteVariablen.Length

            If bereichsanzahl > 0 Then
                grd_VariablePalettenlaufEinrichten.Visible = True
            Else
                grd_VariablePalettenlaufEinrichten.Visible = False
            End If

            If bereichsanzahl <> 0 Then
                With grd_VariablePalettenlaufEinrichten
                    .RowCount = bereichsanzahl

                    ' j covers value columns only: grid column VariablenWerte(j+1) maps to
                    ' GesetztVariablen column j, and row names are rewritten on each pass.
                    For j As Integer = 0 To .ColumnCount - 2
                        For i As Integer = 0 To bereichsanzahl - 1
                            .Rows(i).Cells("Variablen").Value = PalettenDeklarierteVariablen(i)
                            If j <= .ColumnCount Then

                                Select Case i

                                    ' Rows past AnzahlDerVariablen and columns past
                                    ' AnzahlDerSpannplaetze are blanked, e.g. with 5 declared
                                    ' variables, AnzahlDerVariablen 3 and AnzahlDerSpannplaetze 2,
                                    ' rows 4 and 5 and columns VariablenWerte3 onward stay empty.
                                    Case Is > AnzahlDerVariablen - 1

                                        .Rows(i).Cells("VariablenWerte" & j + 1).Value = ""

                                    Case Else
                                        If j > AnzahlDerSpannplaetze - 1 Then
                                            .Rows(i).Cells("VariablenWerte" & j + 1).Value = ""
                                        Else
                                            ' Without a GesetztVariablen array the cell is
                                            ' blanked; an index outside its bounds throws and ends
                                            ' the fill through the outer Catch.
                                            Dim bedingung As Boolean = IsNothing(GesetztVariablen)

                                            If bedingung = False Then
                                                .Rows(i).Cells("VariablenWerte" & j + 1).Value = GesetztVariablen(i, j)
                                            Else
                                                .Rows(i).Cells("VariablenWerte" & j + 1).Value = ""
                                            End If
                                        End If
                                End Select
                            End If
                            ' The lookup under section Values keys only on the variable name, so a
                            ' non-empty result fills every value column of that row, blanked ones
                            ' included, and it is read once per cell.
                            If APPSetting.ZuletztVerwendeteVariablenwertFuerJedesProgrammVorschlagen = True Then
                                sektion = "Values"
                                finde = grd_VariablePalettenlaufEinrichten.Rows(i).Cells("Variablen").Value.ToString
                                standardwert = ""
                                DateiPfad = APPSetting.FolderAlleUserEinstellungen & "LastUsedValues.dat"
                                Dim variablenwert As String = IniRead(sektion, finde, standardwert, DateiPfad)

                                If variablenwert <> "" Then
                                    grd_VariablePalettenlaufEinrichten.Rows(i).Cells("VariablenWerte" & j + 1).Value = variablenwert
                                End If

                            End If

                        Next
                    Next

                    Try
                    Catch exp As Exception
                    End Try
                End With

            End If

        Catch exp As Exception
            DebugdateiSchreibenUndSchliessen(exp.StackTrace)
        End Try
    End Sub

End Class
