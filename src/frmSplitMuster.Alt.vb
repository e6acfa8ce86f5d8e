''' <summary>
''' Edits how a barcode is split into variables: either at a separator string or by sections given
''' as start and length, with one grid row per variable holding an ID, an order number and, in
''' length mode, start and length. Load copies BarcodeSplitParameter into the grid and takes
''' Languege captions, then takes the settings form's position and hides that form; closing shows it
''' again where this form stood. Selection, edit and mouse handlers keep OldCell pointing at the
''' cell being worked on, and the renumbering helpers read it to keep VariableNumber values unique
''' and gap-free. WirdGeladen keeps change handlers idle until Load ends. Apply writes the grid back
''' into BarcodeSplitParameter; cancel only closes.
''' </summary>
Public Class frmSplitMuster
    ''' <summary>
    ''' Starts True so the CheckedChanged and TextChanged handlers fired while Load sets radio
    ''' buttons and text boxes return at once; Load clears it as its last step, so an exception
    ''' earlier in Load leaves those handlers idle.
    ''' </summary>
    Private WirdGeladen As Boolean = True
    ''' <summary>
    ''' Holds the cell object itself, set by SelectionChanged, CellBeginEdit and MouseDown, so
    ''' reading OldCell.Value later gives that cell's current content, not the content it had when
    ''' it was stored.
    ''' </summary>
    Private OldCell As DataGridViewCell
    Private CurCell As DataGridViewCell
    ''' <summary>
    ''' Runs for apply and cancel alike, since both only call Close; it hands the position back to
    ''' the settings form that Load hid.
    ''' </summary>
    Private Sub frmSplitMuster_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            With frmEinstellungen
                .Left = Me.Left
                .Top = Me.Top
                .Show()
                .Refresh()
            End With
        Catch ex As Exception
            ' As in every handler here, an exception is only passed on as its stack trace to
            ' DebugdateiSchreibenUndSchliessen and the handler ends.
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub frmSplitMuster_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            WirdGeladen = True
            With dgvVariablenAnzahl
                .ClearSelection()
                ' Columns are created in code, so all later code reaches them by these names;
                ' index order 0 to 3 is also the display order ID, start, length, number.
                .ColumnCount = 4
                .Columns.Item(0).Name = "VariableID"
                .Columns.Item(1).Name = "BarcodeAbschnittStart"
                .Columns.Item(2).Name = "BarcodeAbschnittsLaenge"
                .Columns.Item(3).Name = "VariableNumber"
                ' Sorting stays off because rows are tied to the parameter arrays by position, and
                ' apply reads them back by row index.
                .Columns("VariableID").SortMode = DataGridViewColumnSortMode.NotSortable
                .Columns("BarcodeAbschnittStart").SortMode = DataGridViewColumnSortMode.NotSortable
                .Columns("BarcodeAbschnittsLaenge").SortMode = DataGridViewColumnSortMode.NotSortable
                .Columns("VariableNumber").SortMode = DataGridViewColumnSortMode.NotSortable
                .Columns("VariableID").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Columns("VariableNumber").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns("BarcodeAbschnittsLaenge").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns("BarcodeAbschnittStart").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .BackgroundColor = Me.BackColor
                ' The loop assumes each parameter array has at least VariablenAnzahl entries; with
                ' a count of 0 the loop body does not run.
                .RowCount = BarcodeSplitParameter.VariablenAnzahl
                For i As Integer = 0 To BarcodeSplitParameter.VariablenAnzahl - 1
                    .Rows.Item(i).Cells("VariableID").Value = BarcodeSplitParameter.VariablenIDs(i)
                    .Rows.Item(i).Cells("VariableNumber").Value = BarcodeSplitParameter.VariablenNummern(i)
                    .Rows.Item(i).Cells("BarcodeAbschnittsLaenge").Value = BarcodeSplitParameter.AbschnittsLaenge(i)
                    .Rows.Item(i).Cells("BarcodeAbschnittStart").Value = BarcodeSplitParameter.AbschnittStart(i)
                Next
            End With
            ' Captions come from fixed indices 50 to 60 of Languege.Einstellungen, so the order of
            ' that text table must match these assignments.
            With Languege
                Me.Text = .Einstellungen(50)
                rbtNachTrennzeichenTrennen.Text = .Einstellungen(51)
                rbtAbschnitteNachLaengeDefinieren.Text = .Einstellungen(52)
                lblTrennzeichen.Text = .Einstellungen(53)
                lblVariablenAnzahl.Text = .Einstellungen(54)
                With dgvVariablenAnzahl
                    .Columns("VariableID").HeaderText = Languege.Einstellungen(55)
                    .Columns("VariableNumber").HeaderText = Languege.Einstellungen(56)
                    .Columns("BarcodeAbschnittsLaenge").HeaderText = Languege.Einstellungen(57)
                    .Columns("BarcodeAbschnittStart").HeaderText = Languege.Einstellungen(58)
                End With
                butUebernehmen.Text = .Einstellungen(59)
                butAbbrechen.Text = .Einstellungen(60)
            End With
            ' Only the two known pattern types set a radio button; any other value leaves both as
            ' designed.
            Select Case BarcodeSplitParameter.MusterType
                Case MusterTypes.NachLaenge
                    rbtAbschnitteNachLaengeDefinieren.Checked = True
                Case MusterTypes.NachTrennzeichen
                    rbtNachTrennzeichenTrennen.Checked = True
            End Select
            tbxTrennzeichen.Visible = rbtNachTrennzeichenTrennen.Checked
            lblTrennzeichen.Visible = rbtNachTrennzeichenTrennen.Checked
            tbxTrennzeichen.Text = BarcodeSplitParameter.TrennString
            ' The Integer becomes text by implicit conversion; because WirdGeladen is still True,
            ' the TextChanged handler returns early and does not resize the grid again.
            tbxVariablenAnzahl.Text = BarcodeSplitParameter.VariablenAnzahl
            ObjekteSichtbarUnsichtbar()
            ' Negative coordinates of the settings form are clamped to 0, e.g. Left -8 puts this
            ' form at Left 0; the settings form is then hidden until FormClosed.
            With frmEinstellungen
                If .Left < 0 Then
                    Me.Left = 0
                Else
                    Me.Left = .Left
                End If
                If .Top < 0 Then
                    Me.Top = 0
                Else
                    Me.Top = .Top
                End If
                .Hide()
            End With
            Me.Refresh()
            ' From here on radio button, text box and grid handlers react to user changes.
            WirdGeladen = False
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Shows start and length columns only in length mode and sizes columns to suit. In separator
    ''' mode the ID gets 0.66 of the grid width and the number column fills the rest; in length mode
    ''' the ID gets half, number and start one sixth each, and length fills the rest. Example: width
    ''' 600 gives 396 for the ID alone, or 300, 100 and 100 with length filling the remainder.
    ''' </summary>
    Private Sub ObjekteSichtbarUnsichtbar()
        Const yes As Boolean = True
        Const no As Boolean = False
        Try
            With dgvVariablenAnzahl
                .Columns("BarcodeAbschnittsLaenge").Visible = Not rbtNachTrennzeichenTrennen.Checked
                .Columns("BarcodeAbschnittStart").Visible = Not rbtNachTrennzeichenTrennen.Checked
                ' The Double width results are converted to Integer on assignment, so fractions
                ' are rounded.
                Select Case .Columns("BarcodeAbschnittsLaenge").Visible
                    Case False
                        .Columns.Item("VariableID").Width = .Width * 0.66
                        .Columns.Item("VariableNumber").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                    Case yes
                        .Columns.Item("VariableID").Width = .Width / 2
                        .Columns.Item("VariableNumber").AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                        .Columns.Item("VariableNumber").Width = .Width / 3 / 2
                        .Columns.Item("BarcodeAbschnittStart").Width = .Width / 3 / 2
                        .Columns.Item("BarcodeAbschnittsLaenge").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                End Select
            End With
            tbxTrennzeichen.Visible = rbtNachTrennzeichenTrennen.Checked
            lblTrennzeichen.Visible = rbtNachTrennzeichenTrennen.Checked
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Both radio buttons call the same layout routine; one switch raises both events, so it runs
    ''' twice with the same final result.
    ''' </summary>
    Private Sub rbtNachTrennzeichenTrennen_CheckedChanged(sender As Object, e As EventArgs) Handles rbtNachTrennzeichenTrennen.CheckedChanged
        Try
            If WirdGeladen = True Then Exit Sub
            ObjekteSichtbarUnsichtbar()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub rbtAbschnitteNachLaengeDefinieren_CheckedChanged(sender As Object, e As EventArgs) Handles rbtAbschnitteNachLaengeDefinieren.CheckedChanged
        Try
            If WirdGeladen = True Then Exit Sub
            ObjekteSichtbarUnsichtbar()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Any click in a cell selects only that cell and stores it in OldCell. A click in the ID
    ''' column makes the grid editable; a click in the number column makes it read-only, so numbers
    ''' change only through the menu built here on a right click.
    ''' </summary>
    Private Sub dgvVariablenAnzahl_MouseDown(sender As Object, e As MouseEventArgs) Handles dgvVariablenAnzahl.MouseDown
        Const yes As Boolean = True
        Const no As Boolean = False
        Try
            Dim hti As DataGridView.HitTestInfo = Nothing
            Dim dgvc As DataGridViewCell = Nothing
            Dim TasItem As ToolStripMenuItem
            Dim List As New List(Of String)
            With dgvVariablenAnzahl
                ' The shared menu is emptied on every press so items from an earlier opening never
                ' remain.
                .ClearSelection()
                taskmenu.Items.Clear()
                hti = .HitTest(e.Location.X, e.Location.Y)
                If hti.Type = DataGridViewHitTestType.Cell Then
                    dgvc = .Rows(hti.RowIndex).Cells(hti.ColumnIndex)
                    dgvc.Selected = True
                    OldCell = .Rows(hti.RowIndex).Cells(hti.ColumnIndex)
                    Select Case .Columns(hti.ColumnIndex).Name
                        Case "VariableID"
                            .ReadOnly = False
                        Case "VariableNumber"
                            .ReadOnly = True
                            ' The menu is offered only for rows that have an ID.
                            If Not IsNothing(.Rows(hti.RowIndex).Cells("VariableID").Value) And Not .Rows(hti.RowIndex).Cells("VariableID").Value = "" Then
                                If e.Button = MouseButtons.Right Then
                                    ' MaxNumber becomes the highest VariableNumber among rows with
                                    ' an ID; in length mode a row counts only if its length is
                                    ' numeric and above 0.
                                    Dim MaxNumber As Integer = 0
                                    For iRow = 0 To .RowCount - 1
                                        If Not IsNothing(.Rows(iRow).Cells("VariableID").Value) And Not .Rows(iRow).Cells("VariableID").Value = "" Then
                                            Select Case rbtNachTrennzeichenTrennen.Checked
                                                Case False 'NachLänge
                                                    If IsNumeric(.Rows(iRow).Cells("BarcodeAbschnittsLaenge").Value) Then
                                                        If .Rows(iRow).Cells("BarcodeAbschnittsLaenge").Value > 0 Then
                                                            If Not IsNothing(.Rows(iRow).Cells("BarcodeAbschnittsLaenge").Value) Then
                                                                If IsNumeric(.Rows(iRow).Cells("VariableNumber").Value) Then
                                                                    If .Rows(iRow).Cells("VariableNumber").Value > MaxNumber Then
                                                                        MaxNumber = .Rows(iRow).Cells("VariableNumber").Value
                                                                    End If
                                                                End If
                                                            End If
                                                        End If
                                                    End If
                                                Case yes 'NachTrennzeichen
                                                    If IsNumeric(.Rows(iRow).Cells("VariableNumber").Value) Then
                                                        If .Rows(iRow).Cells("VariableNumber").Value > MaxNumber Then
                                                            MaxNumber = .Rows(iRow).Cells("VariableNumber").Value
                                                        End If
                                                    End If
                                            End Select
                                        End If
                                    Next
                                    Select Case rbtNachTrennzeichenTrennen.Checked
                                        Case False 'NachLänge
                                            If IsNumeric(.Rows(hti.RowIndex).Cells("BarcodeAbschnittsLaenge").Value) Then
                                                If Not IsNothing(.Rows(hti.RowIndex).Cells("BarcodeAbschnittsLaenge").Value) Then
                                                    ' Offers 1 to MaxNumber+1, so the next free number
                                                    ' is included, but never more than RowCount. With 4
                                                    ' rows and maximum 2 the entries are 1, 2, 3; with
                                                    ' maximum 4, iList 4 equals RowCount and 4 is not
                                                    ' below 4, so only 1 to 4. In length mode a row
                                                    ' without a numeric length gets only the empty
                                                    ' entry.
                                                    For iList = 0 To MaxNumber
                                                        If iList = dgvVariablenAnzahl.RowCount Then
                                                            If MaxNumber < dgvVariablenAnzahl.RowCount Then List.Add(iList + 1)
                                                        Else
                                                            List.Add(iList + 1)
                                                        End If
                                                    Next
                                                End If
                                            End If
                                        Case yes 'NachTrennzeichen
                                            For iList = 0 To MaxNumber
                                                If iList = dgvVariablenAnzahl.RowCount Then
                                                    If MaxNumber < dgvVariablenAnzahl.RowCount Then List.Add(iList + 1)
                                                Else
                                                    List.Add(iList + 1)
                                                End If
                                            Next
                                    End Select

                                    ' A last entry without text; its ToString is not numeric, so
                                    ' the click handler treats it as clearing the row's number.
                                    List.Add(Nothing)
                                    For iItem = 0 To List.Count - 1
                                        ' Integers were added to a List(Of String) by implicit
                                        ' conversion; each new item gets the same click handler.
                                        TasItem = New ToolStripMenuItem(List.Item(iItem))
                                        AddHandler TasItem.Click, AddressOf ContextMenuVariablenAnzahl_Click
                                        taskmenu.Items.Add(TasItem)
                                        taskmenu.Items.Item(taskmenu.Items.Count - 1).ForeColor = Color.Black
                                    Next

                                    ' Opens at the click point, relative to the grid.
                                    taskmenu.Show(dgvVariablenAnzahl, e.Location)
                                End If
                            End If
                    End Select
                End If
            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Compares as text, so "01" does not match "1"; returns False when no row matches or an
    ''' exception is caught.
    ''' </summary>
    Private Function NummerWurdeSchonVergeben(ByVal myStr As String) As Boolean
        Try
            Const yes As Boolean = True
            Const no As Boolean = False
            With dgvVariablenAnzahl
                For iRow = 0 To .RowCount - 1
                    If Not IsNothing(.Rows(iRow).Cells("VariableNumber").Value) Then
                        If .Rows(iRow).Cells("VariableNumber").Value.ToString = myStr Then
                            Return yes
                        End If
                    End If
                Next
            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Normalises the typed count and resizes the grid to it. Writing the text box back raises this
    ''' handler again, and the nested call already sees the normalised text; e.g. "0" becomes "1"
    ''' and the grid ends with one row. Reducing the count drops rows from the end along with their
    ''' values.
    ''' </summary>
    Private Sub tbxVariablenAnzahl_TextChanged(sender As Object, e As EventArgs) Handles tbxVariablenAnzahl.TextChanged
        Try
            If WirdGeladen = True Then Exit Sub
            EintragGetestetZahlErkannt(tbxVariablenAnzahl, sender.Text, "Text")
            With dgvVariablenAnzahl
                .RowCount = tbxVariablenAnzahl.Text
                .ClearSelection()
            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Turns a value into a whole number of at least 1 and writes it back through late binding, to
    ''' .Value for a grid cell or .Text for a text box, as Propertie says. Returns True on every
    ''' path, including after a caught exception.
    ''' </summary>
    Private Function EintragGetestetZahlErkannt(ByVal myObject As Object, ByVal curStr As String, ByVal Propertie As String) As Boolean
        Const yes As Boolean = True
        Const no As Boolean = False
        Try
            With myObject
                Select Case IsNumeric(curStr)
                    Case no
                        Select Case Propertie
                            Case "Value"
                                ' An empty cell is cleared along with OldCell; any other
                                ' non-numeric cell value becomes 1.
                                Select Case curStr
                                    Case Nothing, ""
                                        .Value = Nothing
                                        OldCell.Value = Nothing
                                        WertGeloeschtEintraegeAktualisieren(OldCell.Value, curStr)
                                    Case Else
                                        .Value = 1
                                End Select
                            Case "Text"
                                ' Propertie is "Text" in this branch, so the Case Else applies and
                                ' any non-numeric text, empty included, becomes 1.
                                Select Case Propertie
                                    Case Nothing, ""
                                        .Text = Nothing
                                    Case Else
                                        .Text = 1
                                End Select
                        End Select
                    Case yes
                        ' The string is compared with 1 as a number, so "0.4" and "-3" both become
                        ' 1.
                        Select Case curStr < 1
                            Case yes
                                Select Case Propertie
                                    Case "Value"
                                        .Value = 1
                                    Case "Text"
                                        .Text = 1
                                End Select
                            Case no
                                Select Case Propertie
                                    Case "Value"
                                        ' CLng rounds to the nearest whole number, ties to even:
                                        ' "3.7" gives 4, "2.5" gives 2; the integer division by 1
                                        ' leaves the Long unchanged.
                                        .Value = CLng(curStr) \ 1L
                                    Case "Text"
                                        .Text = CLng(curStr) \ 1L
                                End Select
                        End Select
                End Select
            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
        Return yes
    End Function

    ''' <summary>
    ''' Upper-cases a cell's text, e.g. "ab1" becomes "AB1"; an empty cell stays Nothing. Invoke
    ''' runs the delegate on the form's thread and, when called from that thread, runs it at once
    ''' before returning.
    ''' </summary>
    Private Sub EintraegePruefen(ByVal iRow As Integer, ByVal iCol As Integer)
        Try
            Me.Invoke(New MethodInvoker(Sub()
                                            With dgvVariablenAnzahl
                                                If IsNothing(.Rows(iRow).Cells(iCol).Value) = True Then
                                                    .Rows(iRow).Cells(iCol).Value = Nothing
                                                Else
                                                    Dim curValue As String = .Rows(iRow).Cells(iCol).Value.ToString.ToUpper
                                                    .Rows(iRow).Cells(iCol).Value = curValue
                                                End If
                                                .Refresh()
                                            End With
                                        End Sub))
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Records the cell about to be edited so the end-edit checks and ChkVNewValue know its row.
    ''' </summary>
    Private Sub dgvVariablenAnzahl_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles dgvVariablenAnzahl.CellBeginEdit
        Try
            With dgvVariablenAnzahl
                OldCell = .Rows(e.RowIndex).Cells(e.ColumnIndex)
            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Applies each column's rule after an edit: IDs are upper-cased, lengths and starts normalised
    ''' to whole numbers of at least 1, and a number change clears the same number in another row.
    ''' ChkVNewValue then repeats the check for the selected cell's column.
    ''' </summary>
    Private Sub dgvVariablenAnzahl_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvVariablenAnzahl.CellEndEdit
        Const yes As Boolean = True
        Try
            With dgvVariablenAnzahl
                Select Case .Columns(e.ColumnIndex).Name
                    Case "VariableID"
                        EintraegePruefen(e.RowIndex, e.ColumnIndex)
                    Case "VariableNumber"
                        ' Besides returning a flag, this clears the first other row holding the
                        ' same number.
                        Dim vergeben As Boolean = EintragSchonVergeben(OldCell.Value)
                        Select Case IsNumeric(OldCell.Value)
                            Case False
                            Case yes
                                Dim GreaterValue
                                GreaterValue = OldCell.Value > .Rows(e.RowIndex).Cells("VariableNumber").Value
                                Select Case GreaterValue
                                    Case yes
                                        WertGeloeschtEintraegeAktualisieren(OldCell.Value, .Rows(e.RowIndex).Cells("VariableNumber").Value)
                                    Case False
                                End Select
                        End Select
                    Case "BarcodeAbschnittsLaenge"
                        EintragGetestetZahlErkannt(.Rows(e.RowIndex).Cells("BarcodeAbschnittsLaenge"), .Rows(e.RowIndex).Cells("BarcodeAbschnittsLaenge").Value, "Value")
                    Case "BarcodeAbschnittStart"
                        EintragGetestetZahlErkannt(.Rows(e.RowIndex).Cells("BarcodeAbschnittStart"), .Rows(e.RowIndex).Cells("BarcodeAbschnittStart").Value, "Value")
                End Select
            End With
            ChkVNewValue()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Handles the menu items built in MouseDown; sender.ToString gives the item text. A number is
    ''' written into OldCell's row, after which ChkVNewValue clears that number in any other row, so
    ''' picking 1 for row B when row A holds 1 leaves A empty.
    ''' </summary>
    Private Sub ContextMenuVariablenAnzahl_Click(sender As Object, e As EventArgs)
        Const yes As Boolean = True
        Const no As Boolean = False
        Try
            Dim GreaterValue
            With dgvVariablenAnzahl
                Select Case IsNumeric(sender.ToString)
                    Case no
                        ' The empty entry closes the gap first: every row numbered higher than the
                        ' cleared row drops by one. Example: 1, 2, 3 with row 2 cleared gives 1, 2
                        ' and an empty row.
                        For iRow = 0 To .RowCount - 1
                            ' Val of an empty cell is 0; if the cleared row has no numeric number,
                            ' GreaterValue stays False and only the clear happens.
                            GreaterValue = IsNumeric(.Rows(OldCell.RowIndex).Cells("VariableNumber").Value) AndAlso Val(CStr(.Rows(iRow).Cells("VariableNumber").Value)) > Val(CStr(.Rows(OldCell.RowIndex).Cells("VariableNumber").Value))
                            Select Case GreaterValue
                                Case yes
                                    .Rows(iRow).Cells("VariableNumber").Value = .Rows(iRow).Cells("VariableNumber").Value - 1
                            End Select
                        Next
                        .Rows(OldCell.RowIndex).Cells("VariableNumber").Value = Nothing
                    Case yes
                        .Rows(OldCell.RowIndex).Cells("VariableNumber").Value = CStr(sender.ToString)
                End Select
            End With
            ChkVNewValue()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub


    ''' <summary>
    ''' Runs the same per-column checks as CellEndEdit, choosing the column from the first selected
    ''' cell but acting on OldCell's row; does nothing when no cell is selected.
    ''' </summary>
    Private Sub ChkVNewValue()
        Const yes As Boolean = True
        Const no As Boolean = False
        Try
            With dgvVariablenAnzahl
                If .SelectedCells.Count > 0 Then
                    Select Case .Columns(.SelectedCells.Item(0).ColumnIndex).Name
                        Case "VariableID"
                            EintraegePruefen(OldCell.RowIndex, OldCell.ColumnIndex)
                        Case "VariableNumber"
                            ' Clears the first other row that already holds this row's current
                            ' number, keeping numbers unique after a menu choice.
                            Dim vergeben As Boolean = EintragSchonVergeben(.Rows(OldCell.RowIndex).Cells("VariableNumber").Value)
                            Select Case IsNumeric(OldCell.Value)
                                Case False
                                Case yes
                                    Dim GreaterValue
                                    GreaterValue = OldCell.Value > .Rows(OldCell.RowIndex).Cells("VariableNumber").Value
                                    Select Case GreaterValue
                                        Case yes
                                            WertGeloeschtEintraegeAktualisieren(OldCell.Value, .Rows(OldCell.RowIndex).Cells("VariableNumber").Value)
                                        Case False
                                    End Select
                            End Select
                        Case "BarcodeAbschnittsLaenge"
                            EintragGetestetZahlErkannt(.Rows(OldCell.RowIndex).Cells("BarcodeAbschnittsLaenge"), .Rows(OldCell.RowIndex).Cells("BarcodeAbschnittsLaenge").Value, "Value")
                        Case "BarcodeAbschnittStart"
                            EintragGetestetZahlErkannt(.Rows(OldCell.RowIndex).Cells("BarcodeAbschnittStart"), .Rows(OldCell.RowIndex).Cells("BarcodeAbschnittStart").Value, "Value")
                    End Select
                End If
            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Lowers by one every VariableNumber greater than OldCell.Value as it stands at the call; a
    ''' number equal to 1 is cleared instead. Rows with an empty number are skipped. Nothing is
    ''' changed when OldCell.Value is empty.
    ''' </summary>
    Private Sub WertGeloeschtEintraegeAktualisieren(ByVal OldValue As String, ByVal NewValue As String)
        Try
            If IsNothing(OldCell.Value) Then Exit Sub
            Const Yes As Boolean = True
            Const No As Boolean = False
            With dgvVariablenAnzahl
                ' Example with OldCell.Value 2: numbers 1, 3, 4 become 1, 2, 3.
                For iRow = 0 To .RowCount - 1
                    If Not IsNothing(.Rows(iRow).Cells("VariableNumber").Value) And Not .Rows(iRow).Cells("VariableNumber").Value = "" Then
                        If .Rows(iRow).Cells("VariableNumber").Value > OldCell.Value Then
                            If .Rows(iRow).Cells("VariableNumber").Value = 1 Then
                                .Rows(iRow).Cells("VariableNumber").Value = Nothing
                            Else
                                .Rows(iRow).Cells("VariableNumber").Value = .Rows(iRow).Cells("VariableNumber").Value - 1
                            End If
                        End If
                    End If
                Next
            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps numbers unique: the first row other than OldCell's whose VariableNumber equals a
    ''' numeric Eintrag is cleared and True returned; empty or non-numeric input changes nothing and
    ''' returns False.
    ''' </summary>
    Private Function EintragSchonVergeben(ByVal Eintrag As String) As Boolean
        Try
            Const Yes As Boolean = True
            Const No As Boolean = False
            With dgvVariablenAnzahl
                ' For a String, Nothing compares equal to "" in Visual Basic, so both tests cover
                ' the empty case.
                Select Case Eintrag = "" Or Eintrag = Nothing
                    Case Yes
                    Case No
                        For iRow = 0 To .RowCount - 1
                            If Not iRow = OldCell.RowIndex Then
                                Select Case IsNumeric(Eintrag)
                                    Case Yes
                                        ' Late-bound equality, so an Integer 2 from the parameter
                                        ' arrays matches the text "2" written by the menu.
                                        If .Rows(iRow).Cells("VariableNumber").Value = Eintrag Then
                                            .Rows(iRow).Cells("VariableNumber").Value = Nothing
                                            Return Yes
                                        End If
                                End Select
                            End If
                        Next
                End Select
            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' ReadOnly applies to the whole grid, so it is reset on each selection: the number column
    ''' stays read-only and is set only through the context menu, the other columns are editable.
    ''' Selecting an ID cell does not move OldCell; CellBeginEdit sets it when that cell is edited.
    ''' </summary>
    Private Sub dgvVariablenAnzahl_SelectionChanged(sender As Object, e As EventArgs) Handles dgvVariablenAnzahl.SelectionChanged
        Try
            With dgvVariablenAnzahl
                If .SelectedCells.Count > 0 Then
                    Select Case .Columns(.SelectedCells.Item(0).ColumnIndex).Name
                        Case "VariableID"
                            .ReadOnly = False
                        Case "VariableNumber"
                            OldCell = .Rows(.SelectedCells.Item(0).RowIndex).Cells("VariableNumber")
                            .ReadOnly = True
                        Case "BarcodeAbschnittsLaenge"
                            OldCell = .Rows(.SelectedCells.Item(0).RowIndex).Cells("BarcodeAbschnittsLaenge")
                            .ReadOnly = False
                        Case "BarcodeAbschnittStart"
                            OldCell = .Rows(.SelectedCells.Item(0).RowIndex).Cells("BarcodeAbschnittStart")
                            .ReadOnly = False
                    End Select
                End If
            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the grid back into BarcodeSplitParameter and closes, which shows the settings form
    ''' again. Each array is resized to the count without Preserve and filled by row index, which
    ''' relies on the grid's RowCount matching the count text, as TextChanged keeps it.
    ''' </summary>
    Private Sub butUebernehmen_Click(sender As Object, e As EventArgs) Handles butUebernehmen.Click
        Const yes As Boolean = True
        Const no As Boolean = False
        Try
            With BarcodeSplitParameter
                Select Case rbtNachTrennzeichenTrennen.Checked
                    Case False 'NachLänge
                        .MusterType = MusterTypes.NachLaenge
                    Case yes 'NachTrennzeichen
                        .MusterType = MusterTypes.NachTrennzeichen
                End Select
                .TrennString = tbxTrennzeichen.Text
                ' The text is converted implicitly; the later ReDim and loops use this stored
                ' count.
                .VariablenAnzahl = tbxVariablenAnzahl.Text
                ReDim .VariablenIDs(.VariablenAnzahl - 1)
                For iRow = 0 To .VariablenAnzahl - 1
                    .VariablenIDs(iRow) = dgvVariablenAnzahl.Rows(iRow).Cells("VariableID").Value
                Next
                ReDim .VariablenNummern(.VariablenAnzahl - 1)
                For iRow = 0 To .VariablenAnzahl - 1
                    .VariablenNummern(iRow) = dgvVariablenAnzahl.Rows(iRow).Cells("VariableNumber").Value
                Next
                ReDim .AbschnittsLaenge(.VariablenAnzahl - 1)
                For iRow = 0 To .VariablenAnzahl - 1
                    .AbschnittsLaenge(iRow) = dgvVariablenAnzahl.Rows(iRow).Cells("BarcodeAbschnittsLaenge").Value
                Next
                ReDim .AbschnittStart(.VariablenAnzahl - 1)
                For iRow = 0 To .VariablenAnzahl - 1
                    .AbschnittStart(iRow) = dgvVariablenAnzahl.Rows(iRow).Cells("BarcodeAbschnittStart").Value
                Next
            End With
            Me.Close()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Closes without touching BarcodeSplitParameter, so all grid edits are discarded; FormClosed
    ''' still restores the settings form.
    ''' </summary>
    Private Sub butAbbrechen_Click(sender As Object, e As EventArgs) Handles butAbbrechen.Click
        Try
            Me.Close()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub
End Class
