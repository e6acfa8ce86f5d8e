' Runs a dialog that collects per-program values for declared pallet variables and per-area
' checkbox choices before a pallet run. Load hides the main form, fills the variable grid (rows
' are variables, columns are programs) and the area grid from either a ".default" file or the
' ".val" file next to the program source, and then focuses the first visible program cell. Mouse
' and key handlers keep CurCell, curRow, curCol and OldCell in step with the user's position, open
' pick-list menus built from each variable's "|"-separated VorauswahlString, and run fill, copy
' and increment commands across the program columns. A disabled BtLoadDefault means the grid still
' matches the loaded or just-saved default, and any real edit enables it again. After the form
' closes, a timer either runs the accept sequence or calls Programmabbruch, and then disposes the
' form.
Imports Microsoft.Office.Interop
Imports Microsoft.VisualBasic.FileIO
Imports System.Drawing
Imports System.IO

Public Class FrmVariablePalettenlaufEinrichten

    ''' <summary>
    ''' A grid position plus the text the cell held when it was targeted. CellValueChanged compares
    ''' the live value against value to decide whether the user really changed the cell.
    ''' </summary>
    Public Structure CellAdress
        Dim Row As Integer
        Dim Col As Integer
        Dim value As String
    End Structure

    ''' <summary>
    ''' A snapshot taken in CellValidating, before the grid commits an edit. CellEndEdit compares
    ''' the committed value against it to detect a real change.
    ''' </summary>
    Public Structure DgvCell_
        Dim row As Integer
        Dim column As Integer
        Dim value As String
    End Structure

    ''' <summary>
    ''' The index of the first program column left visible by its ReleaseStatus entry, or -1 while
    ''' none has been found. Edits in this column drive SetForAll, and SelectionChanged redirects
    ''' selections in the label column here.
    ''' </summary>
    Dim FirstVisibleColumn As Integer
    ''' <summary>
    ''' The path of the ".default" file beside APPSetting.ProgrammQuelle. Whether it exists decides
    ''' if the load-default button is shown at all.
    ''' </summary>
    Dim ValDefault As String
    ''' <summary>
    ''' Becomes True only after the default file has actually been read. EintraegeDarstellen then
    ''' skips the last-used-value suggestions, so they cannot overwrite the defaults just loaded.
    ''' </summary>
    Dim CanLoadDefault As Boolean


    Private Sub Frm_VariablePalettenlaufEinrichten_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            ' Reset here so that a last-used suggestion is allowed again unless a default file is
            ' read during this load.
            CanLoadDefault = False

            ' With no variables and no areas there is nothing to enter. The dialog is marked as
            ' confirmed and closed at once, so the FormClosed timer takes the accept path without
            ' showing the grids.
            If PalettenDeklarierteVariablen.Length = 0 AndAlso PalettenDeklarierteBereiche.Length = 0 Then

                WerteEingegebenUndBestaetigt = True
                Me.Close()
                Exit Sub

            End If

            ' -1 means "not found yet". The column loop in VariablePalettenlaufEinrichten then
            ' takes only the first visible program column and ignores later ones.
            FirstVisibleColumn = -1

            ' The main form stays hidden while this dialog is open and is shown again in
            ' FormClosed. Invoke is used when the call arrives on a thread other than the one that
            ' owns FrmHaupt.
            If FrmHaupt.InvokeRequired Then
                FrmHaupt.Invoke(Sub()

                                    FrmHaupt.Hide()
                                End Sub)
            Else
                FrmHaupt.Hide()
            End If

            ' Negative saved coordinates are clamped to 0, so the dialog cannot open off the left
            ' or top screen edge. For example, APP_Left = -8 gives Left = 0.
            Left = IIf(APPSetting.APP_Left < 0, 0, APPSetting.APP_Left)
            Top = IIf(APPSetting.APP_Top < 0, 0, APPSetting.APP_Top)

            ValDefault = Path.ChangeExtension(APPSetting.ProgrammQuelle, ".default")
            ' The pallet-assignment warning is evaluated only when default values are set to load
            ' automatically. Otherwise the label keeps its designer visibility until
            ' BtLoadDefault_Click recomputes it.
            If APPSetting.LoadDefaultValuesPallet Then LblPalletAssignmentChanged.Visible = PalletAssignmentChanged()
            BtSetDefault.Enabled = Freigabe
            BtLoadDefault.Visible = File.Exists(ValDefault)

            ' Only when auto-loading is on and the default file exists is the grid filled from the
            ' default. In that case the load button is disabled, which is how the form signals
            ' that the default is what is being shown. Otherwise the grid is filled from the
            ' ".val" file and the button stays usable.
            If (APPSetting.LoadDefaultValuesPallet And File.Exists(ValDefault)) Then
                BtLoadDefault.Enabled = False
                VariablePalettenlaufEinrichten(True)

            Else
                BtLoadDefault.Enabled = True
                VariablePalettenlaufEinrichten()

            End If

            ' The "default is loaded" label appears only while the load button is visible but
            ' disabled. BtLoadDefault_EnabledChanged repeats this rule whenever the button's state
            ' changes later.
            LblDefaultIsLoaded.Visible = BtLoadDefault.Visible And BtLoadDefault.Enabled = False

            ' The buttons are positioned from their neighbours rather than from fixed coordinates.
            ' For example, with BtSetDefault at X = 10, width 100, right margin 3 and border 1,
            ' BtLoadDefault goes to 10 + 100 + 6 + 2 = 118. The label then follows the load
            ' button, and the accept button is placed to the left of the cancel button using the
            ' same margin and border spacing.
            BtLoadDefault.Location = New Point(CInt(BtSetDefault.Location.X + BtSetDefault.Size.Width + (BtSetDefault.Margin.Right * 2) + (BtLoadDefault.FlatAppearance.BorderSize * 2)), CInt(BtLoadDefault.Location.Y))
            LblDefaultIsLoaded.Location = New Point(CInt(BtLoadDefault.Location.X + BtLoadDefault.Size.Width + LblDefaultIsLoaded.Margin.Left), CInt(LblDefaultIsLoaded.Location.Y))
            but_Uebernehmen.Location = New Point(CInt(but_Abbrechen.Location.X - but_Uebernehmen.Size.Width - (but_Uebernehmen.Margin.Right * 2) - (but_Uebernehmen.FlatAppearance.BorderSize * 2)), CInt(but_Uebernehmen.Location.Y))


            Refresh()


        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the variable grid from scratch and fills both grids. It runs at load and again from
    ''' BtLoadDefault_Click. loadDefault chooses the ".default" file as the source; otherwise the
    ''' ".val" file next to the program source is read when it exists.
    ''' </summary>
    Private Sub VariablePalettenlaufEinrichten(Optional loadDefault As Boolean = False)
        Try

            ' Any earlier confirmation is cleared, so closing the form after a reload counts as a
            ' cancel unless the user accepts again.
            WerteEingegebenUndBestaetigt = False

            Text = Languege.PalettenlaufWerteDerVariablen(1)

            ' The area grid's columns are given names so that later code can address cells as
            ' "Bereiche" and "BereicheWahl". The name column gets the grid width minus 52, which
            ' leaves 2 pixels beyond the 50-pixel checkbox column.
            With dgvMessauftragPalettenlaufBereiche

                .Columns(0).Name = "Bereiche"
                .Columns(1).Name = "BereicheWahl"
                .Columns("Bereiche").HeaderText = Languege.Menu(24)
                .Columns("BereicheWahl").HeaderText = "✔"
                .Columns("Bereiche").Width = CInt(.Width - 52)
                .Columns("BereicheWahl").Width = 50

                SetDataGridViewColorsFormats(dgvMessauftragPalettenlaufBereiche)

            End With

            but_Uebernehmen.Text = Languege.PalettenlaufWerteDerVariablen(2)
            but_Abbrechen.Text = Languege.PalettenlaufWerteDerVariablen(3)
            grbBereiche.Text = Languege.PalettenlaufWerteDerVariablen(9)
            grbVariablen.Text = Languege.PalettenlaufWerteDerVariablen(10)
            BtSetDefault.Text = Languege.PalettenlaufWerteDerVariablen(18)
            BtLoadDefault.Text = Languege.PalettenlaufWerteDerVariablen(19)
            LblDefaultIsLoaded.Text = Languege.PalettenlaufWerteDerVariablen(20)
            LblPalletAssignmentChanged.Text = Languege.PalettenlaufWerteDerVariablen(21)

            ' The offset counts are taken from the main form's text boxes. A non-numeric entry
            ' makes CInt throw, which ends the setup in the outer Catch. Their product, for
            ' example 2 × 3 = 6, becomes DefinierteAnzahlDerProgramme, while the grid's column
            ' count below comes from AnzahlProgramme.
            APPSetting.SpannplatzRichtungAnzahlDerVersaetze = CInt(FrmHaupt.tbx_SpannplatzRichtungAnzahlDerVersaetze.Text)
            APPSetting.ReihenRichtungAnzahlDerVersaetze = CInt(FrmHaupt.tbx_ReihenRichtungAnzahlDerVersaetze.Text)
            DefinierteAnzahlDerProgramme = APPSetting.ReihenRichtungAnzahlDerVersaetze * APPSetting.SpannplatzRichtungAnzahlDerVersaetze

            With dgvVariablePalettenlaufEinrichten

                ' Columns and rows are cleared first, so a reload triggered by the default button
                ' does not stack a second set of columns on the first.
                .Columns.Clear()
                .Rows.Clear()

                SetDataGridViewColorsFormats(dgvVariablePalettenlaufEinrichten)

                ' Column 0 holds the variable labels. Columns 1 to AnzahlProgramme each hold one
                ' program, so a program's number equals its column index.
                .ColumnCount = AnzahlProgramme + 1

                .Columns(0).Name = "Variablen"
                .Columns("Variablen").SortMode = DataGridViewColumnSortMode.NotSortable
                .Columns("Variablen").HeaderText = Languege.Menu(26)
                .Columns(0).ReadOnly = True

                ' Each program column gets the name "VariablenWerte" plus its number, which
                ' EintraegeDarstellen relies on. Its visibility comes from entry n of
                ' ReleaseStatus in ForTestReleasedList.ini. For example, if column 1 is hidden and
                ' column 2 is visible, FirstVisibleColumn becomes 2.
                For n As Integer = 1 To AnzahlProgramme

                    .Columns(n).Name = "VariablenWerte" & n
                    .Columns("VariablenWerte" & n).SortMode = DataGridViewColumnSortMode.NotSortable
                    .Columns(n).Visible = CBool(IniRead("ReleaseStatus", n, CStr(True), APPSetting.FolderAlleUserEinstellungen & "ForTestReleasedList.ini"))

                    If FirstVisibleColumn = -1 Then If .Columns(n).Visible Then FirstVisibleColumn = n

                Next

                ' This replaces the header set from Languege.Menu(26) a few lines above, so the
                ' PalettenlaufWerteDerVariablen text is the one shown.
                .Columns("Variablen").HeaderText = Languege.PalettenlaufWerteDerVariablen(4)

                For n As Integer = 1 To AnzahlProgramme

                    .Columns("VariablenWerte" & n).HeaderText = Languege.PalettenlaufWerteDerVariablen(5) & " " & n

                Next

                If PalettenDeklarierteVariablen.Length > 0 Then

                    .RowCount = PalettenDeklarierteVariablen.Length

                    For n As Integer = 0 To .RowCount - 1
                        Dim compVar As String = String.Empty

                        ' The row label is the variable's Kommentar, or its Name when Kommentar is
                        ' empty or Nothing. The same label later serves as the key for last-used
                        ' values.
                        Select Case PalettenDeklarierteVariablen(n).Kommentar
                            Case "", Nothing, String.Empty
                                compVar = PalettenDeklarierteVariablen(n).Name
                            Case Else
                                compVar = PalettenDeklarierteVariablen(n).Kommentar
                        End Select

                        .Rows(n).Cells("Variablen").Value = compVar
                    Next

                    ' A default load sets CanLoadDefault only when the file is really present. A
                    ' normal load reads the ".val" file beside ProgrammQuelle when it exists, and
                    ' otherwise leaves whatever state ValDateiLesen would have filled.
                    Select Case loadDefault
                        Case True
                            If File.Exists(ValDefault) Then
                                ValDateiLesen(ValDefault, APPSetting.Lauftyp)
                                CanLoadDefault = True
                            End If

                        Case False
                            If File.Exists(Path.ChangeExtension(APPSetting.ProgrammQuelle, ".val")) Then ValDateiLesen(Path.ChangeExtension(APPSetting.ProgrammQuelle, ".val"), APPSetting.Lauftyp)
                    End Select

                    ' Fills the area grid and every variable cell, using the state that
                    ' ValDateiLesen may have just changed.
                    EintraegeDarstellen()

                    ' If every program column is hidden, column 1 is used anyway, so the selection
                    ' below always has a target column.
                    If FirstVisibleColumn = -1 Then FirstVisibleColumn = 1

                    ' Row 0 of the first visible program column becomes the current cell, which is
                    ' the cell TimerSetFocus later puts into edit mode.
                    .Rows(0).Cells(FirstVisibleColumn).Selected = True
                    .CurrentCell = .Rows(0).Cells(FirstVisibleColumn)
                End If
            End With

            ChangeDgvWidth(dgvVariablePalettenlaufEinrichten, True)

            Refresh()

            ' Looks up the dialog's own window by its caption, which was set at the top of this
            ' method, and brings it to the front. TimerSetFocus then starts editing once the
            ' window is active. Failures here are swallowed so that focus problems cannot abort
            ' the grid setup.
            Dim newHandle As Long

            Try

                newHandle = FindWindow(vbNullString, Text)

                If InvokeRequired Then
                    Invoke(Sub()
                               SetForegroundWindow(CInt(newHandle))
                               SetActiveWindow(newHandle)
                               TimerSetFocus.Start()
                           End Sub)
                Else
                    SetForegroundWindow(CInt(newHandle))
                    SetActiveWindow(newHandle)
                    TimerSetFocus.Start()
                End If

            Catch ex As Exception
            End Try

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Setting the flag before Close matters, because TimerMenuSchliessen_Tick reads it after
    ''' FormClosed to choose between the accept path and Programmabbruch.
    ''' </summary>
    Private Sub But_Uebernehmen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles but_Uebernehmen.Click
        Try
            WerteEingegebenUndBestaetigt = True
            Me.Close()

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' A one-shot tick that stops its own timer, clears the area grid's selection, makes the
    ''' variable grid editable and opens the editor on its current cell. If no cell is current, the
    ''' inner Try swallows the resulting exception.
    ''' </summary>
    Private Sub TimerSetFocus_Tick(sender As Object, e As EventArgs) Handles TimerSetFocus.Tick
        Try

            If InvokeRequired Then
                Invoke(Sub() TimerSetFocus.Stop())
            Else
                TimerSetFocus.Stop()
            End If

            dgvMessauftragPalettenlaufBereiche.ClearSelection()
            Focus()

            With dgvVariablePalettenlaufEinrichten

                .ReadOnly = False
                .Focus()

                Try
                    Dim targetCell = .Rows(.CurrentCell?.RowIndex)?.Cells(.CurrentCell.ColumnIndex)
                    .CurrentCell = targetCell
                    .BeginEdit(True)
                Catch ex As Exception
                End Try
            End With

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)

        End Try

    End Sub

    ''' <summary>
    ''' Returns True when any cell of any row has an empty formatted value. Each row/cell pair is
    ''' flattened to its cell before counting. When an exception occurs, it is logged and False is
    ''' returned.
    ''' </summary>
    Private Function HasDgvEmptyCell(ByRef dgv As DataGridView) As Boolean
        Try

            Return dgv.Rows.Cast(Of Object)().[Select](Function(row) DirectCast(row, DataGridViewRow)).SelectMany(Function(row) row.Cells.Cast(Of Object)().[Select](Function(cell) DirectCast(cell, DataGridViewCell)), Function(row, cell) New With {
                    .row = row,
                    .cell = cell
                    }).Where(Function(z) String.IsNullOrEmpty(CStr(z.cell.FormattedValue))).[Select](Function(z) z.cell).ToList().Count > 0
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Converts the area checkboxes into AuflistungDerAuswahlDerChckBoxen, with index n holding 1
    ''' for a checked row and 0 otherwise. The array grows one slot per row, so after the loop it
    ''' has RowCount entries. With zero rows the array is left untouched. TimerMenuSchliessen_Tick
    ''' calls this before the main form reads the values.
    ''' </summary>
    Public Sub BelegungDerCheckBoxenErmitteln()

        Try

            With dgvMessauftragPalettenlaufBereiche

                For n As Integer = 0 To .RowCount - 1

                    Dim cell As DataGridViewCheckBoxCell = CType(.Rows(n).Cells("BereicheWahl"), DataGridViewCheckBoxCell)
                    ReDim Preserve AuflistungDerAuswahlDerChckBoxen(n)

                    ' Only a value equal to True gives 1. False, Nothing and any other value fall
                    ' into Case Else and give 0.
                    Select Case cell.Value

                        Case True

                            AuflistungDerAuswahlDerChckBoxen(n) = 1

                        Case Else

                            AuflistungDerAuswahlDerChckBoxen(n) = 0

                    End Select
                Next

            End With

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try

    End Sub

    Private Sub EintraegeDarstellen()
        Try

            With PalettenDeklarierteBereiche

                ' With areas, the area group box is shown and the variable group box takes one
                ' column of TlpPaletEinrichten. Without areas, the area box is hidden and the
                ' variable box spans both columns.
                Select Case .Length

                    Case Is > 0

                        grbBereiche.Visible = True
                        TlpPaletEinrichten.SetColumnSpan(grbVariablen, 1)

                    Case Else

                        grbBereiche.Visible = False
                        TlpPaletEinrichten.SetColumnSpan(grbVariablen, 2)

                End Select

                If .Length <> 0 Then

                    With dgvMessauftragPalettenlaufBereiche
                        .RowCount = PalettenDeklarierteBereiche.Length

                        For n As Integer = 0 To PalettenDeklarierteBereiche.Length - 1
                            ' Row headers show a 1-based index. The header width grows to the
                            ' measured text width plus 35 pixels but never shrinks, so the widest
                            ' index decides it.
                            Dim index As String = (n + 1).ToString
                            .Rows(n).HeaderCell.Value = index

                            Dim size As Size = TextRenderer.MeasureText(index, .Font)
                            If .RowHeadersWidth < (size.Width + 35) Then .RowHeadersWidth = (size.Width + 35)

                            .Rows(n).Cells("Bereiche").Value = PalettenDeklarierteBereiche(n).Name

                            ' GesetztBereiche is padded with True so that index n exists before it
                            ' is read, which means an area without stored state starts checked.
                            If GesetztBereiche.Count <= n Then GesetztBereiche.Add(True)

                            Select Case n

                                Case Is <= GesetztBereiche.Count

                                    ' BeimStartNullen areas always start unchecked. Others take
                                    ' their stored state, where 0 or False means unchecked, and a
                                    ' last used value replaces it when suggestions are on.
                                    Select Case PalettenDeklarierteBereiche(n).BeimStartNullen

                                        Case True

                                            .Rows(n).Cells("BereicheWahl").Value = False

                                        Case False

                                            ' GesetztBereiche holds values that are compared with
                                            ' both 0 and False, so either a numeric or a Boolean
                                            ' entry can mark an area as unchecked.
                                            Select Case GesetztBereiche(n)

                                                Case 0, False

                                                    .Rows(n).Cells("BereicheWahl").Value = False

                                                Case Else

                                                    .Rows(n).Cells("BereicheWahl").Value = True
                                            End Select

                                            ' The suggestion is read from the "Areas" section of
                                            ' LastUsedValues.dat, keyed by the area name shown in
                                            ' the row. Only a non-empty result overwrites the
                                            ' checkbox, and the text read is stored in the cell as
                                            ' it is.
                                            If APPSetting.ZuletztVerwendeteVariablenwertFuerJedesProgrammVorschlagen Then

                                                Dim cellWert As String = IniRead("Areas", dgvMessauftragPalettenlaufBereiche.Rows(n).Cells("Bereiche").Value.ToString, "", APPSetting.FolderAlleUserEinstellungen & "LastUsedValues.dat")

                                                If cellWert <> "" Then dgvMessauftragPalettenlaufBereiche.Rows(n).Cells("BereicheWahl").Value = cellWert

                                            End If
                                    End Select

                                Case Else

                                    .Rows(n).Cells("BereicheWahl").Value = True

                            End Select

                        Next

                    End With

                    ' Resizes the area grid's columns after filling. froze = False lets the name
                    ' column fill the remaining width.
                    ChangeDgvWidth(dgvMessauftragPalettenlaufBereiche, False)

                End If
            End With

            With dgvVariablePalettenlaufEinrichten

                ' The variable grid is hidden entirely when no variables are declared.
                .Visible = PalettenDeklarierteVariablen.Length > 0

                If PalettenDeklarierteVariablen.Length <> 0 Then

                    .RowCount = PalettenDeklarierteVariablen.Length

                    ' col is a zero-based program index, while the cell written is column col + 1.
                    ' The row header and label are therefore rewritten once per program pass with
                    ' the same values.
                    For col As Integer = 0 To .ColumnCount - 2

                        For row As Integer = 0 To PalettenDeklarierteVariablen.Length - 1

                            Dim index As String = (row + 1).ToString

                            .Rows(row).HeaderCell.Value = index

                            Dim size As Size = TextRenderer.MeasureText(index, .Font)

                            If .RowHeadersWidth < (size.Width + 35) Then .RowHeadersWidth = (size.Width + 35)

                            Dim compVar As String = String.Empty

                            Select Case PalettenDeklarierteVariablen(row).Kommentar
                                Case "", Nothing, String.Empty
                                    compVar = PalettenDeklarierteVariablen(row).Name
                                Case Else
                                    compVar = PalettenDeklarierteVariablen(row).Kommentar
                            End Select

                            .Rows(row).Cells("Variablen").Value = compVar

                            Select Case col
                                Case Is <= .ColumnCount

                                    ' Each cell is emptied first, so every branch below that does
                                    ' not assign a value leaves the cell empty.
                                    Dim cell = .Rows(row).Cells("VariablenWerte" & col + 1)
                                    cell.Value = ""

                                    ' Last-used suggestions apply when enabled and no default file
                                    ' was read. The value comes from the "Values" section of
                                    ' LastUsedValues.dat, keyed by the row label, and is the same
                                    ' for every program column. Variables flagged BeimStartNullen
                                    ' stay empty.
                                    If APPSetting.ZuletztVerwendeteVariablenwertFuerJedesProgrammVorschlagen AndAlso CanLoadDefault = False Then

                                        If PalettenDeklarierteVariablen(row).BeimStartNullen = False Then

                                            Dim cellWert As String = IniRead("Values", .Rows(row).Cells("Variablen").Value.ToString, "", APPSetting.FolderAlleUserEinstellungen & "LastUsedValues.dat")
                                            If cellWert <> "" Then cell.Value = cellWert

                                        End If

                                    Else

                                        ' Without suggestions, stored values fill rows below
                                        ' AnzahlDerVariablen and columns below
                                        ' AnzahlDerSpannplaetze through CurrentCellValue. Program
                                        ' columns beyond the stored range copy the previous
                                        ' program's value for ForAll variables. For example, with
                                        ' AnzahlDerSpannplaetze = 2 and 4 programs, programs 1 and
                                        ' 2 come from storage, program 3 copies program 2, and
                                        ' program 4 copies program 3.
                                        Select Case row
                                            Case Is <= AnzahlDerVariablen - 1

                                                Select Case col
                                                    Case Is <= AnzahlDerSpannplaetze - 1

                                                        Select Case GesetztVariablen Is Nothing

                                                            Case True

                                                                cell.Value = ""

                                                            Case Else

                                                                cell.Value = CurrentCellValue(row, col)

                                                        End Select

                                                    Case Else

                                                        Select Case PalettenDeklarierteVariablen(row).BeimStartNullen

                                                            Case True

                                                                cell.Value = ""

                                                            Case False

                                                                Select Case PalettenDeklarierteVariablen(row).ForAll

                                                                    Case True

                                                                        ' .Item(col, row) addresses grid column col, which
                                                                        ' is the program just before the cell being filled.
                                                                        ' It was filled earlier in the outer loop, so the
                                                                        ' value chains forward.
                                                                        cell.Value = .Item(col, row).FormattedValue

                                                                    Case Else

                                                                        cell.Value = ""

                                                                End Select
                                                        End Select
                                                End Select

                                            Case Else

                                                cell.Value = ""

                                        End Select

                                    End If

                            End Select

                            ' Variables with a pick list get a distinct background colour in every
                            ' program column. The same condition makes their cells read-only in
                            ' SelectionChanged, so they are filled only from the menu.
                            If PalettenDeklarierteVariablen(row).VorauswahlString <> "" Then .Rows(row).Cells("VariablenWerte" & col + 1).Style.BackColor = Color.FromArgb(63, 83, 90)

                        Next

                    Next

                    ChangeDgvWidth(dgvVariablePalettenlaufEinrichten, True)

                End If

            End With

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try

    End Sub

    ''' <summary>
    ''' Returns the stored GesetztVariablen value for a variable and program, or "" when the
    ''' variable is flagged BeimStartNullen or the lookup throws. For ForAll variables, an empty
    ''' stored value that is not one of the pick-list options falls back to column 0. For example,
    ''' with options "A|B" and an empty entry for program 2, program 0's value is returned. With no
    ''' pick list, Split yields one empty element, so "" counts as contained and is returned as it
    ''' is.
    ''' </summary>
    Private Function CurrentCellValue(iRow As Integer, iCol As Integer) As String

        Try

            If Not PalettenDeklarierteVariablen(iRow).BeimStartNullen Then

                If PalettenDeklarierteVariablen(iRow).ForAll Then

                    Dim AuflistungSelektionDeklarierterWerte As String() = PalettenDeklarierteVariablen(iRow).VorauswahlString.Split("|")

                    If AuflistungSelektionDeklarierterWerte.Length > 0 Then

                        If Not AuflistungSelektionDeklarierterWerte.Contains(GesetztVariablen(iRow, iCol)) And GesetztVariablen(iRow, iCol) = "" Then

                            Return GesetztVariablen(iRow, 0)

                        End If
                    End If
                End If

                Return GesetztVariablen(iRow, iCol)

            End If

        Catch ex As Exception

        End Try

        Return ""
    End Function

    ''' <summary>
    ''' Makes a clicked program cell current and records the hit position in LetzteSpalte and
    ''' LetzteZeile, which is -1 for header areas. A right click on a program cell builds the fill,
    ''' copy and column-selection commands, plus increment tools when the cell is numeric. A right
    ''' click elsewhere offers the Tab-direction choice. A left click opens the pick-list menu
    ''' through CreateContextMenu.
    ''' </summary>
    Private Sub DgvVariablePalettenlaufEinrichten_MouseDown(sender As Object, e As MouseEventArgs) Handles dgvVariablePalettenlaufEinrichten.MouseDown
        Try

            Dim hti As DataGridView.HitTestInfo = Nothing
            Dim cel As DataGridViewCell = Nothing

            Dim dgv As DataGridView = DirectCast(sender, DataGridView)
            hti = dgv.HitTest(e.Location.X, e.Location.Y)

            If hti.ColumnIndex > 0 AndAlso hti.RowIndex > -1 Then dgv.CurrentCell = dgv.Rows(hti.RowIndex).Cells(hti.ColumnIndex)

            LetzteSpalte = hti.ColumnIndex
            LetzteZeile = hti.RowIndex

            Select Case e.Button
                Case MouseButtons.Right

                    ' The menu is cleared before each build because items are added fresh on every
                    ' right click. ContextMenuEinstellungen_Click later tells the items apart by
                    ' their caption text alone.
                    taskmenu.Items.Clear()

                    curRow = hti.RowIndex
                    curCol = hti.ColumnIndex

                    If hti.ColumnIndex > 0 And hti.RowIndex > -1 Then

                        cel = dgv.Rows(hti.RowIndex).Cells(hti.ColumnIndex)

                        If dgv.RowCount > 0 Then

                            With taskmenu

                                Dim mi As New ToolStripMenuItem(Languege.PalettenlaufWerteDerVariablen(8)) With {.BackColor = Color.FromArgb(19, 46, 53), .ForeColor = Color.White}
                                AddHandler mi.Click, AddressOf ContextMenuEinstellungen_Click
                                AddHandler mi.MouseEnter, AddressOf Menu_MouseEnter
                                AddHandler mi.MouseLeave, AddressOf Menu_MouseLeave
                                .Items.Add(mi)

                                mi = New ToolStripMenuItem(Languege.PalettenlaufWerteDerVariablen(17)) With {.BackColor = Color.FromArgb(19, 46, 53), .ForeColor = Color.White}
                                AddHandler mi.Click, AddressOf ContextMenuEinstellungen_Click
                                AddHandler mi.MouseEnter, AddressOf Menu_MouseEnter
                                AddHandler mi.MouseLeave, AddressOf Menu_MouseLeave
                                .Items.Add(mi)

                                mi = New ToolStripMenuItem(Languege.PalettenlaufWerteDerVariablen(7)) With {.BackColor = Color.FromArgb(19, 46, 53), .ForeColor = Color.White}
                                AddHandler mi.Click, AddressOf ContextMenuEinstellungen_Click
                                AddHandler mi.MouseEnter, AddressOf Menu_MouseEnter
                                AddHandler mi.MouseLeave, AddressOf Menu_MouseLeave
                                .Items.Add(mi)

                                ' The increment tools appear only for numeric content. For
                                ' example, "12.5" shows them, while "abc" or an empty cell does
                                ' not.
                                Dim cellValue = dgv.Rows(curRow).Cells(curCol).Value

                                If IsNumeric(cellValue) Then
                                    mi = New ToolStripMenuItem(Languege.PalettenlaufWerteDerVariablen(11)) With {.BackColor = Color.FromArgb(19, 46, 53), .ForeColor = Color.White, .Enabled = False}
                                    AddHandler mi.MouseEnter, AddressOf Menu_MouseEnter
                                    AddHandler mi.MouseLeave, AddressOf Menu_MouseLeave
                                    .Items.Add(mi)
                                    ' The text box starts with the current increment offset. Its
                                    ' KeyDown handler stores a new offset only when Enter is
                                    ' pressed with numeric text.
                                    Dim tbx = New ToolStripTextBox() With {.BackColor = Color.FromArgb(63, 83, 90), .ForeColor = Color.White, .Text = APPSetting.OffsetWertZumHochzaehlen}
                                    AddHandler tbx.KeyDown, AddressOf TextBoxEinstellungen_Click
                                    AddHandler mi.MouseEnter, AddressOf Menu_MouseEnter
                                    AddHandler mi.MouseLeave, AddressOf Menu_MouseLeave
                                    .Items.Add(tbx)

                                    mi = New ToolStripMenuItem(Languege.PalettenlaufWerteDerVariablen(12)) With {.BackColor = Color.FromArgb(19, 46, 53), .ForeColor = Color.White}
                                    AddHandler mi.Click, AddressOf ContextMenuEinstellungen_Click
                                    AddHandler mi.MouseEnter, AddressOf Menu_MouseEnter
                                    AddHandler mi.MouseLeave, AddressOf Menu_MouseLeave
                                    .Items.Add(mi)
                                End If

                            End With
                        End If

                    Else

                        If dgv.RowCount > 0 Then

                            With taskmenu

                                Dim mi As New ToolStripMenuItem(Languege.PalettenlaufWerteDerVariablen(14)) With {.BackColor = Color.FromArgb(19, 46, 53), .ForeColor = Color.White, .Enabled = False}
                                AddHandler mi.MouseEnter, AddressOf Menu_MouseEnter
                                AddHandler mi.MouseLeave, AddressOf Menu_MouseLeave
                                .Items.Add(mi)

                                ' The items are added in the order text 16 then text 15, so
                                ' SelectedIndex 0 and 1 match TabRichtungVariablenPalettenlauf
                                ' values 0 and 1. The Select below preselects the item matching
                                ' the current setting.
                                Dim cbx As New ToolStripComboBox With {.BackColor = Color.FromArgb(63, 83, 90), .ForeColor = Color.White, .FlatStyle = FlatStyle.Flat, .DropDownStyle = ComboBoxStyle.DropDownList}
                                AddHandler mi.MouseEnter, AddressOf Menu_MouseEnter
                                AddHandler mi.MouseLeave, AddressOf Menu_MouseLeave
                                cbx.Items.Add(Languege.PalettenlaufWerteDerVariablen(16))
                                cbx.Items.Add(Languege.PalettenlaufWerteDerVariablen(15))

                                Select Case APPSetting.TabRichtungVariablenPalettenlauf

                                    Case 0

                                        cbx.Text = Languege.PalettenlaufWerteDerVariablen(16)

                                    Case 1

                                        cbx.Text = Languege.PalettenlaufWerteDerVariablen(15)

                                End Select

                                AddHandler cbx.SelectedIndexChanged, AddressOf ComboBoxEinstellungen_Click
                                .Items.Add(cbx)

                            End With
                        End If
                    End If

                    taskmenu.Show(dgvVariablePalettenlaufEinrichten, e.Location)

                ' Left clicks overwrite CurCell with the hit position, including header positions
                ' with -1. Only program columns (Col > 0) get the pick-list menu.
                Case MouseButtons.Left

                    CurCell = New CellAdress() With {.Row = hti.RowIndex, .Col = hti.ColumnIndex}
                    curCol = CurCell.Col


                    If CurCell.Col > 0 Then

                        Dim result As Boolean = CreateContextMenu(sender, e)

                    End If
            End Select

            ' Captures the cell's current text so that CellValueChanged can tell a real edit from
            ' a write of the same value.
            If CurCell.Col > 0 AndAlso CurCell.Row > -1 Then CurCell.value = dgv(CurCell.Col, CurCell.Row).Value.ToString()

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Stores the chosen Tab direction as the combobox's index converted to text. The KeyDown
    ''' handler reads it as 0 or 1.
    ''' </summary>
    Private Sub ComboBoxEinstellungen_Click(sender As Object, e As EventArgs)
        Try

            APPSetting.TabRichtungVariablenPalettenlauf = CStr(sender.selectedindex)

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' On Enter (key code 13), numeric text from the offset box becomes the new increment offset,
    ''' with commas replaced by dots. For example, "0,5" is stored and shown as "0.5". ToString on a
    ''' ToolStrip item returns its Text.
    ''' </summary>
    Private Sub TextBoxEinstellungen_Click(sender As Object, e As KeyEventArgs)
        Try

            Select Case e.KeyValue

                Case 13

                    If Not IsNothing(sender.ToString) Then

                        If IsNumeric(sender.ToString) Then

                            APPSetting.OffsetWertZumHochzaehlen = sender.ToString

                            APPSetting.OffsetWertZumHochzaehlen = APPSetting.OffsetWertZumHochzaehlen.ToString.Replace(",", ".")

                            sender.text = APPSetting.OffsetWertZumHochzaehlen

                        End If

                    End If

            End Select
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try

    End Sub

    ''' <summary>
    ''' Runs the right-click commands, chosen by the clicked item's caption. inputChange is set only
    ''' when at least one cell gets a different value. In that case the load-default button is
    ''' re-enabled to show that the grid no longer matches the default.
    ''' </summary>
    Private Sub ContextMenuEinstellungen_Click(sender As Object, e As EventArgs)
        Try
            Dim inputChange As Boolean = False
            Dim cell As DataGridViewCell = Nothing

            With dgvVariablePalettenlaufEinrichten

                Select Case sender.ToString
                    Case Languege.PalettenlaufWerteDerVariablen(12)

                        ' The increment command writes, into each visible column to the right of
                        ' curCol, the nearest visible value on its left plus the offset. For
                        ' example, with 10 in curCol, an offset of 0.5 and three visible columns
                        ' to the right, these become 10.5, 11 and 11.5. Hidden columns are skipped
                        ' and keep their values.
                        Dim step1 As Double = 0.0

                        Dim startValue As String = .Rows(curRow).Cells(curCol).Value
                        For col As Integer = curCol + 1 To .Columns.Count - 1
                            If .Rows(curRow).Cells(col).Visible Then

                                step1 = CDbl(GetLastValue(curCol, col)) + CDbl(APPSetting.OffsetWertZumHochzaehlen)
                                cell = .Rows(curRow).Cells(col)

                                If cell.Value?.ToString.Equals(step1.ToString) <> True Then inputChange = True
                                cell.Value = step1
                            End If
                        Next

                    Case Languege.PalettenlaufWerteDerVariablen(7)
                        If LetzteSpalte > 0 Then

                            frmSpaltenauswahl.Show()

                        End If

                    Case Languege.PalettenlaufWerteDerVariablen(8)
                        ' Copies the column that was clicked last, row by row, into every program
                        ' column from 1 to AnzahlProgramme, hidden columns included. The values
                        ' are first collected into arr, so the source column is not read while it
                        ' is being overwritten.
                        Dim arr() As String = Nothing
                        If LetzteSpalte > 0 Then

                            For row As Integer = 0 To .RowCount - 1
                                ReDim Preserve arr(row)
                                arr(row) = .Rows(row).Cells(LetzteSpalte).Value
                            Next

                            For col As Integer = 1 To AnzahlProgramme

                                For row As Integer = 0 To .RowCount - 1
                                    cell = .Rows(row).Cells(col)

                                    If cell.Value?.ToString.Equals(arr(row)) <> True Then inputChange = True

                                    cell.Value = arr(row)
                                Next

                            Next

                        End If

                    ' Writes the current cell's value into every program column of its row, hidden
                    ' columns included.
                    Case Languege.PalettenlaufWerteDerVariablen(17)

                        If LetzteSpalte > 0 Then

                            Dim Value As String = .Rows(.CurrentCell.RowIndex).Cells(.CurrentCell.ColumnIndex).Value

                            For col As Integer = 1 To .ColumnCount - 1

                                cell = .Rows(.CurrentCell.RowIndex).Cells(col)
                                If cell.Value?.ToString.Equals(Value) <> True Then inputChange = True
                                cell.Value = Value

                            Next

                        End If

                End Select
            End With

            If inputChange Then BtLoadDefault.Enabled = True

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try

    End Sub

    ''' <summary>
    ''' Walks leftwards from EndCol - 1 down to StartCol in row curRow and returns the first visible
    ''' cell's value. If none is visible, or an error occurs, it returns 0. For example, with
    ''' StartCol 3 and EndCol 6 and column 5 hidden, the value of column 4 is returned.
    ''' </summary>
    Private Function GetLastValue(StartCol As Integer, EndCol As Integer) As String

        Try

            With dgvVariablePalettenlaufEinrichten

                For col As Integer = EndCol - 1 To StartCol Step -1

                    If .Rows(curRow).Cells(col).Visible Then Return .Rows(curRow).Cells(col).Value

                Next

            End With

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try

        Return 0

    End Function

    Private Sub DgvVariablePalettenlaufEinrichten_KeyDown(sender As Object, e As KeyEventArgs) Handles dgvVariablePalettenlaufEinrichten.KeyDown
        Try
            With dgvVariablePalettenlaufEinrichten

                ' The cell under the cursor when Enter goes down is kept in OldCell. KeyUp
                ' compares its row to decide whether to wrap to the next program column.
                If e.KeyCode = Keys.Return Then

                    OldCell = .Rows(.CurrentCell.RowIndex).Cells(.CurrentCell.ColumnIndex)

                End If

                ' Predicts the target cell from the key code: Enter (13) and Tab (9) keep the
                ' current cell, Down (40) and Up (38) move one row, and Left (37) and Right (39)
                ' move one column. No move is made past the last row, row 0, column 1 or the last
                ' column.
                Select Case e.KeyValue

                    Case 13

                        CurCell = New CellAdress() With {.Row = dgvVariablePalettenlaufEinrichten.CurrentCell.RowIndex, .Col = dgvVariablePalettenlaufEinrichten.CurrentCell.ColumnIndex}

                    Case 40

                        If .CurrentCell.RowIndex = .RowCount - 1 Then

                        Else

                            CurCell = New CellAdress() With {.Row = dgvVariablePalettenlaufEinrichten.CurrentCell.RowIndex + 1, .Col = dgvVariablePalettenlaufEinrichten.CurrentCell.ColumnIndex}

                        End If

                    Case 37

                        If .CurrentCell.ColumnIndex = 1 Then

                        Else

                            CurCell = New CellAdress() With {.Row = dgvVariablePalettenlaufEinrichten.CurrentCell.RowIndex, .Col = dgvVariablePalettenlaufEinrichten.CurrentCell.ColumnIndex - 1}

                        End If

                    Case 38

                        If .CurrentCell.RowIndex = 0 Then

                        Else

                            CurCell = New CellAdress() With {.Row = dgvVariablePalettenlaufEinrichten.CurrentCell.RowIndex - 1, .Col = dgvVariablePalettenlaufEinrichten.CurrentCell.ColumnIndex}

                        End If

                    Case 39

                        If .CurrentCell.ColumnIndex = .ColumnCount - 1 Then

                        Else

                            CurCell = New CellAdress() With {.Row = dgvVariablePalettenlaufEinrichten.CurrentCell.RowIndex, .Col = dgvVariablePalettenlaufEinrichten.CurrentCell.ColumnIndex + 1}

                        End If

                    Case 9

                        CurCell = New CellAdress() With {.Row = dgvVariablePalettenlaufEinrichten.CurrentCell.RowIndex, .Col = dgvVariablePalettenlaufEinrichten.CurrentCell.ColumnIndex}

                End Select

                ' On Tab, the target is recomputed from the Tab-direction setting. With setting 0
                ' and a cell that is not in the last column, the target is one row down and one
                ' column left. For example, (row 1, col 2) becomes (row 2, col 1), and on the last
                ' row it becomes row 0 in the same column. In the last column, the last row wraps
                ' to (0, 0).
                If e.KeyValue = 9 Then

                    Select Case APPSetting.TabRichtungVariablenPalettenlauf

                        Case 0

                            Select Case CurCell.Col = .Columns.Count - 1

                                Case True

                                    Select CurCell.Col

                                        Case 0

                                            CurCell.Col = 0

                                        Case Else

                                            CurCell.Col -= 1

                                    End Select

                                    Select Case CurCell.Row = .Rows.Count - 1

                                        Case True

                                            CurCell.Row = 0
                                            CurCell.Col = 0

                                        Case Else

                                            CurCell.Row += 1

                                    End Select

                                Case Else

                                    Select CurCell.Col

                                        Case 0

                                            CurCell.Col = 0

                                        Case Else

                                            CurCell.Col -= 1

                                    End Select

                                    Select Case CurCell.Row = .Rows.Count - 1

                                        Case True

                                            CurCell.Row = 0
                                            CurCell.Col += 1

                                        Case Else

                                            CurCell.Row += 1

                                    End Select

                            End Select

                        ' With setting 1, a Tab in the last column moves to column 0 of the next
                        ' row, or to (0, 0) on the last row. In any other column the target stays
                        ' where it is.
                        Case 1

                            Select Case CurCell.Col = .Columns.Count - 1

                                Case True

                                    Select CurCell.Col

                                        Case 0

                                            CurCell.Col = 0

                                        Case Else

                                            CurCell.Col = 0

                                    End Select

                                    Select Case CurCell.Row = .Rows.Count - 1

                                        Case True

                                            CurCell.Row = 0
                                            CurCell.Col = 0

                                        Case Else

                                            CurCell.Row += 1

                                    End Select

                                Case Else

                                    Select CurCell.Col

                                        Case 0

                                            CurCell.Col = 0

                                        Case Else

                                            CurCell.Col = CurCell.Col

                                    End Select

                                    Select Case CurCell.Row = .Rows.Count - 1

                                        Case True

                                            CurCell.Row = CurCell.Row
                                            CurCell.Col = CurCell.Col

                                        Case Else

                                            CurCell.Row = CurCell.Row

                                    End Select

                            End Select
                    End Select

                    .ClearSelection()

                    ' A target in a hidden column is moved left, to a visible column or to the
                    ' label column. For example, with column 4 hidden and column 3 visible, the
                    ' target becomes column 3. If the hidden column is the one just before
                    ' FirstVisibleColumn, the label column is used.
                    If Not .Columns(CurCell.Col).Visible Then

                        Select Case CurCell.Col

                            Case FirstVisibleColumn - 1

                                CurCell.Col = 0

                            Case Else

                                Dim s As Integer = 1

                                For col As Integer = CurCell.Col To 1 Step -1

                                    If .Columns(col - 1).Visible Then

                                        CurCell.Col -= s

                                        If .Columns(CurCell.Col).Visible Then Exit For

                                        s += 1

                                    End If

                                Next

                        End Select

                    End If

                    ' Assigning a target the grid cannot take throws here and is ignored, which
                    ' leaves the current cell unchanged.
                    Try

                        .CurrentCell = .Rows(CurCell.Row).Cells(CurCell.Col)

                    Catch ex As Exception
                    End Try

                End If

                ' Enter on a program cell inside the grid's bounds opens the pick-list menu at
                ' that cell through CreateContextAfterKeyPress.
                If e.KeyValue = 13 Then

                    If CurCell.Row >= 0 And CurCell.Col > 0 Then

                        If CurCell.Row < .Rows.Count And CurCell.Col < .Columns.Count Then

                            Dim result As Boolean = CreateContextAfterKeyPress(sender)

                        End If
                    End If
                End If

            End With

            ' Refreshes the captured text for the target cell, which is the baseline
            ' CellValueChanged compares against.
            If CurCell.Col > 0 AndAlso CurCell.Row > -1 Then CurCell.value = dgvVariablePalettenlaufEinrichten(CurCell.Col, CurCell.Row).Value.ToString()

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, False)
        End Try
    End Sub

    ''' <summary>
    ''' After Enter on the last row of a program column, moves to row 0 of the next column released
    ''' in ForTestReleasedList.ini. The check that OldCell is on the same row confirms that Enter
    ''' did not already leave the row. Enter in the bottom-right cell does nothing.
    ''' </summary>
    Private Sub DgvVariablePalettenlaufEinrichten_KeyUp(sender As Object, e As KeyEventArgs) Handles dgvVariablePalettenlaufEinrichten.KeyUp

        Try

            If e.KeyCode = Keys.Return Then

                With dgvVariablePalettenlaufEinrichten
                    If .CurrentCell IsNot Nothing Then

                        If .CurrentCell.ColumnIndex = .Columns.Count - 1 Then

                            If .CurrentCell.RowIndex = .Rows.Count - 1 Then

                                Exit Sub

                            End If

                        End If

                        If .CurrentCell.ColumnIndex <= .Columns.Count - 2 Then

                            If .CurrentCell.RowIndex = .Rows.Count - 1 Then

                                For n As Integer = .CurrentCell.ColumnIndex + 1 To .Columns.Count - 1
                                    Dim visibilityCol As Boolean = CBool(IniRead("ReleaseStatus", n, CStr(True), APPSetting.FolderAlleUserEinstellungen & "ForTestReleasedList.ini"))
                                    If visibilityCol Then
                                        If .CurrentCell.RowIndex = .Rows.Count - 1 Then

                                            If OldCell.RowIndex = .CurrentCell.RowIndex Then

                                                .ClearSelection()
                                                .CurrentCell = .Rows(0).Cells(n)

                                                Exit For

                                            End If
                                        End If
                                    End If

                                Next

                            End If
                        End If
                    End If
                End With

            End If

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, False)
        End Try
    End Sub

    ''' <summary>
    ''' The last cell left or the cell that received Enter, written by CellLeave and KeyDown and
    ''' read by KeyUp.
    ''' </summary>
    Dim OldCell As DataGridViewCell
    ''' <summary>
    ''' During CellLeave the grid's CurrentCell is still the cell being left, so OldCell receives
    ''' that cell.
    ''' </summary>
    Private Sub DgvVariablePalettenlaufEinrichten_CellLeave(sender As Object, e As DataGridViewCellEventArgs) Handles dgvVariablePalettenlaufEinrichten.CellLeave
        Try
            Dim dgv As DataGridView = DirectCast(sender, DataGridView)

            OldCell = dgv.Rows(dgv.CurrentCell.RowIndex).Cells(dgv.CurrentCell.ColumnIndex)

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, False)
        End Try
    End Sub

    ''' <summary>
    ''' A click in the label column makes the grid read-only and moves the selection to column 1 of
    ''' the same row. A click in a program column makes the grid editable again. The clicked
    ''' position is also stored for the context-menu commands.
    ''' </summary>
    Private Sub DgvVariablePalettenlaufEinrichten_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvVariablePalettenlaufEinrichten.CellClick
        Try

            Dim dgv As DataGridView = DirectCast(sender, DataGridView)

            If dgv.CurrentCell IsNot Nothing Then

                If e.ColumnIndex > 0 Then

                    dgv.ReadOnly = False

                Else

                    dgv.ReadOnly = True

                    Try

                        dgv(0, dgv.CurrentCell.RowIndex).Selected = False
                        dgv(1, dgv.CurrentCell.RowIndex).Selected = True

                    Catch ex As Exception
                    End Try

                End If

            End If

            LetzteSpalte = e.ColumnIndex
            LetzteZeile = e.RowIndex

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, False)
        End Try
    End Sub

    ''' <summary>
    ''' Watched only while the load button is disabled, that is, while the grid matches the default.
    ''' If the changed cell is the captured CurCell and its text differs from the captured value,
    ''' the button is enabled and the "default is loaded" label disappears.
    ''' </summary>
    Private Sub DgvVariablePalettenlaufEinrichten_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvVariablePalettenlaufEinrichten.CellValueChanged

        Try

            If Not BtLoadDefault.Enabled Then

                Dim dgv As DataGridView = DirectCast(sender, DataGridView)
                If e.RowIndex > -1 And e.ColumnIndex > -1 Then

                    If CurCell.Col > 0 Then

                        If e.RowIndex = CurCell.Row AndAlso e.ColumnIndex = CurCell.Col Then

                            If dgv.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString <> CurCell.value Then BtLoadDefault.Enabled = True

                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, False)
        End Try

    End Sub

    ''' <summary>
    ''' Runs before the grid commits the edited text, so Value still holds the old content. That old
    ''' content is stored in dgvCell for CellEndEdit to compare against.
    ''' </summary>
    Private Sub DgvVariablePalettenlaufEinrichten_CellValidating(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgvVariablePalettenlaufEinrichten.CellValidating
        Try

            Dim dgv As DataGridView = DirectCast(sender, DataGridView)
            If e.RowIndex > -1 And e.ColumnIndex > 0 Then

                dgvCell.row = e.RowIndex
                dgvCell.column = e.ColumnIndex

                dgvCell.value = dgv.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString

            End If

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try

    End Sub

    Private dgvCell As DgvCell_
    ''' <summary>
    ''' Editing is cancelled for column 0, so the variable labels can never be typed over.
    ''' </summary>
    Private Sub DgvVariablePalettenlaufEinrichten_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles dgvVariablePalettenlaufEinrichten.CellBeginEdit
        Try
            If e.ColumnIndex = 0 Then
                e.Cancel = True
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' First detects a real edit against the dgvCell snapshot and enables the load button if one
    ''' happened. Next, after editing the last row of a program column, it jumps to row 0 of the
    ''' next released column. Finally, if the edited column is FirstVisibleColumn, it spreads a
    ''' ForAll variable's value with SetForAll.
    ''' </summary>
    Private Sub DgvVariablePalettenlaufEinrichten_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles dgvVariablePalettenlaufEinrichten.CellEndEdit
        Try
            Dim dgv As DataGridView = DirectCast(sender, DataGridView)

            If dgv.CurrentCell IsNot Nothing Then

                If Not BtLoadDefault.Enabled Then

                    If dgv.CurrentCell.RowIndex > -1 And dgv.CurrentCell.ColumnIndex > -1 Then

                        If dgvCell.column > 0 Then

                            If dgv.CurrentCell.RowIndex = dgvCell.row AndAlso dgv.CurrentCell.ColumnIndex = dgvCell.column Then

                                If dgv.Rows(dgv.CurrentCell.RowIndex).Cells(dgv.CurrentCell.ColumnIndex).Value.ToString <> dgvCell.value Then BtLoadDefault.Enabled = True

                            End If
                        End If
                    End If
                End If

                If dgv.CurrentCell.ColumnIndex < dgv.Columns.Count - 1 Then

                    If dgv.CurrentCell.RowIndex = dgv.Rows.Count - 1 Then

                        For n As Integer = dgv.CurrentCell.ColumnIndex + 1 To dgv.Columns.Count
                            Dim visibilityCol As Boolean = CBool(IniRead("ReleaseStatus", n, CStr(True), APPSetting.FolderAlleUserEinstellungen & "ForTestReleasedList.ini"))
                            If visibilityCol Then

                                dgv.ClearSelection()
                                Try
                                    dgv.CurrentCell = dgv.Rows(0).Cells(n)

                                Catch ex As Exception
                                End Try
                                Exit For

                            End If
                        Next

                    End If

                End If

            End If

            If e.ColumnIndex = FirstVisibleColumn Then
                SetForAll(dgv, e.RowIndex, e.ColumnIndex)

            End If

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' A click on a row header (column -1) clears the current cell of the area grid. Clicks on
    ''' cells keep the current cell.
    ''' </summary>
    Private Sub DgvMessauftragPalettenlaufBereiche_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvMessauftragPalettenlaufBereiche.CellClick
        Try

            Dim dgv As DataGridView = DirectCast(sender, DataGridView)
            If dgv.CurrentCell IsNot Nothing Then
                If e.ColumnIndex > -1 Then

                    dgv.CurrentCell = dgv.CurrentCell

                Else

                    dgv.CurrentCell = Nothing

                End If
            End If

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub
    ''' <summary>
    ''' Re-measures the area grid's columns after a checkbox edit, keeping the name column in fill
    ''' mode.
    ''' </summary>
    Private Sub DgvMessauftragPalettenlaufBereiche_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles dgvMessauftragPalettenlaufBereiche.CellEndEdit
        Dim dgv As DataGridView = DirectCast(sender, DataGridView)
        ChangeDgvWidth(dgv, False)
    End Sub
    ''' <summary>
    ''' Writes the chosen pick-list entry into the CurCell target, or clears it when the item with
    ''' text 13 is chosen. It then recomputes FirstVisibleColumn from the current row. If the target
    ''' is that column, the value is spread with SetForAll.
    ''' </summary>
    Private Sub ContextMenuDGV_Click(sender As Object, e As EventArgs)

        Try

            With dgvVariablePalettenlaufEinrichten

                Select Case sender.ToString
                    Case Languege.PalettenlaufWerteDerVariablen(13)

                        .Rows(CurCell.Row).Cells(CurCell.Col).Value = ""

                    Case Else

                        .Rows(CurCell.Row).Cells(CurCell.Col).Value = sender.ToString

                End Select

                For x As Integer = 1 To .ColumnCount - 1

                    If .Rows(.CurrentCell.RowIndex).Cells(x).Visible Then

                        FirstVisibleColumn = x
                        Exit For

                    End If
                Next

                If FirstVisibleColumn = -1 Then FirstVisibleColumn = 1

                If CurCell.Col = FirstVisibleColumn Then SetForAll(dgvVariablePalettenlaufEinrichten, .CurrentCell.RowIndex, .CurrentCell.ColumnIndex)

            End With

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the pick-list menu for a mouse click on a program cell. For variables with a
    ''' VorauswahlString, the grid is made read-only, a clear item is added when the cell has
    ''' content, and one item is added per "|"-separated option. The option equal to the cell value
    ''' is checked and selected. For example, with "A|B|C" and value "B", the menu shows the clear
    ''' item, A, B (checked) and C. Always returns True.
    ''' </summary>
    Private Function CreateContextMenu(sender As Object, e As MouseEventArgs) As Boolean
        Try
            Dim hti As DataGridView.HitTestInfo = Nothing
            Dim cell As DataGridViewCell = Nothing

            With dgvVariablePalettenlaufEinrichten

                hti = .HitTest(e.Location.X, e.Location.Y)

                CurCell = New CellAdress() With {.Row = hti.RowIndex, .Col = hti.ColumnIndex}

                If hti.Type = DataGridViewHitTestType.Cell Then

                    cell = .Rows(CurCell.Row).Cells(CurCell.Col)

                    .ClearSelection()
                    cell.Selected = True

                    Select Case CurCell.Col

                        Case 0

                            .ReadOnly = True

                        Case Else

                            Select Case e.Button

                                Case MouseButtons.Right, MouseButtons.Left

                                    taskmenu.Items.Clear()

                                    If PalettenDeklarierteVariablen(CurCell.Row).VorauswahlString <> "" Then

                                        .ReadOnly = True

                                        If .Rows(CurCell.Row).Cells(CurCell.Col).Value IsNot Nothing Then

                                            If .Rows(CurCell.Row).Cells(CurCell.Col).Value.ToString <> "" Then

                                                Dim mi As New ToolStripMenuItem(Languege.PalettenlaufWerteDerVariablen(13)) With {.BackColor = Color.FromArgb(19, 46, 53), .ForeColor = Color.White}
                                                AddHandler mi.Click, AddressOf ContextMenuDGV_Click
                                                AddHandler mi.MouseEnter, AddressOf Menu_MouseEnter
                                                AddHandler mi.MouseLeave, AddressOf Menu_MouseLeave
                                                taskmenu.Items.Add(mi)

                                            End If
                                        End If

                                        For n As Integer = 0 To Split(PalettenDeklarierteVariablen(CurCell.Row).VorauswahlString, "|").Count - 1

                                            Dim mi As New ToolStripMenuItem(Split(PalettenDeklarierteVariablen(CurCell.Row).VorauswahlString, "|")(n)) With {.BackColor = Color.FromArgb(19, 46, 53), .ForeColor = Color.White}

                                            AddHandler mi.Click, AddressOf ContextMenuDGV_Click
                                            AddHandler mi.MouseEnter, AddressOf Menu_MouseEnter
                                            AddHandler mi.MouseLeave, AddressOf Menu_MouseLeave
                                            taskmenu.Items.Add(mi)
                                            If .Rows(CurCell.Row).Cells(CurCell.Col).Value = Split(PalettenDeklarierteVariablen(CurCell.Row).VorauswahlString, "|")(n) Then
                                                mi.Checked = True
                                                mi.Select()
                                            End If
                                            If .Rows(CurCell.Row).Cells(CurCell.Col).Value IsNot Nothing Then
                                                ' For an empty cell the first option is preselected,
                                                ' so Enter on the opened menu picks it.
                                                If .Rows(CurCell.Row).Cells(CurCell.Col).Value.ToString = "" AndAlso n = 0 Then

                                                    mi.Select()

                                                End If
                                            End If
                                        Next

                                    End If

                                    taskmenu.Show(dgvVariablePalettenlaufEinrichten, e.Location)

                            End Select

                    End Select

                End If
            End With

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try

        Return True
    End Function

    ''' <summary>
    ''' The keyboard counterpart of CreateContextMenu. It opens the same pick-list for CurCell,
    ''' placed at the cell's lower-right corner. Always returns True.
    ''' </summary>
    Private Function CreateContextAfterKeyPress(sender As Object) As Boolean
        Try
            Dim hti As DataGridView.HitTestInfo = Nothing
            Dim cell As DataGridViewCell = Nothing

            With dgvVariablePalettenlaufEinrichten

                If CurCell.Row > -1 And CurCell.Col > -1 Then

                    cell = .Rows(CurCell.Row).Cells(CurCell.Col)

                    .ClearSelection()
                    cell.Selected = True

                    Select Case CurCell.Col

                        Case 0

                            .ReadOnly = True

                        Case Else

                            .ReadOnly = False

                            taskmenu.Items.Clear()

                            Dim pos As Position_

                            If PalettenDeklarierteVariablen(CurCell.Row).VorauswahlString <> "" Then

                                .ReadOnly = True

                                If .Rows(CurCell.Row).Cells(CurCell.Col).Value.ToString <> "" Then

                                    Dim mi As New ToolStripMenuItem(Languege.PalettenlaufWerteDerVariablen(13)) With {.BackColor = Color.FromArgb(19, 46, 53), .ForeColor = Color.White}
                                    AddHandler mi.Click, AddressOf ContextMenuDGV_Click
                                    AddHandler mi.MouseEnter, AddressOf Menu_MouseEnter
                                    AddHandler mi.MouseLeave, AddressOf Menu_MouseLeave
                                    taskmenu.Items.Add(mi)

                                End If

                                .ReadOnly = PalettenDeklarierteVariablen(CurCell.Row).VorauswahlString <> ""
                                For n As Integer = 0 To Split(PalettenDeklarierteVariablen(CurCell.Row).VorauswahlString, "|").Count - 1

                                    Dim mi As New ToolStripMenuItem(Split(PalettenDeklarierteVariablen(CurCell.Row).VorauswahlString, "|")(n)) With {.BackColor = Color.FromArgb(19, 46, 53), .ForeColor = Color.White}

                                    AddHandler mi.Click, AddressOf ContextMenuDGV_Click
                                    AddHandler mi.MouseEnter, AddressOf Menu_MouseEnter
                                    AddHandler mi.MouseLeave, AddressOf Menu_MouseLeave
                                    taskmenu.Items.Add(mi)
                                    If .Rows(CurCell.Row).Cells(CurCell.Col).Value = Split(PalettenDeklarierteVariablen(CurCell.Row).VorauswahlString, "|")(n) Then
                                        mi.Checked = True
                                        mi.Select()
                                    End If
                                    If .Rows(CurCell.Row).Cells(CurCell.Col).Value.ToString = "" And n = 0 Then

                                        mi.Select()

                                    End If
                                Next

                            End If

                            ' The menu position adds up the widths of the displayed columns up to
                            ' CurCell.Col and the heights of the displayed rows up to CurCell.Row,
                            ' clamped to the grid size. For example, columns 120, 80 and 80 pixels
                            ' wide with Col 2 give X = 280, and rows 22 pixels high with Row 1
                            ' give Y = 44.
                            pos = New Position_

                            For n As Integer = 0 To CurCell.Col

                                If .Columns(n).Displayed Then pos.X += .Columns(n).Width

                            Next

                            If pos.X > .Width Then pos.X = .Width

                            For n As Integer = 0 To CurCell.Row

                                If .Rows(n).Displayed Then pos.Y += .Rows(n).Height

                            Next

                            If pos.Y > .Height Then pos.Y = .Height

                            taskmenu.Show(dgvVariablePalettenlaufEinrichten, pos.X, pos.Y)

                    End Select

                End If
            End With

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try

        Return True
    End Function

    ''' <summary>
    ''' The row and column of the last right click (curCol is also set by left clicks). The
    ''' increment command and GetLastValue read them.
    ''' </summary>
    Dim curRow As Integer
    Dim curCol As Integer

    ''' <summary>
    ''' The cell last targeted by a click or key, with its text captured for change detection.
    ''' </summary>
    Private CurCell As CellAdress

    ''' <summary>
    ''' Keeps the current cell in a program column. A current cell in the label column is moved to
    ''' FirstVisibleColumn in the same row, and a CurCell row of -1 from a header click clears the
    ''' current cell. Program cells of variables with a pick list become read-only, so they change
    ''' only through the menu.
    ''' </summary>
    Private Sub DgvVariablePalettenlaufEinrichten_SelectionChanged(sender As Object, e As EventArgs) Handles dgvVariablePalettenlaufEinrichten.SelectionChanged
        Try
            If FirstVisibleColumn < 0 Then FirstVisibleColumn = 0
            With dgvVariablePalettenlaufEinrichten
                If CurCell.Row = -1 Then
                    .CurrentCell = Nothing
                End If

                If .CurrentCell IsNot Nothing Then

                    Select Case .CurrentCell.ColumnIndex

                        Case -1, 0

                            .CurrentCell = .Item(FirstVisibleColumn, .CurrentCell.RowIndex)

                        Case Else

                            .CurrentCell.ReadOnly = PalettenDeklarierteVariablen(.CurrentCell.RowIndex).VorauswahlString <> ""

                    End Select
                End If
            End With

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub
    ''' <summary>
    ''' Sizes each column to its content by switching briefly to AllCells, reading the width and
    ''' then fixing it with padding. For example, a measured width of 140 gives 160 for column 0,
    ''' and 60 gives 63 for the others. The label column's width becomes its minimum, and it is
    ''' either frozen (froze = True) or set to fill the remaining space. Layout is resumed even when
    ''' an exception occurs.
    ''' </summary>
    Private Sub ChangeDgvWidth(dgv As DataGridView, ByVal froze As Boolean)
        Try
            dgv.SuspendLayout()
            For i = 0 To dgv.Columns.Count - 1
                dgv.Columns(i).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                Dim cellSpace As Integer = dgv.Columns(i).Width
                dgv.Columns(i).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                If i = 0 Then
                    dgv.Columns(i).Width = cellSpace + 20
                Else
                    dgv.Columns(i).Width = cellSpace + 3
                End If
            Next
            dgv.Columns(0).MinimumWidth = dgv.Columns(0).Width
            Select Case froze
                Case True
                    dgv.Columns(0).Frozen = True
                Case Else
                    dgv.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            End Select
            dgv.ResumeLayout()
        Catch ex As Exception
            dgv.ResumeLayout()
        End Try
    End Sub

    ''' <summary>
    ''' For ForAll variables, copies the value of the edited cell to every visible column to the
    ''' right of FirstVisibleColumn. For example, with FirstVisibleColumn 1, columns 2 and 3 visible
    ''' and column 4 hidden, entering "7" sets columns 2 and 3 to "7" and leaves column 4 as it was.
    ''' </summary>
    Private Sub SetForAll(dgv As DataGridView, iRow As Integer, iCol As Integer)

        Try

            If iCol > 0 Then

                If PalettenDeklarierteVariablen(iRow).ForAll Then

                    dgv.SuspendLayout()

                    ' EditedFormattedValue is used so that the text still in the editor is copied,
                    ' even before the edit has been committed to Value.
                    Dim cellValue As String = CStr(dgv.Rows(iRow).Cells(iCol).EditedFormattedValue)

                    For col As Integer = FirstVisibleColumn + 1 To dgv.ColumnCount - 1

                        If dgv.Rows(iRow).Cells(col).Visible Then dgv.Rows(iRow).Cells(col).Value = cellValue

                    Next

                    dgv.ResumeLayout()

                End If
            End If

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try

    End Sub

    ''' <summary>
    ''' Is pallet assignment changed?
    ''' </summary>
    ''' <returns></returns>
    Private Function PalletAssignmentChanged() As Boolean
        Try

            ' Returns True only when both the project's ".val" file next to ProgrammVerzeichnis
            ' and the default file exist and their fixture-direction or row-direction counters
            ' differ. For example, a project with 2 and 3 against a default with 2 and 4 gives
            ' True. A missing file or an exception gives False.
            Dim valProject As String = Path.ChangeExtension(ProgrammVerzeichnis, ".val")
            If File.Exists(valProject) AndAlso File.Exists(ValDefault) Then

                Dim fixtureCounterProject, rowCounterProject, fixtureCounterDefault, rowCounterDefault As Integer

                fixtureCounterProject = CInt(IniRead("File settings pallet", "Fixture direction counter", CStr(1), valProject))
                rowCounterProject = CInt(IniRead("File settings pallet", "Row direction counter", CStr(1), valProject))

                fixtureCounterDefault = CInt(IniRead("File settings pallet", "Fixture direction counter", CStr(1), ValDefault))
                rowCounterDefault = CInt(IniRead("File settings pallet", "Row direction counter", CStr(1), ValDefault))

                If fixtureCounterProject <> fixtureCounterDefault Or rowCounterProject <> rowCounterDefault Then
                    Return True
                End If
            End If

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try

        Return False

    End Function

    ''' <summary>
    ''' Saves the current entries with the default flag and then marks the grid as matching the
    ''' default by disabling the load button. The load button and its label are revealed once the
    ''' default file exists.
    ''' </summary>
    Private Sub BtSetDefault_Click(sender As Object, e As EventArgs) Handles BtSetDefault.Click
        Try
            SaveLastUsedValues(True)
            LetzteEingabenSpeichern(Path.ChangeExtension(APPSetting.ProgrammQuelle, ".val"), True)
            BtLoadDefault.Enabled = False

            If File.Exists(ValDefault) Then
                BtLoadDefault.Visible = True
                LblDefaultIsLoaded.Visible = True
            End If

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, False)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from the default file, disables the load button so the "default is loaded"
    ''' label shows, and re-evaluates the assignment warning against the newly read default.
    ''' </summary>
    Private Sub BtLoadDefault_Click(sender As Object, e As EventArgs) Handles BtLoadDefault.Click
        Try
            VariablePalettenlaufEinrichten(True)
            BtLoadDefault.Enabled = False
            LblPalletAssignmentChanged.Visible = PalletAssignmentChanged()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, False)
        End Try
    End Sub

    ''' <summary>
    ''' Restores the main form and defers the follow-up work to TimerMenuSchliessen. The accept or
    ''' cancel sequence therefore runs only after this closing event has finished.
    ''' </summary>
    Private Sub Frm_VariablePalettenlaufEinrichten_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

        Try
            FrmHaupt.Show()
            TimerMenuSchliessen.Start()

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Disables itself so the sequence runs once. On accept, the order matters: the checkbox states
    ''' are collected before FrmHaupt.WerteAnzeigen, and the variables are replaced before the
    ''' ".val" file is written. The ".val" file beside ProgrammQuelle is written before it
    ''' overwrites the copy beside ProgrammVerzeichnis, and ProgrammStart runs last. Without
    ''' confirmation, Programmabbruch runs instead. Either way the form is disposed.
    ''' </summary>
    Private Sub TimerMenuSchliessen_Tick(sender As Object, e As EventArgs) Handles TimerMenuSchliessen.Tick

        Try
            TimerMenuSchliessen.Enabled = False

            If WerteEingegebenUndBestaetigt = True Then

                DefinierteAnzahlDerProgramme = AnzahlProgramme
                SaveLastUsedValues(False)

                BelegungDerCheckBoxenErmitteln()
                FrmHaupt.WerteAnzeigen()

                StarteinstellungenPalettenlauf()
                PalettenVariablenImProgrammErsetzen()

                LaufTypUndBarcodeStringVariableschreiben()
                LetzteEingabenSpeichern(Path.ChangeExtension(APPSetting.ProgrammQuelle, ".val"), False)

                Dim valProject As String = Path.ChangeExtension(ProgrammVerzeichnis, ".val")
                File.Copy(Path.ChangeExtension(APPSetting.ProgrammQuelle, ".val"), valProject, True)

                FrmHaupt.ProgrammStart()

            Else

                Programmabbruch()

            End If

            Me.Dispose()

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    Private Sub But_Abbrechen_Click(sender As Object, e As EventArgs) Handles but_Abbrechen.Click
        Try
            Me.Close()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

#Region "Subs_for_design"

    ''' <summary>
    ''' Hover highlighting for the generated menu items. Leaving an item resets its colour from
    ''' black through AdjustColor.
    ''' </summary>
    Private Sub Menu_MouseEnter(sender As Object, e As EventArgs)
        Dim curItem As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        curItem.ForeColor = AdjustColor(Color.White, Nothing, Nothing)

    End Sub
    Private Sub Menu_MouseLeave(sender As Object, e As EventArgs)
        Dim curItem As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        curItem.ForeColor = AdjustColor(Color.Black, Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' Keeps the "default is loaded" label tied to the rule that the button is visible but
    ''' disabled, whichever code changes its state.
    ''' </summary>
    Private Sub BtLoadDefault_EnabledChanged(sender As Object, e As EventArgs) Handles BtLoadDefault.EnabledChanged
        LblDefaultIsLoaded.Visible = BtLoadDefault.Visible And BtLoadDefault.Enabled = False
    End Sub

#End Region

    ''' <summary>
    ''' Reads "Value{i}_{j}" entries from the "Values settings" section, in value-major order. For
    ''' example, 2 values and 3 clamping places give Value0_0, Value0_1, Value0_2, Value1_0 and so
    ''' on. A missing file or an exception yields an empty list.
    ''' </summary>
    Private Function ListOfValues(curFilename As String) As List(Of String)
        Try
            If File.Exists(curFilename) Then
                Dim myList = New List(Of String)

                Dim NumberOfClampingPlaces = CInt(IniRead("File settings", "Number of clamping places", CStr(1), curFilename))
                Dim NumberOfValues = CInt(IniRead("File settings", "Number of values", CStr(1), curFilename))
                For i As Integer = 0 To NumberOfValues - 1
                    For j As Integer = 0 To NumberOfClampingPlaces - 1
                        myList.Add(IniRead("Values settings", "Value" & CStr(i) & "_" & CStr(j), "", curFilename))
                    Next
                Next
                Return myList
            End If

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
        Return New List(Of String)
    End Function

End Class
