''' <summary>
''' Collects values for declared program variables and on/off choices for declared areas, either for
''' a single run or for one pallet place of a multiple run. Load hides the main form, loads the
''' declarations and fills both grids from LastUsedValues.dat or from values held in memory. Cells
''' with a preset list are filled through a context menu opened by mouse or by Enter, and CurCell
''' carries the target cell between those handlers. Weiter saves the entries and sets
''' WerteEingegebenUndBestaetigt before closing. FormClosed and TimerMenuSchliessen then start or
''' abort the run depending on that flag.
''' </summary>
Public Class FrmVariableEinzelUndMehrfachlaufEinrichten
    ''' <summary>
    ''' Cell of grt_MessauftragVariablen that the mouse, key and edit handlers last aimed at.
    ''' ContextMenuDGV_Click writes into exactly this cell, so it must be set before taskmenu is
    ''' shown. HitTest gives -1 for a row or column outside the cells, and SelectionChanged treats
    ''' Row = -1 as "no current cell".
    ''' </summary>
    Private CurCell As CellAdress

    Private Sub Frm_ProgrammVariablenEingabe_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            ' The main form stays hidden while this dialog is open. FormClosed shows it again for
            ' a single run.
            FrmHaupt.Hide()
            ' The flag starts False, so any close other than through Weiter, such as Abbrechen or
            ' the window's close box, takes the abort path in FormClosed and TimerMenuSchliessen.
            WerteEingegebenUndBestaetigt = False
            ' Once a first input has been taken over, later openings run invisibly, because the
            ' tick of TimerEventButtonClick may confirm them automatically.
            If APPSetting.ErsteVariablenEingabeUebernommen = True Then Me.Opacity = 0
            Dim Ausgabe As Boolean
            Select Case APPSetting.Lauftyp
                Case "Mehrfachlauf"
                    ' The place index is zero-based, so EingabenFuerPlatz 0 shows "P1", followed
                    ' by the path and program name of that place's row in the main form's
                    ' multiple-run grid.
                    Me.Text = Languege.PalettenlaufWerteDerVariablen(10) & "      P" & APPSetting.EingabenFuerPlatz + 1 & "      " & FrmHaupt.dgvMessauftragMehrfachlauf.Rows(APPSetting.EingabenFuerPlatz).Cells("Pfad_Mehrfach").Value & FrmHaupt.dgvMessauftragMehrfachlauf.Rows(APPSetting.EingabenFuerPlatz).Cells("Programm_Mehrfach").Value
                Case Else
                    Me.Text = Languege.PalettenlaufWerteDerVariablen(10)
            End Select

            butWeiter.Text = Languege.PalettenlaufWerteDerVariablen(2)
            butAbbrechen.Text = Languege.PalettenlaufWerteDerVariablen(3)
            ' Both grids get the common colors first. The two Formatieren methods then name their
            ' columns, so that all later code can address cells by column name.
            Ausgabe = SetDataGridViewColorsFormats(grt_MessauftragVariablen)
            Ausgabe = SetDataGridViewColorsFormats(grt_MessauftragBereiche)
            GridChkBereichFormatieren()
            GridChkVariablenFormatieren()
            ' A negative saved position is clamped to 0 so the dialog cannot open off the left or
            ' top screen edge. For example, an APP_Left of -8 becomes 0.
            Left = IIf(APPSetting.APP_Left < 0, 0, APPSetting.APP_Left)
            Top = IIf(APPSetting.APP_Top < 0, 0, APPSetting.APP_Top)

            Select Case APPSetting.Lauftyp
                Case "Einfachlauf"
                    ' With no part program held yet, the active one is used, so that FullName
                    ' below has an object to read.
                    If IsNothing(PCD.Part) Then PCD.Part = PCD.App.ActivePartProgram
                    ' The declarations are loaded here because the check right after this block
                    ' and EintraegeDarstellen both read PalettenDeklarierteBereiche and
                    ' PalettenDeklarierteVariablen.
                    VariablenUndEinstellungenEinfachlauf(PCD.Part.FullName, APPSetting.ProgrammQuelle)
                Case "Mehrfachlauf"
                    ' A multiple run passes ProgrammVerzeichnis instead of the active part's name,
                    ' so each place uses its own program.
                    VariablenUndEinstellungenEinfachlauf(ProgrammVerzeichnis, APPSetting.ProgrammQuelle)
            End Select

            ' EintraegeDarstellen fills both tables when sections or variables are declared.
            If PalettenDeklarierteBereiche.Length > 0 Or PalettenDeklarierteVariablen.Length > 0 Then
                EintraegeDarstellen()
            End If
            ' Places Weiter directly left of Abbrechen, leaving twice the right margin and twice
            ' the border width as a gap. With Abbrechen at X 500, a width of 100, a margin of 3
            ' and a border of 1, Weiter moves to X 392.
            butWeiter.Location = New Point(butAbbrechen.Location.X - butWeiter.Size.Width - butWeiter.Margin.Right * 2 - butWeiter.FlatAppearance.BorderSize * 2, butWeiter.Location.Y)

            ' The empty Suspend/Resume pair forces one layout pass after the column spans and
            ' visibility changes made in EintraegeDarstellen.
            SuspendLayout()
            ResumeLayout()
            Refresh()
            ' Starting the timer here lets the automatic confirmation happen only after Load has
            ' finished and the form is shown.
            TimerEventButtonClick.Start()
            butWeiter.Focus()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Prepares the empty areas grid: column 0 holds the label and column 1 the checkbox. It always
    ''' leaves exactly one blank row, which EintraegeDarstellen later resizes to the real count.
    ''' </summary>
    Sub GridChkBereichFormatieren()
        Try
            Dim Ausgabe As Boolean
            With grt_MessauftragBereiche
                .Columns(0).Name = "Bereiche"
                .Columns(1).Name = "BereicheWahl"
                .Columns("Bereiche").HeaderText = Languege.Menu(24)
                .Columns("BereicheWahl").HeaderText = ""

                ' One placeholder row exists because the grid has no data source and its rows are
                ' created by hand.
                .RowCount = 1

                '° die Werte einsetzen, da mit der Quelle nichts gemacht wird, wird einmal angelegt
                .Rows(0).Cells("Bereiche").Value = ""
                .Rows(0).Cells("BereicheWahl").Value = False

                ' The label column takes the rest of the width. For a grid 300 wide this gives 248
                ' plus 50 for the checkbox, leaving 2 pixels.
                .Columns("Bereiche").Width = .Width - 52
                .Columns("BereicheWahl").Width = 50
            End With
            Ausgabe = False
            Ausgabe = SetDataGridViewColorsFormats(grt_MessauftragBereiche)

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Prepares the variables grid the same way, with label column 0 and value column 1, and sizes
    ''' the grid to its group box.
    ''' </summary>
    Sub GridChkVariablenFormatieren()
        Try
            Dim Ausgabe As Boolean
            With grt_MessauftragVariablen

                .Columns(0).Name = "Variablen"
                .Columns(1).Name = "VariablenWerte"

                .Columns("Variablen").HeaderText = Languege.Menu(26)
                .Columns("VariablenWerte").HeaderText = Languege.Menu(27)

                .RowCount = 1

                '° die Werte einsetzen, da mit der Quelle nichts gemacht wird, wird einmal angelegt
                .Rows(0).Cells("Variablen").Value = ""
                .Rows(0).Cells("VariablenWerte").Value = ""
                ' The grid stays 20 pixels narrower than grb_Variablen. The two columns then split
                ' that width, so a 420-wide box gives a grid of 400 and columns of 198 each.
                .Width = grb_Variablen.Width - 20

                .Columns("Variablen").Width = (.Width * 0.5) - 2
                .Columns("VariablenWerte").Width = (.Width * 0.5) - 2
            End With
            Ausgabe = False
            Ausgabe = SetDataGridViewColorsFormats(grt_MessauftragVariablen)

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Stores every entry and marks the input as confirmed. The values go into
    ''' LaufvariablenPalettenlauf for this run and into LastUsedValues.dat for later suggestions.
    ''' </summary>
    Private Sub ButWeiter_Click(sender As Object, e As EventArgs) Handles butWeiter.Click
        Try
            Dim MyFileNameLastValues As String
            ' This file name must match the one EintraegeDarstellen reads from, or stored values
            ' will not be suggested again.
            MyFileNameLastValues = APPSetting.FolderAlleUserEinstellungen & "LastUsedValues.dat"
            With grt_MessauftragVariablen
                ' After the first confirmation, EintraegeDarstellen takes the branch for later
                ' inputs of the same session.
                InputAfterFirstInputMenu = True
                DefinierteAnzahlDerProgramme = AnzahlProgramme

                ' The array is rebuilt with a single first dimension and one slot per variable
                ' row. Any earlier contents are discarded.
                ReDim LaufvariablenPalettenlauf(0, .RowCount - 1)

                For A = 0 To .RowCount - 1
                    LaufvariablenPalettenlauf(0, A) = .Rows(A).Cells("VariablenWerte").Value
                    ' The key is the displayed label, that is the comment or else the name, so
                    ' changing a declaration's comment orphans its stored value.
                    IniWrite("Values", .Rows(A).Cells("Variablen").Value, .Rows(A).Cells("VariablenWerte").Value, MyFileNameLastValues)
                Next
            End With
            With grt_MessauftragBereiche
                For A = 0 To .RowCount - 1
                    ' Area choices go to the "Areas" section under the same label-based key.
                    ' EintraegeDarstellen reads them back from there.
                    IniWrite("Areas", .Rows(A).Cells("Bereiche").Value, .Rows(A).Cells("BereicheWahl").Value, MyFileNameLastValues)
                Next

            End With
            ' The flag must be set before Close, because FormClosed runs inside Close and decides
            ' by it.
            WerteEingegebenUndBestaetigt = True
            Me.Close()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Turns the area checkboxes into AuflistungDerAuswahlDerChckBoxen, with 1 for checked and 0
    ''' for unchecked, indexed like the grid rows. The array grows with ReDim Preserve to RowCount
    ''' elements. A cell whose value matches neither True nor False leaves its slot unset by this
    ''' loop.
    ''' </summary>
    Public Sub CheckBoxenBelegung()
        Try
            With grt_MessauftragBereiche
                For A = 0 To .RowCount - 1
                    Dim MyCheckbox As DataGridViewCheckBoxCell = .Rows(A).Cells("BereicheWahl")

                    ReDim Preserve AuflistungDerAuswahlDerChckBoxen(A)

                    Select Case MyCheckbox.Value
                        Case True
                            AuflistungDerAuswahlDerChckBoxen(A) = 1
                        Case False
                            AuflistungDerAuswahlDerChckBoxen(A) = 0
                    End Select
                Next
            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)

        End Try
    End Sub

    ''' <summary>
    ''' Closing without setting WerteEingegebenUndBestaetigt means FormClosed and
    ''' TimerMenuSchliessen treat this as an abort.
    ''' </summary>
    Private Sub But_Abbrechen_Click(sender As Object, e As EventArgs) Handles butAbbrechen.Click
        Try
            Me.Close()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub


    ''' <summary>
    ''' Fills both grids from the declared areas and variables and shows or hides the group boxes.
    ''' Areas come first, and the variables part is reached by a jump when no areas exist. Any
    ''' exception is logged, and the tables stay as far as they got.
    ''' </summary>
    Private Sub EintraegeDarstellen()
        ' This value is True and serves as the Case value below, so those branches match
        ' BeimStartNullen = True.
        Dim ProgrammLauft As Boolean = True

        Try
            Dim AbfrageLange As Integer = PalettenDeklarierteBereiche.Length
            ' With areas present, the two group boxes share the table layout. Without areas, the
            ' variables box spans both columns.
            If AbfrageLange > 0 Then
                grb_Bereiche.Visible = True
                TlpSingleMulti.SetColumnSpan(grb_Variablen, 1)
            Else
                grb_Bereiche.Visible = False
                TlpSingleMulti.SetColumnSpan(grb_Variablen, 2)
            End If

            If AbfrageLange = 0 Then GoTo TabelleVariablen
            With grt_MessauftragBereiche

                .RowCount = AbfrageLange

                For A = 0 To AbfrageLange - 1
                    Dim ZaehlerString As String = (A + 1).ToString
                    .Rows(A).HeaderCell.Value = ZaehlerString
                    Dim ZaehlerTextSize As Size = TextRenderer.MeasureText(ZaehlerString, .Font)
                    ' The row header grows to fit the number plus 35 pixels but never shrinks. If
                    ' "10" measures 14 pixels, the width becomes at least 49.
                    If .RowHeadersWidth < ZaehlerTextSize.Width + 35 Then
                        .RowHeadersWidth = ZaehlerTextSize.Width + 35
                    End If

                    Dim KommentarOderName As String = String.Empty
                    ' An empty or Nothing comment falls back to the declared name. The shown label
                    ' is also the key in LastUsedValues.dat.
                    Select Case PalettenDeklarierteBereiche(A).Kommentar
                        Case "", Nothing, String.Empty
                            KommentarOderName = PalettenDeklarierteBereiche(A).Name
                        Case Else
                            KommentarOderName = PalettenDeklarierteBereiche(A).Kommentar
                    End Select
                    .Rows(A).Cells("Bereiche").Value = KommentarOderName
                    ' GesetztBereiche is grown with True for each new row, so index A exists when
                    ' it is read below.
                    If GesetztBereiche.Count <= A Then GesetztBereiche.Add(True)


                    'Liest die Einstellungen des letzten Lauf aus, falls er nicht auf bei Plattenstart null sein muss
                    If APPSetting.ZuletztVerwendeteVariablenwertFuerJedesProgrammVorschlagen Then
                        If PalettenDeklarierteBereiche(A).BeimStartNullen = False Then
                            Dim SektionBereiche As String = "Areas"
                            Dim SchluessellVariable As String = grt_MessauftragBereiche.Rows(A).Cells("Bereiche").Value.ToString
                            Dim DefaultEmpty As String = ""
                            Dim MyFileNameLastValues As String = APPSetting.FolderAlleUserEinstellungen & "LastUsedValues.dat"
                            Dim LastvalueBool As String
                            LastvalueBool = IniRead(SektionBereiche, SchluessellVariable, DefaultEmpty, MyFileNameLastValues)
                            If LastvalueBool <> "" Then
                                ' A stored value wins and skips the GesetztBereiche rules. Areas
                                ' marked to be zeroed at start never read a stored value.
                                .Rows(A).Cells("BereicheWahl").Value = LastvalueBool
                                Continue For
                            End If

                        End If
                    End If

                    'Setzen der checkboxen der Bereiche 
                    Select Case A <= GesetztBereiche.Count
                        Case True
                            'Checkbox wird aktiviert
                            Select Case (Not InputAfterFirstInputMenu) And APPSetting.LetzteVariablenAutomatischUebernehmen
                                Case True
                                    Select Case PalettenDeklarierteBereiche(A).BeimStartNullen
                                        Case False
                                            Select Case GesetztBereiche(A)
                                                Case "0", False
                                                    .Rows(A).Cells("BereicheWahl").Value = False
                                                Case Else
                                                    .Rows(A).Cells("BereicheWahl").Value = True
                                            End Select
                                        Case ProgrammLauft
                                            .Rows(A).Cells("BereicheWahl").Value = False
                                    End Select

                                Case False
                                    Select Case PalettenDeklarierteBereiche(A).BeimStartNullen
                                        Case False
                                            Select Case GesetztBereiche(A)
                                                Case "0", False
                                                    .Rows(A).Cells("BereicheWahl").Value = False
                                                Case Else
                                                    .Rows(A).Cells("BereicheWahl").Value = True
                                            End Select
                                        Case ProgrammLauft
                                            .Rows(A).Cells("BereicheWahl").Value = False
                                    End Select
                            End Select
                        Case False
                            .Rows(A).Cells("BereicheWahl").Value = True
                    End Select
                Next
                Try
                    ' The grid is 30 pixels shorter than its group box. A failure while sizing is
                    ' ignored so the filling is not lost.
                    If PalettenDeklarierteBereiche.Length <> 0 Then .Height = grb_Bereiche.Height - 30

                Catch ex As Exception
                End Try
            End With
            ' The areas grid gets content-based widths and its label column fills the remaining
            ' space.
            ChangeDgvWidth(grt_MessauftragBereiche, False)
