''' <summary>
''' Edits how a barcode is split into variables, either at a separator string or by a start and
''' length per variable, in a four-column grid filled from BarcodeSplitParameter on Load. While the
''' form is open it hides FrmEinstellungen and takes that form's position. On every close it shows
''' FrmEinstellungen again at this form's position. Edits flow from CellBeginEdit, SelectionChanged
''' and MouseDown, which record OldCell, to CellEndEdit, the context-menu handler and ChkVNewValue,
''' which clear duplicate numbers, renumber and clamp numeric entries. ButUebernehmen is the one
''' place that writes the grid back to BarcodeSplitParameter, and WirdGeladen keeps change handlers
''' idle until Load has finished.
''' </summary>
Public Class FrmSplitMuster

    ''' <summary>
    ''' Stays True until the end of Load, so the radio-button and count text-box handlers skip their
    ''' work while Load fills controls.
    ''' </summary>
    Dim WirdGeladen As Boolean = True
    ''' <summary>
    ''' Reference to the cell last clicked, selected or edited, not a copy of its value. The menu
    ''' handler, ChkVNewValue, WertGeloeschtEintraegeAktualisieren and EintragSchonVergeben read its
    ''' row or value, so it must be set before they run.
    ''' </summary>
    Dim OldCell As DataGridViewCell
    Dim CurCell As DataGridViewCell

    ''' <summary>
    ''' Runs on every close, whether from accept, cancel or the window's close box, so the settings
    ''' form always reappears where this form was.
    ''' </summary>
    Private Sub FrmSplitMuster_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

        Try

            Dim frmEinstellung As FrmEinstellungen
            ' Using the form's type name as a value gives its VB default instance, the same one
            ' that Load hid.
            frmEinstellung = FrmEinstellungen
            frmEinstellung.Left = Me.Left
            frmEinstellung.Top = Me.Top
            frmEinstellung.Show()
            frmEinstellung.Refresh()
            frmEinstellung = Nothing

        Catch ex As Exception : DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try

    End Sub

    Private Sub FrmSplitMuster_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Try
            ' Set here as well, so CheckedChanged and TextChanged events raised by filling
            ' controls below are ignored.
            WirdGeladen = True

            With dgvVariablenAnzahl

                .ClearSelection()

                ' The columns are created in code, and their names are the keys used everywhere
                ' else. The import branch also reads VariableID as Cells(0), so the order matters.
                .ColumnCount = 4
                .Columns(0).Name = "VariableID"
                .Columns(1).Name = "BarcodeAbschnittStart"
                .Columns(2).Name = "BarcodeAbschnittsLaenge"
                .Columns(3).Name = "VariableNumber"

                ' Sorting is disabled so that row i keeps matching index i of the parameter arrays
                ' that ButUebernehmen writes back.
                .Columns("VariableID").SortMode = DataGridViewColumnSortMode.NotSortable
                .Columns("BarcodeAbschnittStart").SortMode = DataGridViewColumnSortMode.NotSortable
                .Columns("BarcodeAbschnittsLaenge").SortMode = DataGridViewColumnSortMode.NotSortable
                .Columns("VariableNumber").SortMode = DataGridViewColumnSortMode.NotSortable

                .Columns("VariableID").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Columns("VariableNumber").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns("BarcodeAbschnittsLaenge").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns("BarcodeAbschnittStart").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                .BackgroundColor = Me.BackColor

                ' Row i takes element i of each parameter array, so each array needs at least
                ' VariablenAnzahl elements, or the loop throws and is logged.
                .RowCount = BarcodeSplitParameter.VariablenAnzahl

                For i = 0 To BarcodeSplitParameter.VariablenAnzahl - 1

                    .Rows(i).Cells("VariableID").Value = BarcodeSplitParameter.VariablenIDs(i)
                    .Rows(i).Cells("VariableNumber").Value = BarcodeSplitParameter.VariablenNummern(i)
                    .Rows(i).Cells("BarcodeAbschnittsLaenge").Value = BarcodeSplitParameter.AbschnittsLaenge(i)
                    .Rows(i).Cells("BarcodeAbschnittStart").Value = BarcodeSplitParameter.AbschnittStart(i)

                Next

            End With

            ' Captions come from Languege.Einstellungen entries 50 to 60. Entry 102 is the caption
            ' of the import menu item.
            Me.Text = Languege.Einstellungen(50)

            rbtNachTrennzeichenTrennen.Text = Languege.Einstellungen(51)
            rbtAbschnitteNachLaengeDefinieren.Text = Languege.Einstellungen(52)

            lblTrennzeichen.Text = Languege.Einstellungen(53)
            lblVariablenAnzahl.Text = Languege.Einstellungen(54)

            With dgvVariablenAnzahl
                .Columns("VariableID").HeaderText = Languege.Einstellungen(55)
                .Columns("VariableNumber").HeaderText = Languege.Einstellungen(56)
                .Columns("BarcodeAbschnittsLaenge").HeaderText = Languege.Einstellungen(57)
                .Columns("BarcodeAbschnittStart").HeaderText = Languege.Einstellungen(58)
            End With


            butUebernehmen.Text = Languege.Einstellungen(59)
            butAbbrechen.Text = Languege.Einstellungen(60)

            ' Any other MusterType value leaves both radio buttons as they are.
            Select Case BarcodeSplitParameter.MusterType
                Case MusterTypes.NachLaenge : rbtAbschnitteNachLaengeDefinieren.Checked = True
                Case MusterTypes.NachTrennzeichen : rbtNachTrennzeichenTrennen.Checked = True
            End Select

            tbxTrennzeichen.Visible = rbtNachTrennzeichenTrennen.Checked
            lblTrennzeichen.Visible = rbtNachTrennzeichenTrennen.Checked

            tbxTrennzeichen.Text = BarcodeSplitParameter.TrennString
            ' Assigning the count raises TextChanged, but the WirdGeladen guard keeps the grid
            ' from being resized a second time.
            tbxVariablenAnzahl.Text = BarcodeSplitParameter.VariablenAnzahl

            ' Called explicitly because the guarded CheckedChanged handlers did not apply the
            ' column layout during Load.
            ObjekteSichtbarUnsichtbar()

            Dim _tmb As Boolean = False
            _tmb = SetDataGridViewColorsFormats(dgvVariablenAnzahl)

            Dim frmEinstellung As FrmEinstellungen

            frmEinstellung = FrmEinstellungen

            ' Negative coordinates are clamped to zero. For example, a settings form at Left -8,
            ' Top 40 places this form at 0, 40.
            If frmEinstellung.Left < 0 Then
                Me.Left = 0
            Else
                Me.Left = frmEinstellung.Left
            End If

            If frmEinstellung.Top < 0 Then
                Me.Top = 0
            Else
                Me.Top = frmEinstellung.Top
            End If

            ' Stays hidden until FormClosed shows it again.
            frmEinstellung.Hide()
            frmEinstellung = Nothing

            Me.Refresh()

            ' From here on, radio and text-box changes update the layout and the row count.
            WirdGeladen = False

        Catch ex As Exception : DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try

    End Sub

    ''' <summary>
    ''' Shows the start and length columns only in length mode and sizes columns as fractions of the
    ''' grid width. For a 600-pixel grid, separator mode gives VariableID 396 and VariableNumber
    ''' fills the rest. Length mode gives VariableID 300, VariableNumber 100 and Start 100, and
    ''' Length fills the rest.
    ''' </summary>
    Private Sub ObjekteSichtbarUnsichtbar()

        Dim _TMB As Boolean = True
        Try

            With dgvVariablenAnzahl
                .Columns("BarcodeAbschnittsLaenge").Visible = Not rbtNachTrennzeichenTrennen.Checked
                .Columns("BarcodeAbschnittStart").Visible = Not rbtNachTrennzeichenTrennen.Checked

                ' _TMB is True, so the second case is the length-mode layout.
                Select Case .Columns("BarcodeAbschnittsLaenge").Visible
                    Case False

                        ' Width is an Integer, so the fractional product is converted implicitly.
                        .Columns("VariableID").Width = .Width * 0.66
                        .Columns("VariableNumber").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                    Case _TMB
                        .Columns("VariableID").Width = .Width * 0.5
                        .Columns("VariableNumber").AutoSizeMode = DataGridViewAutoSizeColumnMode.NotSet
                        .Columns("VariableNumber").Width = (.Width * 0.5) / 3
                        .Columns("BarcodeAbschnittStart").Width = (.Width * 0.5) / 3
                        .Columns("BarcodeAbschnittsLaenge").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

                End Select

            End With

            ' The separator box and its label are visible only in separator mode.
            tbxTrennzeichen.Visible = rbtNachTrennzeichenTrennen.Checked
            lblTrennzeichen.Visible = rbtNachTrennzeichenTrennen.Checked

        Catch ex As Exception : DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try

    End Sub

    ''' <summary>
    ''' Switching mode raises CheckedChanged on both radio buttons, so the layout is applied twice.
    ''' Both handlers do nothing during Load.
    ''' </summary>
    Private Sub RbtNachTrennzeichenTrennen_CheckedChanged(sender As Object, e As EventArgs) Handles rbtNachTrennzeichenTrennen.CheckedChanged
        Try
            If WirdGeladen = False Then ObjekteSichtbarUnsichtbar()
        Catch ex As Exception : DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    Private Sub RbtAbschnitteNachLaengeDefinieren_CheckedChanged(sender As Object, e As EventArgs) Handles rbtAbschnitteNachLaengeDefinieren.CheckedChanged
        Try
            If WirdGeladen = False Then ObjekteSichtbarUnsichtbar()
        Catch ex As Exception : DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Builds and shows the context menu on any mouse press. On a VariableID cell the grid becomes
    ''' editable. On a VariableNumber cell the grid becomes read-only, and a right click on a row
    ''' that has an ID lists candidate numbers plus a blank entry. A press outside the cells offers
    ''' importing variable names from a part program.
    ''' </summary>
    Private Sub DgvVariablenAnzahl_MouseDown(sender As Object, e As MouseEventArgs) Handles dgvVariablenAnzahl.MouseDown

        Dim _TMB As Boolean = True

        Try

            Dim hti As DataGridView.HitTestInfo = Nothing
            Dim _CurCell As DataGridViewCell = Nothing
            Dim menuItem As ToolStripMenuItem
            Dim lst As New List(Of String)

            With dgvVariablenAnzahl

                ' Leaves only the pressed cell selected, so SelectionChanged and ChkVNewValue see
                ' that cell as SelectedCells(0).
                .ClearSelection()


                ' The menu is rebuilt on every press, so items from earlier presses never pile up.
                taskmenu.Items.Clear()

                hti = .HitTest(e.Location.X, e.Location.Y)

                If hti.Type = DataGridViewHitTestType.Cell Then

                    _CurCell = .Rows(hti.RowIndex).Cells(hti.ColumnIndex)

                    _CurCell.Selected = True
                    ' The menu handler uses this row as the target for the chosen number.
                    OldCell = .Rows(hti.RowIndex).Cells(hti.ColumnIndex)

                    Select Case .Columns(hti.ColumnIndex).Name

                        Case "VariableID"

                            .ReadOnly = False

                        Case "VariableNumber"

                            .ReadOnly = True

                            ' Rows without a VariableID get no number menu.
                            If Not IsNothing(.Rows(hti.RowIndex).Cells("VariableID").Value) And Not .Rows(hti.RowIndex).Cells("VariableID").Value = "" Then

                                ' A left click only selects the cell, with no menu.
                                If e.Button <> Windows.Forms.MouseButtons.Right Then
                                    Exit Select
                                Else

                                    ' highNr becomes the highest number among rows that have an
                                    ' ID. In length mode those rows also need a positive numeric
                                    ' length.
                                    Dim highNr As Integer = 0

                                    For i = 0 To dgvVariablenAnzahl.RowCount - 1

                                        If Not IsNothing(.Rows(i).Cells("VariableID").Value) And Not .Rows(i).Cells("VariableID").Value = "" Then

                                            If rbtNachTrennzeichenTrennen.Checked = _TMB Then

                                                If IsNumeric(.Rows(i).Cells("VariableNumber").Value) Then
                                                    If .Rows(i).Cells("VariableNumber").Value > highNr Then highNr = .Rows(i).Cells("VariableNumber").Value
                                                End If

                                            ElseIf rbtNachTrennzeichenTrennen.Checked = False Then

                                                If IsNumeric(.Rows(i).Cells("BarcodeAbschnittsLaenge").Value) Then
                                                    If .Rows(i).Cells("BarcodeAbschnittsLaenge").Value > 0 Then
                                                        If Not IsNothing(.Rows(i).Cells("BarcodeAbschnittsLaenge").Value) Then
                                                            If IsNumeric(.Rows(i).Cells("VariableNumber").Value) Then
                                                                If .Rows(i).Cells("VariableNumber").Value > highNr Then highNr = .Rows(i).Cells("VariableNumber").Value
                                                            End If
                                                        End If
                                                    End If
                                                End If

                                            End If

                                        End If

                                    Next

                                    ' Candidates run from 1 to highNr+1, except that the entry for
                                    ' i = RowCount is added only while highNr < RowCount. Example:
                                    ' with three rows numbered 1, 2, 3, highNr is 3, and i = 3
                                    ' equals RowCount, so the list is 1, 2, 3. With numbers 1 and
                                    ' 2, i runs 0 to 2 and also gives 1, 2, 3.
                                    Select Case rbtNachTrennzeichenTrennen.Checked

                                        Case False

                                            ' In length mode the clicked row needs a numeric
                                            ' length, otherwise the list stays empty and the menu
                                            ' shows only the blank entry.
                                            If IsNumeric(.Rows(hti.RowIndex).Cells("BarcodeAbschnittsLaenge").Value) Then
                                                If Not IsNothing(.Rows(hti.RowIndex).Cells("BarcodeAbschnittsLaenge").Value) Then
                                                    For i = 0 To highNr
                                                        Select Case i = .RowCount
                                                            Case True : If highNr < .RowCount Then lst.Add(i + 1)
                                                            Case False
                                                                lst.Add(i + 1)
                                                        End Select

                                                    Next
                                                End If
                                            End If

                                        Case _TMB

                                            For i = 0 To highNr
                                                Select Case i = .RowCount
                                                    Case True : If highNr < .RowCount Then lst.Add(i + 1)
                                                    Case False
                                                        lst.Add(i + 1)
                                                End Select

                                            Next

                                    End Select

                                End If

                                ' The blank entry has a non-numeric caption, so the click handler
                                ' takes its clearing branch, removing this row's number and
                                ' closing the gap.
                                lst.Add(Nothing)

                                For i = 0 To lst.Count - 1

                                    ' The String constructor makes each number the item's Text,
                                    ' which the click handler reads back through ToString.
                                    menuItem = New ToolStripMenuItem(lst.Item(i))
                                    ' All items share one handler, which tells them apart by
                                    ' caption.
                                    AddHandler menuItem.Click, AddressOf ContextMenuVariablenAnzahl_Click
                                    taskmenu.Items.Add(menuItem)
                                    taskmenu.Items(taskmenu.Items.Count - 1).ForeColor = Color.Black

                                Next

                                taskmenu.Show(dgvVariablenAnzahl, e.Location)

                            Else

                                Exit Select
                            End If

                    End Select

                Else ' If hti.Type = DataGridViewHitTestType.Cell Then

                    ' The import entry's caption must equal Languege.Einstellungen(102), because
                    ' the click handler matches on that text.
                    menuItem = New ToolStripMenuItem(Languege.Einstellungen(102))
                    AddHandler menuItem.Click, AddressOf ContextMenuVariablenAnzahl_Click
                    taskmenu.Items.Add(menuItem)
                    taskmenu.Items(taskmenu.Items.Count - 1).ForeColor = Color.Black

                    taskmenu.Show(dgvVariablenAnzahl, e.Location)

                End If

            End With

        Catch ex As Exception : DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try

    End Sub

    ''' <summary>
    ''' Scans VariableNumber cells top to bottom and returns True at the first whose text equals
    ''' myStr. Empty cells are skipped. On an exception the error is logged and False is returned.
    ''' </summary>
    Private Function NummerWurdeSchonVergeben(myStr As String) As Boolean

        Try

            With dgvVariablenAnzahl

                For i = 0 To .RowCount - 1

                    If Not IsNothing(.Rows(i).Cells("VariableNumber").Value) Then
                        If .Rows(i).Cells("VariableNumber").Value.ToString = myStr Then Return True
                    End If

                Next

            End With

        Catch ex As Exception : DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try

        Return False

    End Function

    ''' <summary>
    ''' Normalises the typed count and resizes the grid. Writing the corrected Text raises this
    ''' handler again, so the nested call sees a valid number and the outer call then resizes to the
    ''' same value.
    ''' </summary>
    Private Sub TbxVariablenAnzahl_TextChanged(sender As Object, e As EventArgs) Handles tbxVariablenAnzahl.TextChanged

        Try

            If WirdGeladen = False Then

                ' NameOf(sender.Text) evaluates to "Text", which selects the Text branch of the
                ' helper. Non-numeric text, including an empty box, becomes 1, and "0" or "-3"
                ' also becomes 1.
                EintragGetestetZahlErkannt(tbxVariablenAnzahl, sender.Text, NameOf(sender.Text))

                With dgvVariablenAnzahl
                    ' Lowering the count drops the bottom rows and their values, and raising it
                    ' appends empty rows.
                    .RowCount = tbxVariablenAnzahl.Text
                    .ClearSelection()
                End With

            End If

        Catch ex As Exception : DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try

    End Sub

    ''' <summary>
    ''' Late-bound helper that clamps a TextBox's Text or a grid cell's Value, as chosen by
    ''' Propertie, to a whole number of at least 1. Non-numeric text becomes 1, except that an empty
    ''' cell Value is cleared. It returns True on every path.
    ''' </summary>
    Private Function EintragGetestetZahlErkannt(myObject As Object, curStr As String, Propertie As String) As Boolean

        Dim TMB As Boolean = True

        Try
            With myObject

                ' Case TMB stands for True, the numeric branch.
                Select Case IsNumeric(curStr)

                    Case False

                        Select Case Propertie

                            Case NameOf(.Value)

                                Select Case curStr

                                    ' An empty cell value clears the cell and OldCell too, so
                                    ' OldCell must point at a cell here.
                                    ' WertGeloeschtEintraegeAktualisieren runs only when OldCell
                                    ' is a VariableNumber cell holding a number, before it is
                                    ' cleared.
                                    Case Nothing, ""

                                        .Value = Nothing
                                        If OldCell.OwningColumn.Name = "VariableNumber" AndAlso IsNumeric(OldCell.Value) Then WertGeloeschtEintraegeAktualisieren(OldCell.Value, curStr)
                                        OldCell.Value = Nothing

                                    Case Else

                                        ' Text that is not a number, for example "abc", is
                                        ' replaced by 1.
                                        .Value = 1

                                End Select


                            Case NameOf(.Text)

                                Select Case Propertie

                                    Case Nothing, ""

                                        .Text = Nothing

                                    Case Else

                                        .Text = 1

                                End Select


                        End Select

                    Case TMB

                        ' The string compares numerically, so "0" and "-2" both become 1.
                        Select Case curStr < 1

                            Case True

                                Select Case Propertie

                                    Case NameOf(.Value)

                                        .Value = 1

                                    Case NameOf(.Text)

                                        .Text = 1

                                End Select

                            Case False

                                Select Case Propertie

                                    Case NameOf(.Value)

                                        ' Integer division by 1 turns the numeric text into a
                                        ' whole number.
                                        .Value = curStr \ 1

                                    Case NameOf(.Text)

                                        .Text = curStr \ 1

                                End Select

                        End Select

                End Select

            End With
        Catch ex As Exception : DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try

        Return TMB

    End Function

    ''' <summary>
    ''' Upper-cases a VariableID cell so that names are stored in one case, and leaves an empty cell
    ''' empty. Me.Invoke runs the lambda synchronously on the form's UI thread through the AusrufD
    ''' delegate, then the grid is repainted.
    ''' </summary>
    Private Sub EintraegePruefen(iRow As Integer, iCol As Integer)

        Try
            Me.Invoke(New AusrufD(
            Sub()
                With dgvVariablenAnzahl

                    ' A cell without a value is set to Nothing again rather than being converted.
                    If IsNothing(.Rows(iRow).Cells(iCol).Value) Then

                        .Rows(iRow).Cells(iCol).Value = Nothing
                    Else

                        Dim itm As String = .Rows(iRow).Cells(iCol).Value.ToString.ToUpper

                        .Rows(iRow).Cells(iCol).Value = itm

                    End If

                    .Refresh()

                End With
            End Sub))

        Catch ex As Exception : DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try

    End Sub

    ''' <summary>
    ''' Records the cell that is about to be edited, so that ChkVNewValue and the helpers work on
    ''' its row.
    ''' </summary>
    Private Sub DgvVariablenAnzahl_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles dgvVariablenAnzahl.CellBeginEdit

        Try
            With dgvVariablenAnzahl

                OldCell = .Rows(e.RowIndex).Cells(e.ColumnIndex)

            End With
        Catch ex As Exception : DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try

    End Sub

    ''' <summary>
    ''' After an edit, each column gets its own check: IDs are upper-cased, numbers are
    ''' de-duplicated and renumbered, and start and length are clamped to whole numbers of at least
    ''' 1. ChkVNewValue then repeats the check for the selected cell's column.
    ''' </summary>
    Private Sub DgvVariablenAnzahl_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles dgvVariablenAnzahl.CellEndEdit

        Dim _TMB As Boolean = True

        Try

            With dgvVariablenAnzahl

                Select Case .Columns(e.ColumnIndex).Name

                    Case "VariableID"

                        EintraegePruefen(e.RowIndex, e.ColumnIndex)

                    Case "VariableNumber"

                        ' Clears the same number in another row, so each number appears at most
                        ' once.
                        EintragSchonVergeben(OldCell.Value)

                        ' Renumbering runs only when OldCell holds a number that is greater than
                        ' the cell's current value.
                        Select Case IsNumeric(OldCell.Value)

                            Case False

                            Case _TMB

                                Select Case OldCell.Value > .Rows(e.RowIndex).Cells("VariableNumber").Value

                                    Case True

                                        WertGeloeschtEintraegeAktualisieren(OldCell.Value, .Rows(e.RowIndex).Cells("VariableNumber").Value)

                                    Case False

                                End Select

                        End Select

                    Case "BarcodeAbschnittsLaenge"

                        ' The cell's Value arrives as a String, and NameOf gives "Value", so the
                        ' helper writes back to the cell.
                        EintragGetestetZahlErkannt(.Rows(e.RowIndex).Cells("BarcodeAbschnittsLaenge"), .Rows(e.RowIndex).Cells("BarcodeAbschnittsLaenge").Value, NameOf(DataGridViewCell.Value))

                    Case "BarcodeAbschnittStart"

                        EintragGetestetZahlErkannt(.Rows(e.RowIndex).Cells("BarcodeAbschnittStart"), .Rows(e.RowIndex).Cells("BarcodeAbschnittStart").Value, NameOf(DataGridViewCell.Value))

                End Select

            End With

            ' Runs after every edit, whichever column was edited.
            ChkVNewValue()

        Catch ex As Exception : DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try

    End Sub

    ''' <summary>
    ''' sender's ToString is the clicked item's caption. A numeric caption becomes the number of
    ''' OldCell's row. The import caption adds a row for each new flow-control variable name in the
    ''' active or a chosen part program. Any other caption, the blank entry, clears OldCell's number
    ''' and moves higher numbers down.
    ''' </summary>
    Private Sub ContextMenuVariablenAnzahl_Click(sender As Object, e As EventArgs)

        Dim _TMB As Boolean = True

        Try

            With dgvVariablenAnzahl
                ' Case _TMB is True: the caption is a number picked from the list.
                Select Case IsNumeric(sender.ToString)

                    Case False

                        Select Case sender.ToString

                            Case Languege.Einstellungen(102) ' List from  Program

                                Dim ofd As OpenFileDialog = New OpenFileDialog
                                ' True when no program is active; only then does this method open
                                ' a program and later quit it.
                                Dim OpenPartProtram As Boolean = IsNothing(PCD.App.ActivePartProgram)

                                If OpenPartProtram Then

                                    ofd.Filter = Languege.SpeichernLadenMenu(3) + " (*.prg)|*.PRG|" + Languege.SpeichernLadenMenu(9) + "|*.*"
                                    ofd.Multiselect = False


                                    If ofd.ShowDialog = DialogResult.OK Then

                                        ' Opens the chosen file with the "OFFLINE" argument, then
                                        ' waits half a second before ActivePartProgram is read.
                                        PCD.Part = PCD.App.PartPrograms.Open(ofd.FileName, "OFFLINE")

                                        Threading.Thread.Sleep(500)

                                    End If

                                End If

                                If Not IsNothing(PCD.App.ActivePartProgram) Then

                                    PCD.Part = PCD.App.ActivePartProgram

                                    Dim VariablenName As String = String.Empty

                                    PCD.Cmds = PCD.Part.Commands

                                    ' The command collection is indexed from 1 to Count.
                                    For myInt = 1 To PCD.Cmds.Count

                                        PCD.Cmd = PCD.Cmds.Item(myInt)
                                        Dim _exist As Boolean = False

                                        If PCD.Cmd.IsFlowControl Then

                                            VariablenName = PCD.Cmd.FlowControlCommand.GetLeftSideOfExpression
                                            _exist = False

                                            For z = 0 To .RowCount - 1

                                                ' Names are matched without regard to case against
                                                ' column 0, and ?. skips empty cells, so each name
                                                ' is added once.
                                                If .Rows(z).Cells(0).Value?.ToString.ToUpper = VariablenName.ToUpper Then

                                                    _exist = True
                                                    Exit For

                                                End If

                                            Next

                                            If _exist = False Then

                                                ' Rows.Add appends at the end, so the new row is at
                                                ' RowCount - 1.
                                                .Rows.Add()
                                                .Rows(.RowCount - 1).Cells("VariableID").Value = VariablenName

                                            End If

                                        End If

                                    Next

                                    ' Setting the count raises TextChanged, which sets RowCount to
                                    ' the value it already has, so no imported row is lost.
                                    tbxVariablenAnzahl.Text = .RowCount

                                    If OpenPartProtram = True Then

                                        ' Quits the program only if this method opened it, leaving
                                        ' a program the user had open untouched.
                                        PCD.Part.Quit()

                                        Threading.Thread.Sleep(500)

                                    End If

                                End If

                                .Refresh()

                            Case Else

                                ' Moves down every number above the one being cleared before
                                ' clearing it, because the comparison reads that row's number.
                                ' Example: numbers 1, 2, 3, 4 with row "2" cleared become 1,
                                ' empty, 2, 3.
                                For i = 0 To .RowCount - 1

                                    Select Case IsNumeric(.Rows(OldCell.RowIndex).Cells("VariableNumber").Value) AndAlso IsNumeric(.Rows(i).Cells("VariableNumber").Value) AndAlso CInt(.Rows(i).Cells("VariableNumber").Value) > CInt(.Rows(OldCell.RowIndex).Cells("VariableNumber").Value)

                                        Case True

                                            ' The late-bound subtraction turns a numeric string
                                            ' such as "3" into 2.
                                            .Rows(i).Cells("VariableNumber").Value -= 1

                                    End Select

                                Next

                                .Rows(OldCell.RowIndex).Cells("VariableNumber").Value = Nothing

                        End Select

                    Case _TMB

                        ' Duplicates of the new number are then cleared by ChkVNewValue through
                        ' EintragSchonVergeben.
                        .Rows(OldCell.RowIndex).Cells("VariableNumber").Value = sender.ToString

                End Select

            End With

            ' Applies the duplicate and renumbering checks to the cell that was just changed from
            ' the menu.
            ChkVNewValue()

        Catch ex As Exception : DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try

    End Sub

    ''' <summary>
    ''' Re-runs the column checks for the column of the first selected cell, but on OldCell's row,
    ''' so it needs OldCell set and a selection present.
    ''' </summary>
    Private Sub ChkVNewValue()

        Dim _TMB As Boolean = True

        Try
            With dgvVariablenAnzahl

                ' Without a selection nothing is checked.
                If .SelectedCells.Count > 0 Then

                    Select Case .Columns(.SelectedCells(0).ColumnIndex).Name

                        Case "VariableID"

                            EintraegePruefen(OldCell.RowIndex, OldCell.ColumnIndex)

                        Case "VariableNumber"

                            ' Example: row 0 holds 2, and row 2 is given 2. Row 0's number is
                            ' cleared and row 2 keeps 2, because the scan skips OldCell's row.
                            EintragSchonVergeben(.Rows(OldCell.RowIndex).Cells("VariableNumber").Value)

                            Select Case IsNumeric(OldCell.Value)

                                Case False

                                Case _TMB

                                    ' When OldCell's value is greater than the row's current
                                    ' number, higher numbers are moved down to close the gap.
                                    Select Case OldCell.Value > .Rows(OldCell.RowIndex).Cells("VariableNumber").Value

                                        Case True

                                            WertGeloeschtEintraegeAktualisieren(OldCell.Value, .Rows(OldCell.RowIndex).Cells("VariableNumber").Value)

                                        Case False

                                    End Select

                            End Select

                        Case "BarcodeAbschnittsLaenge"

                            EintragGetestetZahlErkannt(.Rows(OldCell.RowIndex).Cells("BarcodeAbschnittsLaenge"), .Rows(OldCell.RowIndex).Cells("BarcodeAbschnittsLaenge").Value, NameOf(DataGridViewCell.Value))

                        Case "BarcodeAbschnittStart"

                            EintragGetestetZahlErkannt(.Rows(OldCell.RowIndex).Cells("BarcodeAbschnittStart"), .Rows(OldCell.RowIndex).Cells("BarcodeAbschnittStart").Value, NameOf(DataGridViewCell.Value))

                    End Select

                End If

            End With
        Catch ex As Exception : DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try

    End Sub

    ''' <summary>
    ''' Closes a gap in the numbering by comparing each row's VariableNumber with OldCell's value.
    ''' Higher numbers drop by one, and a number of 1 is cleared instead. Example: with OldCell at
    ''' 2, numbers 3 and 5 become 2 and 4. If OldCell is empty, CInt gives 0, so every number drops
    ''' by one and 1 is cleared.
    ''' </summary>
    Private Sub WertGeloeschtEintraegeAktualisieren(OldValue As String, NewValue As String)

        Try
            With dgvVariablenAnzahl

                For i = 0 To .RowCount - 1

                    Dim _Cell As DataGridViewCell = .Rows(i).Cells("VariableNumber")

                    ' A Nothing value compares equal to "" in VB, so empty cells are skipped.
                    Select Case _Cell?.Value?.ToString

                        Case Is <> ""
                            ' A non-numeric entry makes CInt throw. The error is logged, and rows
                            ' after it are left unchanged.
                            Select Case CInt(_Cell.Value?.ToString) > CInt(OldCell.Value?.ToString)

                                Case True

                                    Select Case CInt(_Cell.Value?.ToString)

                                        Case Is = 1

                                            _Cell.Value = Nothing

                                        Case Else

                                            _Cell.Value = CInt(_Cell.Value?.ToString) - 1

                                    End Select

                            End Select

                    End Select

                Next

            End With
        Catch ex As Exception : DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try

    End Sub

    ''' <summary>
    ''' Removes a duplicate number. For a numeric Eintrag it clears the first row other than
    ''' OldCell's whose VariableNumber equals it, and returns True. Empty or non-numeric input
    ''' returns False and changes nothing.
    ''' </summary>
    Private Function EintragSchonVergeben(Eintrag As String) As Boolean

        Try

            With dgvVariablenAnzahl

                Select Case Eintrag = "" Or Eintrag = Nothing

                    Case True

                    Case False

                        For i = 0 To .RowCount - 1

                            ' OldCell's own row is skipped, so the number just entered is the one
                            ' kept.
                            If Not i = OldCell.RowIndex Then

                                Select Case IsNumeric(Eintrag)

                                    Case True

                                        ' The late-bound = compares the cell's value with the
                                        ' string, for example 2 and "2".
                                        If .Rows(i).Cells("VariableNumber").Value = Eintrag Then

                                            .Rows(i).Cells("VariableNumber").Value = Nothing

                                            Return True

                                        End If

                                End Select

                            End If

                        Next

                End Select

            End With

        Catch ex As Exception : DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try

        Return False

    End Function

    ''' <summary>
    ''' Sets read-only by column, so users can type IDs, starts and lengths but not numbers. Numbers
    ''' change only through the context menu and the renumbering code. OldCell is updated for every
    ''' column except VariableID.
    ''' </summary>
    Private Sub DgvVariablenAnzahl_SelectionChanged(sender As Object, e As EventArgs) Handles dgvVariablenAnzahl.SelectionChanged

        Try

            With dgvVariablenAnzahl
                If .SelectedCells.Count > 0 Then

                    Select Case .Columns(.SelectedCells(0).ColumnIndex).Name

                        Case "VariableID"
                            ' ReadOnly applies to the whole grid, so it is reset on every
                            ' selection change.
                            .ReadOnly = False

                        Case "VariableNumber"

                            OldCell = .Rows(.SelectedCells(0).RowIndex).Cells("VariableNumber")
                            .ReadOnly = True

                        Case "BarcodeAbschnittsLaenge"

                            OldCell = .Rows(.SelectedCells(0).RowIndex).Cells("BarcodeAbschnittsLaenge")
                            .ReadOnly = False

                        Case "BarcodeAbschnittStart"

                            OldCell = .Rows(.SelectedCells(0).RowIndex).Cells("BarcodeAbschnittStart")
                            .ReadOnly = False

                    End Select

                End If

            End With

        Catch ex As Exception : DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try

    End Sub

    ''' <summary>
    ''' Copies the mode, separator, count and each grid column into BarcodeSplitParameter, then
    ''' closes. The row count matches the count box, because TextChanged keeps RowCount set to it.
    ''' If any step throws, the error is logged and the form stays open.
    ''' </summary>
    Private Sub ButUebernehmen_Click(sender As Object, e As EventArgs) Handles butUebernehmen.Click

        Dim TMB As Boolean = True

        Try

            ' Case TMB is True, so a checked separator option selects NachTrennzeichen.
            With BarcodeSplitParameter

                Select Case rbtNachTrennzeichenTrennen.Checked

                    Case False : .MusterType = MusterTypes.NachLaenge
                    Case TMB : .MusterType = MusterTypes.NachTrennzeichen

                End Select

                .TrennString = tbxTrennzeichen.Text
                ' The box text is converted to a number implicitly. TextChanged has already
                ' clamped it to at least 1.
                .VariablenAnzahl = tbxVariablenAnzahl.Text

                ' ReDim without Preserve replaces each array, so values from before are discarded.
                ReDim .VariablenIDs(.VariablenAnzahl - 1)

                For i = 0 To .VariablenAnzahl - 1
                    .VariablenIDs(i) = CStr(dgvVariablenAnzahl.Rows(i).Cells("VariableID").Value)
                Next

                ReDim .VariablenNummern(.VariablenAnzahl - 1)

                For i = 0 To .VariablenAnzahl - 1
                    .VariablenNummern(i) = CStr(dgvVariablenAnzahl.Rows(i).Cells("VariableNumber").Value)
                Next

                ReDim .AbschnittsLaenge(.VariablenAnzahl - 1)

                For i = 0 To .VariablenAnzahl - 1
                    .AbschnittsLaenge(i) = CStr(dgvVariablenAnzahl.Rows(i).Cells("BarcodeAbschnittsLaenge").Value)
                Next

                ReDim .AbschnittStart(.VariablenAnzahl - 1)

                For i = 0 To .VariablenAnzahl - 1
                    .AbschnittStart(i) = CStr(dgvVariablenAnzahl.Rows(i).Cells("BarcodeAbschnittStart").Value)
                Next

            End With

            ' Closing triggers FormClosed, which brings back the settings form.
            Me.Close()

        Catch ex As Exception : DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try

    End Sub

    ''' <summary>
    ''' Closes without writing anything back, so BarcodeSplitParameter keeps the values it had when
    ''' the form was loaded.
    ''' </summary>
    Private Sub ButAbbrechen_Click(sender As Object, e As EventArgs) Handles butAbbrechen.Click

        Try
            Me.Close()
        Catch ex As Exception : DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try

    End Sub

End Class