TabelleVariablen:
            AbfrageLange = PalettenDeklarierteVariablen.Length

            ' The variables box is hidden when no variables are declared, and the code jumps
            ' straight to the end.
            grb_VariablenTabelle.Visible = (AbfrageLange > 0)

            If AbfrageLange = 0 Then GoTo Ende
            With grt_MessauftragVariablen

                .RowCount = AbfrageLange

                ' B counts the value columns (all but the last one). With two columns it takes
                ' only the value 0, which selects the first column of GesetztVariablen.
                For B = 0 To .ColumnCount - 2
                    For A = 0 To AbfrageLange - 1
                        Dim ZaehlerString As String = (A + 1).ToString

                        .Rows(A).HeaderCell.Value = ZaehlerString
                        Dim ZaehlerTextSize As Size = TextRenderer.MeasureText(ZaehlerString, .Font)
                        If .RowHeadersWidth < ZaehlerTextSize.Width + 35 Then
                            .RowHeadersWidth = ZaehlerTextSize.Width + 35
                        End If

                        Dim KommentarOderName As String = String.Empty
                        Select Case PalettenDeklarierteVariablen(A).Kommentar
                            Case "", Nothing, String.Empty
                                KommentarOderName = PalettenDeklarierteVariablen(A).Name
                            Case Else
                                KommentarOderName = PalettenDeklarierteVariablen(A).Kommentar
                        End Select
                        .Rows(A).Cells("Variablen").Value = KommentarOderName

                        Dim MyDCCell As DataGridViewCell = .Rows(A).Cells("VariablenWerte")
                        ' The cell is blanked first, so a row for which no value is found stays
                        ' empty.
                        MyDCCell.Value = ""
                        If APPSetting.ZuletztVerwendeteVariablenwertFuerJedesProgrammVorschlagen Then
                            'Liest die Einstellungen des letzten Lauf aus, falls er nicht auf Null beim Start gesetzt ist
                            Dim XX As String = ""
                            ' On the first input with automatic takeover, variables marked
                            ' BeimStartNullen get no stored value. In every other case the stored
                            ' value is read regardless of that mark.
                            Select Case (Not InputAfterFirstInputMenu) And APPSetting.LetzteVariablenAutomatischUebernehmen
                                Case True
                                    Select Case PalettenDeklarierteVariablen(A).BeimStartNullen
                                        Case False
                                            Dim SektionVariablen As String = "Values"
                                            Dim SchluessellVariable As String = .Rows(A).Cells("Variablen").Value.ToString
                                            Dim DefaultEmpty As String = ""
                                            Dim MyFileNameLastValues As String = APPSetting.FolderAlleUserEinstellungen & "LastUsedValues.dat"
                                            XX = IniRead(SektionVariablen, SchluessellVariable, DefaultEmpty, MyFileNameLastValues)
                                        Case True
                                    End Select
                                Case False
                                    Dim SektionVariablen As String = "Values"
                                    Dim SchluessellVariable As String = .Rows(A).Cells("Variablen").Value.ToString
                                    Dim DefaultEmpty As String = ""
                                    Dim MyFileNameLastValues As String = APPSetting.FolderAlleUserEinstellungen & "LastUsedValues.dat"
                                    XX = IniRead(SektionVariablen, SchluessellVariable, DefaultEmpty, MyFileNameLastValues)
                            End Select
                            ' Only a non-empty stored value replaces the blank cell, so a missing
                            ' key leaves it empty.
                            If XX <> "" Then
                                MyDCCell.Value = XX
                            End If
                        Else
                            ' Without stored-value suggestions, rows below AnzahlDerVariablen take
                            ' the in-memory GesetztVariablen value unless they are zeroed at
                            ' start. Rows beyond that count, or rows with no array, stay empty.
                            Select Case A
                                Case Is <= AnzahlDerVariablen - 1
                                    If Not IsNothing(GesetztVariablen) Then
                                        Select Case PalettenDeklarierteVariablen(A).BeimStartNullen
                                            Case True
                                                MyDCCell.Value = ""
                                            Case False
                                                MyDCCell.Value = GesetztVariablen(A, B)
                                        End Select
                                    Else
                                        MyDCCell.Value = ""
                                    End If
                                Case Else
                                    MyDCCell.Value = ""
                            End Select
                        End If

                        If PalettenDeklarierteVariablen(A).VorauswahlString <> "" Then
                            ' Rows with a preset list get a distinct background color to show that
                            ' they are filled through the context menu and not by typing.
                            MyDCCell.Style.BackColor = Color.FromArgb(63, 83, 90)
                        End If
                    Next
                Next
                Try
                    ' The grid is sized 30 pixels below its group box, and any error is ignored,
                    ' the same way as for the areas grid.
                    If PalettenDeklarierteVariablen.Length <> 0 Then .Height = grb_Variablen.Height - 30
                Catch ex As Exception
                End Try
                .ClearSelection()
                ' Selecting the first value cell puts focus on the editable column. This also
                ' raises SelectionChanged, which sets ReadOnly for that row.
                .CurrentCell = .Rows(0).Cells(1)

            End With
            ' The variables grid keeps its label column frozen instead of filling, so it stays
            ' visible when the grid scrolls sideways.
            ChangeDgvWidth(grt_MessauftragVariablen, True)
Ende:
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Runs once after Load. With automatic takeover enabled, the first opening only records that
    ''' an input was taken over, and every later opening presses Weiter by itself.
    ''' </summary>
    Private Sub TimerEventButtonClick_Tick(sender As Object, e As EventArgs) Handles TimerEventButtonClick.Tick
        Try
            TimerEventButtonClick.Stop()

            If APPSetting.LetzteVariablenAutomatischUebernehmen Then
                If APPSetting.ErsteVariablenEingabeUebernommen Then butWeiter.PerformClick()
                APPSetting.ErsteVariablenEingabeUebernommen = True
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

#Region "DatagridView Varrablenkontextmenu"
    Private Sub Grt_MessauftragVariablen_MouseDown(sender As Object, e As MouseEventArgs) Handles grt_MessauftragVariablen.MouseDown
        Try
            Dim hti As DataGridView.HitTestInfo = Nothing

            ' The hit position is stored before the menu is built. A click outside the cells gives
            ' -1 and so opens no menu.
            hti = grt_MessauftragVariablen.HitTest(e.Location.X, e.Location.Y)
            CurCell = New CellAdress() With {
                  .Row = hti.RowIndex,
                  .Col = hti.ColumnIndex
                  }

            ' Only the value column gets a menu, and the label column is ignored.
            If CurCell.Col > 0 Then
                Dim Ergebniss As Boolean = CreateContextMenu(sender, e)
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Shared click handler of all menu items. The item's text is either the localized clear entry,
    ''' which empties the cell, or a preset, which is written into the cell at CurCell.
    ''' </summary>
    Private Sub ContextMenuDGV_Click(sender As Object, e As EventArgs)
        Try
            With grt_MessauftragVariablen
                Select Case sender.ToString
                    Case Languege.PalettenlaufWerteDerVariablen(13)
                        .Rows(CurCell.Row).Cells(CurCell.Col).Value = ""
                    Case Else
                        .Rows(CurCell.Row).Cells(CurCell.Col).Value = sender.ToString
                End Select
            End With

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Builds and shows the preset menu at the mouse position for a value cell. For the cell "B"
    ''' with presets "A|B|C", the menu shows the clear item, then A, B checked and selected, then C.
    ''' The method always returns True.
    ''' </summary>
    Private Function CreateContextMenu(sender As Object, e As MouseEventArgs) As Boolean
        Try
            Dim hti As DataGridView.HitTestInfo = Nothing

            Dim dgC As DataGridViewCell = Nothing

            Dim CustomStripItem As ToolStripMenuItem

            With grt_MessauftragVariablen
                hti = .HitTest(e.Location.X, e.Location.Y)

                CurCell = New CellAdress() With {
                .Row = hti.RowIndex,
                .Col = hti.ColumnIndex
                }


                ' Menus open only on real cells, not on headers or empty space.
                If hti.Type = DataGridViewHitTestType.Cell Then
                    dgC = .Rows(CurCell.Row).Cells(CurCell.Col)
                    .ClearSelection()
                    .Refresh()

                    dgC.Selected = True

                    Select Case CurCell.Col
                        Case 0
                            ' Clicking a label cell makes the grid read-only, so labels cannot be
                            ' edited.
                            .ReadOnly = True
                        Case Else

                            .ReadOnly = False
                            Select Case e.Button
                                Case MouseButtons.Left, MouseButtons.Right

                                    taskmenu.Items.Clear()

                                    ' A row with a preset list is read-only, so its value can only
                                    ' come from the menu.
                                    If Not PalettenDeklarierteVariablen(CurCell.Row).VorauswahlString = "" Then
                                        .ReadOnly = True

                                        ' The clear item appears only when the cell already holds
                                        ' a value.
                                        If .Rows(CurCell.Row).Cells(CurCell.Col).Value.ToString <> "" Then
                                            CustomStripItem = New ToolStripMenuItem(Languege.PalettenlaufWerteDerVariablen(13)) With {.BackColor = Color.FromArgb(19, 46, 53), .ForeColor = Color.White}
                                            AddHandler CustomStripItem.Click, AddressOf ContextMenuDGV_Click
                                            AddHandler CustomStripItem.MouseEnter, AddressOf Menu_MouseEnter
                                            AddHandler CustomStripItem.MouseLeave, AddressOf Menu_MouseLeave
                                            taskmenu.Items.Add(CustomStripItem)
                                        End If

                                        .ReadOnly = PalettenDeklarierteVariablen(CurCell.Row).VorauswahlString <> ""
                                        ' Presets are separated by "|", and each part becomes one
                                        ' menu item in the declared order.
                                        For a = 0 To Split(PalettenDeklarierteVariablen(CurCell.Row).VorauswahlString, "|").Count - 1
                                            CustomStripItem = New ToolStripMenuItem(Split(PalettenDeklarierteVariablen(CurCell.Row).VorauswahlString, "|")(a)) With {.BackColor = Color.FromArgb(19, 46, 53), .ForeColor = Color.White}
                                            AddHandler CustomStripItem.Click, AddressOf ContextMenuDGV_Click
                                            AddHandler CustomStripItem.MouseEnter, AddressOf Menu_MouseEnter
                                            AddHandler CustomStripItem.MouseLeave, AddressOf Menu_MouseLeave
                                            taskmenu.Items.Add(CustomStripItem)

                                            If .Rows(CurCell.Row).Cells(CurCell.Col).Value = Split(PalettenDeklarierteVariablen(CurCell.Row).VorauswahlString, "|")(a) Then
                                                CustomStripItem.Checked = True
                                                CustomStripItem.Select()
                                            End If
                                            ' For an empty cell the first preset is pre-selected,
                                            ' so Enter on the menu picks it.
                                            If .Rows(CurCell.Row).Cells(CurCell.Col).Value.ToString = "" And a = 0 Then CustomStripItem.Select()
                                        Next


                                    End If
                                    taskmenu.Show(grt_MessauftragVariablen, e.Location)

                            End Select
                    End Select
                End If
            End With

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try

        Return True
    End Function
#End Region

#Region "Varrablenkontextmenu TastatureingabeEnter"

    ''' <summary>
    ''' After typing into a cell, the current cell is taken as the target. If it lies inside the
    ''' grid, the menu is opened at that cell.
    ''' </summary>
    Private Sub grt_MessauftragVariablen_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles grt_MessauftragVariablen.CellEndEdit
        Try
            CurCell = New CellAdress() With {
                  .Row = grt_MessauftragVariablen.CurrentCell.RowIndex,
                  .Col = grt_MessauftragVariablen.CurrentCell.ColumnIndex
                  }
            With grt_MessauftragVariablen
                If (CurCell.Row >= 0 And CurCell.Col >= 0 And CurCell.Row < .Rows.Count And CurCell.Col < .Columns.Count) Then
                    Dim Ergebniss As Boolean = CreateContextAfterKeyPress(sender)
                End If
            End With

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Predicts the target cell from the key pressed. Arrow keys shift the current position by one,
    ''' and Enter and Tab keep it. Tab then moves the current cell by its own rules, and Enter opens
    ''' the cell menu.
    ''' </summary>
    Private Sub grt_MessauftragVariablen_KeyDown(sender As Object, e As KeyEventArgs) Handles grt_MessauftragVariablen.KeyDown

        Try
            Select Case e.KeyValue

                Case System.Windows.Forms.Keys.Enter
                    CurCell = New CellAdress() With {
                  .Row = grt_MessauftragVariablen.CurrentCell.RowIndex,
                  .Col = grt_MessauftragVariablen.CurrentCell.ColumnIndex
                  }

                Case System.Windows.Forms.Keys.Down
                    CurCell = New CellAdress() With {
                  .Row = grt_MessauftragVariablen.CurrentCell.RowIndex + 1,
                  .Col = grt_MessauftragVariablen.CurrentCell.ColumnIndex
                  }

                Case System.Windows.Forms.Keys.Left
                    CurCell = New CellAdress() With {
                  .Row = grt_MessauftragVariablen.CurrentCell.RowIndex,
                  .Col = grt_MessauftragVariablen.CurrentCell.ColumnIndex - 1
                  }

                Case System.Windows.Forms.Keys.Up
                    CurCell = New CellAdress() With {
                 .Row = grt_MessauftragVariablen.CurrentCell.RowIndex - 1,
                 .Col = grt_MessauftragVariablen.CurrentCell.ColumnIndex
                 }

                Case System.Windows.Forms.Keys.Right
                    CurCell = New CellAdress() With {
                .Row = grt_MessauftragVariablen.CurrentCell.RowIndex,
                .Col = grt_MessauftragVariablen.CurrentCell.ColumnIndex + 1
                }

                Case System.Windows.Forms.Keys.Tab
                    CurCell = New CellAdress() With {
                         .Row = grt_MessauftragVariablen.CurrentCell.RowIndex,
                         .Col = grt_MessauftragVariablen.CurrentCell.ColumnIndex
                         }


            End Select

            With grt_MessauftragVariablen
                If e.KeyValue = System.Windows.Forms.Keys.Tab Then

                    ' Tab from the last column moves to column 0 of the next row, and from the
                    ' last row to (0, 0). From any other column it moves down one row in the same
                    ' column, or from the last row to row 0 one column to the right. With 3 rows,
                    ' Tab at (2, 1) gives (0, 0), and SelectionChanged then moves that to column
                    ' 1.
                    Select Case If(CurCell.Col = .Columns.Count - 1, 1, 0)
                        Case 1
                            Select Case CurCell.Col

                                Case 0
                                    CurCell.Col = 0
                                Case Else
                                    CurCell.Col -= 1

                            End Select

                            Select Case If(CurCell.Row = .Rows.Count - 1, 1, 0)
                                Case 1
                                    CurCell.Row = 0
                                    CurCell.Col = 0

                                Case Else
                                    CurCell.Row += 1

                            End Select
                        Case Else
                            Select Case CurCell.Col

                                Case 0
                                    CurCell.Col = 0
                                Case Else
                                    CurCell.Col -= 1

                            End Select

                            Select Case If(CurCell.Row = .Rows.Count - 1, 1, 0)
                                Case 1
                                    CurCell.Row = 0
                                    CurCell.Col += 1

                                Case Else
                                    CurCell.Row += 1

                            End Select
                    End Select

                    .ClearSelection()
                    .CurrentCell = .Rows(CurCell.Row).Cells(CurCell.Col)
                End If

                If e.KeyValue = System.Windows.Forms.Keys.Enter Then
                    ' The bounds check rejects positions that the arrow keys moved outside the
                    ' grid before the menu is built.
                    If (CurCell.Row >= 0 And CurCell.Col >= 0 And CurCell.Row < .Rows.Count And CurCell.Col < .Columns.Count) Then
                        Dim Ergebniss As Boolean = CreateContextAfterKeyPress(sender)
                    End If
                End If

            End With

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Keyboard version of CreateContextMenu with the same items and selection. It positions the
    ''' menu by summing cell sizes instead of using a mouse point, and it always returns True.
    ''' </summary>
    Private Function CreateContextAfterKeyPress(sender As Object) As Boolean
        Try
            Dim hti As DataGridView.HitTestInfo = Nothing

            Dim dgC As DataGridViewCell = Nothing

            Dim CustomStripItem As ToolStripMenuItem

            With grt_MessauftragVariablen

                ' A target with -1 in either index, as left by an Up key on row 0, opens nothing.
                If CurCell.Row > -1 And CurCell.Col > -1 Then
                    dgC = .Rows(CurCell.Row).Cells(CurCell.Col)
                    .ClearSelection()
                    dgC.Selected = True

                    Select Case CurCell.Col
                        Case 0
                            ' The label column is read-only and gets no menu.
                            .ReadOnly = True
                        Case Else
                            taskmenu.Items.Clear()
                            ' The menu is cleared first, so a row without presets shows no old
                            ' items.
                            If Not PalettenDeklarierteVariablen(CurCell.Row).VorauswahlString = "" Then

                                .ReadOnly = True
                                If .Rows(CurCell.Row).Cells(CurCell.Col).Value.ToString <> "" Then
                                    CustomStripItem = New ToolStripMenuItem(Languege.PalettenlaufWerteDerVariablen(13)) With {.BackColor = Color.FromArgb(19, 46, 53), .ForeColor = Color.White}
                                    AddHandler CustomStripItem.Click, AddressOf ContextMenuDGV_Click
                                    AddHandler CustomStripItem.MouseEnter, AddressOf Menu_MouseEnter
                                    AddHandler CustomStripItem.MouseLeave, AddressOf Menu_MouseLeave
                                    taskmenu.Items.Add(CustomStripItem)
                                End If

                                For a = 0 To Split(PalettenDeklarierteVariablen(CurCell.Row).VorauswahlString, "|").Count - 1
                                    CustomStripItem = New ToolStripMenuItem(Split(PalettenDeklarierteVariablen(CurCell.Row).VorauswahlString, "|")(a)) With {.BackColor = Color.FromArgb(19, 46, 53), .ForeColor = Color.White}
                                    AddHandler CustomStripItem.Click, AddressOf ContextMenuDGV_Click
                                    AddHandler CustomStripItem.MouseEnter, AddressOf Menu_MouseEnter
                                    AddHandler CustomStripItem.MouseLeave, AddressOf Menu_MouseLeave
                                    taskmenu.Items.Add(CustomStripItem)

                                    If .Rows(CurCell.Row).Cells(CurCell.Col).Value = Split(PalettenDeklarierteVariablen(CurCell.Row).VorauswahlString, "|")(a) Then
                                        CustomStripItem.Checked = True
                                        CustomStripItem.Select()
                                    End If
                                    If .Rows(CurCell.Row).Cells(CurCell.Col).Value.ToString = "" And a = 0 Then CustomStripItem.Select()
                                Next
                            End If
                            Dim Position As New Position_()
                            ' The point is the lower right corner of the target cell, found by
                            ' summing widths of columns 0 through Col and heights of rows 0
                            ' through Row. With column widths 150 and 120, rows 22 high and cell
                            ' (1, 1), the point is X 270 and Y 44.
                            For b = 0 To CurCell.Col
                                Position.X += .Columns(b).Width
                            Next
                            For c = 0 To CurCell.Row
                                Position.Y += .Rows(c).Height
                            Next
                            taskmenu.Show(grt_MessauftragVariablen, Position.X, Position.Y)

                    End Select
                End If
            End With

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Keeps the current cell out of the label column and sets whether the grid can be edited. Any
    ''' cell chosen in column 0 is moved to column 1 of the same row.
    ''' </summary>
    Private Sub Grt_MessauftragVariablen_SelectionChanged(sender As Object, e As EventArgs) Handles grt_MessauftragVariablen.SelectionChanged
        Try
            Dim MydgvVariablenenbekommen As DataGridView = CType(sender, DataGridView)
            ' A last hit outside the cells drops the current cell, so nothing stays selected.
            If CurCell.Row = -1 Then
                MydgvVariablenenbekommen.CurrentCell = Nothing
            End If

            If MydgvVariablenenbekommen.CurrentCell IsNot Nothing Then
                If MydgvVariablenenbekommen.CurrentCell.ColumnIndex = 0 Then
                    MydgvVariablenenbekommen.CurrentCell = MydgvVariablenenbekommen(1, MydgvVariablenenbekommen.CurrentCell.RowIndex)
                    MydgvVariablenenbekommen.ReadOnly = True
                Else
                    ' A value cell is editable only when its row has no preset list.
                    MydgvVariablenenbekommen.ReadOnly = PalettenDeklarierteVariablen(MydgvVariablenenbekommen.CurrentCell.RowIndex).VorauswahlString <> ""
                End If
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub
#End Region


    ''' <summary>
    ''' Sets each column to its content width plus a margin: 20 for column 0 and 3 for the others. A
    ''' label measured at 80 becomes 100. When froze is True column 0 is frozen, otherwise it fills
    ''' the remaining width. Errors are ignored.
    ''' </summary>
    Private Sub ChangeDgvWidth(dgv As DataGridView, ByVal froze As Boolean)
        Dim MyJaNein As Boolean = True
        Try

            For z As Integer = 0 To dgv.Columns.Count - 1
                ' Switching to AllCells and back to None measures the content width once and then
                ' keeps it fixed, so later edits do not resize the column.
                dgv.Columns(z).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                Dim w As Integer = dgv.Columns(z).Width
                dgv.Columns(z).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                Select Case z
                    Case 0
                        dgv.Columns(z).Width = w + 20
                    Case Else
                        dgv.Columns(z).Width = w + 3
                End Select

            Next z
            Select Case froze
                Case MyJaNein
                    dgv.Columns(0).Frozen = True
                Case Else
                    dgv.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            End Select

        Catch none As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Finishes a single run after the dialog has closed. Because FormClosed only enables this
    ''' timer, the work runs on a later tick, after the main form is shown again. The first step
    ''' disables the timer so it runs only once.
    ''' </summary>
    Private Sub TimerMenuSchliessen_Tick(sender As Object, e As EventArgs) Handles TimerMenuSchliessen.Tick
        Try
            TimerMenuSchliessen.Enabled = False
            If WerteEingegebenUndBestaetigt Then
                ' The area choices are turned into the 1/0 array before the values are saved and
                ' replaced in the program.
                CheckBoxenBelegung()

                ' The .val name replaces the last four characters of ProgrammQuelle, so "Teil.prg"
                ' gives "Teil.val". A path shorter than four characters makes Strings.Left throw,
                ' and the Catch logs it.
                LetzteEingabenSpeichern(Strings.Left(APPSetting.ProgrammQuelle, APPSetting.ProgrammQuelle.Length - 4) & ".val")
                VariablenImProgrammErsetzen()
                Select Case APPSetting.Lauftyp
                    Case "Einfachlauf"
                        LaufTypUndBarcodeStringVariableschreiben()
                    Case "Mehrfachlauf"
                        LaufTypUndBarcodeStringVariableschreiben()
                        VariableInsProgrammSchreiben()
                End Select

                Dim Ausgabe As Boolean
                Ausgabe = False
                Ausgabe = SetDataGridViewColorsFormats(grt_MessauftragVariablen)
                Ausgabe = SetDataGridViewColorsFormats(grt_MessauftragBereiche)
                ' The run starts only after variables, run type and barcode string have been
                ' written.
                FrmHaupt.ProgrammStart()
            Else
                ' Without confirmation, the run is aborted, the status color is set and the main
                ' form's stopped timer is switched on.
                Programmabbruch()
                LaufStatusFarbeEinschalten()
                FrmHaupt.TimerSetzen(FrmHaupt.TimerProgrammAngehalten, True)
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' A single run shows the main form again and hands the rest to TimerMenuSchliessen. A multiple
    ''' run handles its place right here: on confirmation it saves the entries and copies them to a
    ''' place-specific .val file, otherwise it aborts.
    ''' </summary>
    Private Sub Frm_ProgrammVariablenEingabe_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Try
            Select Case APPSetting.Lauftyp
                Case "Einfachlauf"
                    FrmHaupt.Show()
                    TimerMenuSchliessen.Enabled = True
                Case "Mehrfachlauf"
                    If WerteEingegebenUndBestaetigt Then
                        CheckBoxenBelegung()
                        Dim ZuSchreibenderDateiname As String = Strings.Left(APPSetting.ProgrammQuelle, APPSetting.ProgrammQuelle.Length - 4) & ".val"
                        Dim ZielDateiname As String
                        ' The target is the place's program path without its four-character
                        ' extension, followed by "_", the place index and ".val". "D:\P\Teil.prg"
                        ' for place 2 gives "D:\P\Teil_2.val".
                        ZielDateiname = Strings.Left(ProgrammVerzeichnis, ProgrammVerzeichnis.Length - 4) & "_" & APPSetting.EingabenFuerPlatz & ".val"
                        LetzteEingabenSpeichern(ZuSchreibenderDateiname)

                        Dim zugriff As New Engine.UserAccessRights(ZielDateiname)
                        Dim permissionExist As Boolean = zugriff.DirectoryPermissionsExist(APPSetting.FolderAlleUserEinstellungen, ZielDateiname, "FileCopy")
                        ' The copy is made only if the permission check for the settings folder
                        ' passes. Otherwise End stops the whole application at once, without
                        ' further close handling.
                        If permissionExist Then
                            FileCopy(ZuSchreibenderDateiname, ZielDateiname)
                        Else
                            End
                        End If

                    Else
                        Programmabbruch()
                        LaufStatusFarbeEinschalten()
                    End If
            End Select

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Hover handler for the menu items. The text color is taken from AdjustColor based on white on
    ''' enter and on black on leave.
    ''' </summary>
    Private Sub Menu_MouseEnter(sender As Object, e As EventArgs)
        Dim a As ToolStripMenuItem
        a = CType(sender, ToolStripMenuItem)
        a.ForeColor = AdjustColor(Color.White, Nothing, Nothing)
    End Sub

    Private Sub Menu_MouseLeave(sender As Object, e As EventArgs)
        Dim a As ToolStripMenuItem
        a = CType(sender, ToolStripMenuItem)
        a.ForeColor = AdjustColor(Color.Black, Nothing, Nothing)
    End Sub

    Private Sub FrmVariableEinzelUndMehrfachlaufEinrichten_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        ' Double buffering is switched on with every paint to reduce flicker when the grids are
        ' redrawn.
        Me.DoubleBuffered = True
    End Sub


    ''' <summary>
    ''' Row and column of a grid cell. Either index can be -1, or lie outside the grid after an
    ''' arrow key, so users check the bounds before indexing.
    ''' </summary>
    Structure CellAdress
        Public Row As Integer
        Public Col As Integer
    End Structure

End Class
