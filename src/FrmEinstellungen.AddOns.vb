' Backs the add-on and start-program parts of the settings form, keeping checkboxes, labels,
' buttons and nine add-on grids in step and writing some choices straight into APPSetting.
' SetAllAddOnsSettings loads APPSetting.UseAddOns into the page by splitting each stored
' pipe-separated list into grid rows. In the grids, a right mouse-down records the grid in MyDGV,
' the row in SelectedRow and the current cell in point, then builds taskmenu. The menu's click
' handler uses those three values and then resets MyDGV and SelectedRow, so a menu click only
' makes sense after that mouse-down. Most handlers catch any exception and pass its stack trace to
' DebugdateiSchreibenUndSchliessen instead of rethrowing.
Imports System.ComponentModel
Imports System.IO

Partial Public Class FrmEinstellungen
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the colour dialog preset to APPSetting.FarbeGemessen_NIOEinzell and limited to solid
    ''' colours, then copies the dialog's colour only onto the control's BackColor; the setting
    ''' itself is not written here. The dialog result is not checked, so on Cancel the preset colour
    ''' is applied.
    ''' </summary>
    Private Sub Anz_AbgeschlossenMasseOOTEinzell_Click(sender As Object, e As EventArgs) Handles anz_AbgeschlossenMasseOOTEinzell.Click
        Try
            With ColorDialog
                .Color = APPSetting.FarbeGemessen_NIOEinzell
                .AnyColor = False
                .SolidColorOnly = True
            End With

            ColorDialog.ShowDialog()

            anz_AbgeschlossenMasseOOTEinzell.BackColor = ColorDialog.Color
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' The two radio buttons are usable only while the box is checked; disabling them leaves their
    ''' Checked state as it was.
    ''' </summary>
    Private Sub ChkMehrfachlauf_CheckedChanged(sender As Object, e As EventArgs) Handles chkMehrfachlauf.CheckedChanged
        Try
            rbtImmer.Enabled = chkMehrfachlauf.Checked
            rbtNurEinmal.Enabled = chkMehrfachlauf.Checked
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Click, unlike CheckedChanged, is not raised when Checked is set in code, so the reset in
    ''' ButProgrammSetzenEinfachlauf_Click does not re-enter this handler. The label, the button and
    ''' the APPSetting flag always follow the box together.
    ''' </summary>
    Private Sub ChkNachEinscannenImmerEinProgrammStarten_Click(sender As Object, e As EventArgs) Handles chkNachEinscannenImmerEinProgrammStartenEinfachlauf.Click
        Try
            lblStartProgrammNameEinfachlauf.Enabled = chkNachEinscannenImmerEinProgrammStartenEinfachlauf.Checked
            butProgrammSetzenEinfachlauf.Enabled = chkNachEinscannenImmerEinProgrammStartenEinfachlauf.Checked
            APPSetting.NachEinscannenImmerEinProgrammStartenEinfachlauf = chkNachEinscannenImmerEinProgrammStartenEinfachlauf.Checked
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Same coupling as the single-run box, for the pallet-run label, button and APPSetting flag.
    ''' </summary>
    Private Sub ChkNachEinscannenImmerEinProgrammStartenPalettenlauf_Click(sender As Object, e As EventArgs) Handles chkNachEinscannenImmerEinProgrammStartenPalettenlauf.Click
        Try
            lblStartProgrammNamePalettenlauf.Enabled = chkNachEinscannenImmerEinProgrammStartenPalettenlauf.Checked
            butProgrammSetzenPalettenlauf.Enabled = chkNachEinscannenImmerEinProgrammStartenPalettenlauf.Checked

            APPSetting.NachEinscannenImmerEinProgrammStartenPalettenlauf = chkNachEinscannenImmerEinProgrammStartenPalettenlauf.Checked
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' If no file is chosen, the whole option is switched off: box unchecked, label and button
    ''' disabled, APPSetting flag cleared. Cancelling therefore turns the option off even when the
    ''' label already showed a program path.
    ''' </summary>
    Private Sub ButProgrammSetzenPalettenlauf_Click(sender As Object, e As EventArgs) Handles butProgrammSetzenPalettenlauf.Click
        Try
            If Not SetDefaultPartProgram(lblStartProgrammNamePalettenlauf) Then
                chkNachEinscannenImmerEinProgrammStartenPalettenlauf.Checked = False
                lblStartProgrammNamePalettenlauf.Enabled = False
                butProgrammSetzenPalettenlauf.Enabled = False

                APPSetting.NachEinscannenImmerEinProgrammStartenPalettenlauf = False
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors the pallet-run button for the single-run controls, with the same turn-off on Cancel
    ''' or failure.
    ''' </summary>
    Private Sub ButProgrammSetzenEinfachlauf_Click(sender As Object, e As EventArgs) Handles butProgrammSetzenEinfachlauf.Click
        Try
            If Not SetDefaultPartProgram(lblStartProgrammNameEinfachlauf) Then

                chkNachEinscannenImmerEinProgrammStartenEinfachlauf.Checked = False
                lblStartProgrammNameEinfachlauf.Enabled = False
                butProgrammSetzenEinfachlauf.Enabled = False
                APPSetting.NachEinscannenImmerEinProgrammStartenEinfachlauf = False
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' The label's Text serves as both display and stored value, with "..." or empty meaning no
    ''' program yet. The function returns True only when the user confirms with OK and the label has
    ''' been updated. It returns False on Cancel and after any logged exception.
    ''' </summary>
    Private Function SetDefaultPartProgram(ByRef MyCurAdress As Label) As Boolean
        Try
            Using OpenFileDialog As New OpenFileDialog
                With OpenFileDialog
                    ' The *.PRG filter is listed first, so it is the default; the catch-all second
                    ' entry lets other files be picked. Both display names come from the language
                    ' table.
                    .Filter = Languege.SpeichernLadenMenu(3) + " (*.prg)|*.PRG|" + Languege.SpeichernLadenMenu(9) + "|*.*"
                    ' A placeholder or empty label starts the dialog in APPAdresse with no file
                    ' preselected. Otherwise it opens in the folder of the current path with that
                    ' file preselected, e.g. a label reading X\A.prg opens in folder X with A.prg
                    ' filled in.
                    Select Case MyCurAdress.Text
                        Case "...", ""
                            .InitialDirectory = APPAdresse
                            .FileName = Nothing
                        Case Else
                            .InitialDirectory = IO.Path.GetDirectoryName(MyCurAdress.Text)
                            .FileName = MyCurAdress.Text
                    End Select
                    .Multiselect = False

                    ' The settings form is hidden while the modal file dialog is open and shown
                    ' again before the result is examined.
                    Me.Hide()
                    Dim Result As DialogResult = .ShowDialog
                    Me.Show()

                    If Result = Windows.Forms.DialogResult.OK Then
                        MyCurAdress.Text = .FileName
                        Return True
                    Else
                        MyCurAdress.Text = MyCurAdress.Text
                    End If
                End With
            End Using
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Normalises the box to a positive number when focus leaves it. Val reads only the leading
    ''' numeric part, so "12s" becomes 12, while "0", "-3" or "abc" all become 1.
    ''' </summary>
    Private Sub TbxWaitTimeOnStartPCDMIS_LostFocus(sender As Object, e As EventArgs) Handles tbxWaitTimeOnStartPCDMIS.LostFocus
        Try
            With DirectCast(sender, TextBox)
                .Text = IIf(Val(.Text) > 0, Val(.Text), 1)
            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' This and the following Click handlers each tie one add-on grid's Enabled to its checkbox.
    ''' Unlike the start-program boxes above, they write nothing to APPSetting.
    ''' </summary>
    Private Sub ChkUseAddOnBeforeProgramStart_Click(sender As Object, e As EventArgs) Handles chkUseAddOnBeforeProgramStart.Click
        Try
            dgvUseAddOnBeforeProgramStart.Enabled = chkUseAddOnBeforeProgramStart.Checked
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    Private Sub ChkUseAddOnAfterCreatingFileForSettingsByPalletRun_Click(sender As Object, e As EventArgs) Handles chkUseAddOnAfterCreatingFileForSettingsByPalletRun.Click
        Try
            dgvUseAddOnAfterCreatingFileForSettingsByPalletRun.Enabled = chkUseAddOnAfterCreatingFileForSettingsByPalletRun.Checked
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    Private Sub ChkUseAddOnBeforeProgramClose_Click(sender As Object, e As EventArgs) Handles chkUseAddOnBeforeProgramClose.Click
        Try
            dgvUseAddOnBeforeProgramClose.Enabled = chkUseAddOnBeforeProgramClose.Checked
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    Private Sub ChkUseAddOnIfProgramClosed_Click(sender As Object, e As EventArgs) Handles chkUseAddOnIfProgramClosed.Click
        Try
            dgvUseAddOnIfProgramClosed.Enabled = chkUseAddOnIfProgramClosed.Checked
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    Private Sub ChkUseAddOnAfterReceivedDataFromBarCodeReader_Click(sender As Object, e As EventArgs) Handles chkUseAddOnAfterReceivedDataFromBarCodeReader.Click
        Try
            dgvUseAddOnAfterReceivedDataFromBarCodeReader.Enabled = chkUseAddOnAfterReceivedDataFromBarCodeReader.Checked
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    Private Sub ChkUseAddOnAfterReceivedDataFromBarCodeReaderForTheTextBox_Click(sender As Object, e As EventArgs) Handles chkUseAddOnAfterReceivedDataFromBarCodeReaderForTheTextBox.Click
        Try
            dgvUseAddOnAfterReceivedDataFromBarCodeReaderForTheTextBox.Enabled = chkUseAddOnAfterReceivedDataFromBarCodeReaderForTheTextBox.Checked
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    Private Sub ChkUseAddOnStartOfOperatorInterface_Click(sender As Object, e As EventArgs) Handles chkUseAddOnStartOfOperatorInterface.Click
        Try
            dgvUseAddOnStartOfOperatorInterface.Enabled = chkUseAddOnStartOfOperatorInterface.Checked
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    Private Sub ChkUseAddOnAfterPartProgramWasOpen_Click(sender As Object, e As EventArgs) Handles chkUseAddOnAfterPartProgramWasOpen.Click
        Try
            dgvUseAddOnAfterPartProgramWasOpen.Enabled = chkUseAddOnAfterPartProgramWasOpen.Checked
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    Private Sub ChkUseAddOnAfterClosingOfPictureForm_Click(sender As Object, e As EventArgs) Handles ChkUseAddOnAfterClosingOfPictureForm.Click
        Try
            DgvUseAddOnAfterClosingOfPictureForm.Enabled = ChkUseAddOnAfterClosingOfPictureForm.Checked
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

#Region "Einstellungen Liste"
    ''' <summary>
    ''' On arriving at the page whose TabIndex is 4, every grid directly inside GrpUseAddOns loses
    ''' its selection. The test uses the page's TabIndex property, not its position in the tab
    ''' collection.
    ''' </summary>
    Private Sub RegisterKarten_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tabsEinstellungen.SelectedIndexChanged
        Try
            If tabsEinstellungen.SelectedTab.TabIndex = 4 Then
                For Each MyUsedDgvs As DataGridView In GrpUseAddOns.Controls.OfType(Of DataGridView)
                    MyUsedDgvs.ClearSelection()
                Next
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Runs for the taskmenu items built in UseAddOns_MouseDown. It tells the items apart by
    ''' comparing sender.ToString, the item text, with language entries 85, 86 and 87, so these
    ''' texts must differ from each other.
    ''' </summary>
    Private Sub ContextMenuAddOnsDGVs_Click(sender As Object, e As EventArgs)
        Try
            Select Case sender.ToString
                Case Languege.Einstellungen(85)
                    ' Appends an empty row and numbers its header with the new count, e.g. a grid
                    ' of 3 rows gets a fourth row headed "4".
                    MyDGV.Rows.Add()
                    MyDGV.Rows.Item(MyDGV.Rows.Count - 1).HeaderCell.Value = MyDGV.Rows.Count.ToString
                Case Languege.Einstellungen(86)
                    ' After removing the row, headers are renumbered 1..n so numbering stays
                    ' gap-free, e.g. deleting the second of four rows leaves headers 1, 2, 3.
                    MyDGV.Rows.RemoveAt(SelectedRow)
                    For tmpZähler As Integer = 0 To MyDGV.Rows.Count - 1
                        MyDGV.Rows.Item(tmpZähler).HeaderCell.Value = (tmpZähler + 1).ToString
                    Next
                Case Languege.Einstellungen(87)
                    ' Editing starts only when the cell captured at mouse-down lies in column 0
                    ' and the grid is not in programmatic edit mode. ReadOnly is cleared first
                    ' because UseAddOns_CellMouseMove sets it to True over filled cells, and
                    ' BeginEdit(True) selects the cell's text.
                    If point.X = 0 And MyDGV.EditMode <> DataGridViewEditMode.EditProgrammatically Then
                        MyDGV.ReadOnly = False
                        MyDGV.BeginEdit(True)
                    End If
            End Select
            ' Resets the shared state after every menu action so a later click cannot act on an
            ' old grid or row; -1 marks no row.
            SelectedRow = -1
            MyDGV = Nothing
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

#Region "DataGridView Zellen Edit"

    ''' <summary>
    ''' Shared by all nine add-on grids. Any button records the grid and clears the selection in the
    ''' other grids. A right click on a cell additionally selects that row's first cell, stores its
    ''' index and rebuilds taskmenu before showing it at the cursor.
    ''' </summary>
    Private Sub UseAddOns_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles dgvUseAddOnBeforeProgramStart.MouseDown, dgvUseAddOnIfProgramClosed.MouseDown, dgvUseAddOnBeforeProgramClose.MouseDown, dgvUseAddOnAfterReceivedDataFromBarCodeReaderForTheTextBox.MouseDown, dgvUseAddOnAfterReceivedDataFromBarCodeReader.MouseDown, dgvUseAddOnAfterCreatingFileForSettingsByPalletRun.MouseDown, dgvUseAddOnAfterPartProgramWasOpen.MouseDown, dgvUseAddOnStartOfOperatorInterface.MouseDown, DgvUseAddOnAfterClosingOfPictureForm.MouseDown
        Try
            Dim info As DataGridView.HitTestInfo = Nothing
            Dim menuItem As ToolStripMenuItem
            Dim mySelectedCell As DataGridViewCell = Nothing

            MyDGV = CType(sender, DataGridView)
            ClearDgvSelection(MyDGV)

            If e.Button = MouseButtons.Right Then
                ' Items are rebuilt on every right click, each new item getting its own click and
                ' hover handlers.
                taskmenu.Items.Clear()

                info = MyDGV.HitTest(e.Location.X, e.Location.Y)
                If info.Type = DataGridViewHitTestType.Cell Then
                    MyDGV.ClearSelection()
                    ' Only column 0 is selected, since ShowAddOnsInsideOfDGV fills just that
                    ' column.
                    MyDGV.Rows(info.RowIndex).Cells(0).Selected = True
                    SelectedRow = info.RowIndex

                    menuItem = New ToolStripMenuItem(Languege.Einstellungen(85)) With {
                        .BackColor = Color.FromArgb(19, 46, 53),
                        .ForeColor = Color.White
                    }
                    AddHandler menuItem.Click, AddressOf ContextMenuAddOnsDGVs_Click
                    AddHandler menuItem.MouseEnter, AddressOf Menu_MouseEnter
                    AddHandler menuItem.MouseLeave, AddressOf Menu_MouseLeave
                    taskmenu.Items.Add(menuItem)
                    ' Delete is offered only while more than one row exists, so the menu never
                    ' removes the last row.
                    If MyDGV.Rows.Count > 1 Then
                        menuItem = New ToolStripMenuItem(Languege.Einstellungen(86)) With {
                            .BackColor = Color.FromArgb(19, 46, 53),
                            .ForeColor = Color.White
                        }
                        AddHandler menuItem.Click, AddressOf ContextMenuAddOnsDGVs_Click
                        AddHandler menuItem.MouseEnter, AddressOf Menu_MouseEnter
                        AddHandler menuItem.MouseLeave, AddressOf Menu_MouseLeave
                        taskmenu.Items.Add(menuItem)
                    End If
                    menuItem = New ToolStripMenuItem(Languege.Einstellungen(87)) With {
                        .BackColor = Color.FromArgb(19, 46, 53),
                        .ForeColor = Color.White
                    }
                    AddHandler menuItem.Click, AddressOf ContextMenuAddOnsDGVs_Click
                    AddHandler menuItem.MouseEnter, AddressOf Menu_MouseEnter
                    AddHandler menuItem.MouseLeave, AddressOf Menu_MouseLeave
                    taskmenu.Items.Add(menuItem)

                    ' CurrentCellAddress holds X as column and Y as row of the grid's current
                    ' cell. Selecting the first cell above does not move the current cell.
                    point = MyDGV.CurrentCellAddress
                    taskmenu.Show(MyDGV, e.Location)
                End If
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Visits only the grids that are direct children of GrpUseAddOns and clears every one except
    ''' the grid passed in. The passed grid keeps its own selection.
    ''' </summary>
    Private Sub ClearDgvSelection(dgv As DataGridView)
        Try
            For Each MyUsedDgvs As DataGridView In GrpUseAddOns.Controls.OfType(Of DataGridView)
                If MyUsedDgvs IsNot dgv Then
                    MyUsedDgvs.ClearSelection()
                End If
            Next
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' The hover colours go through AdjustColor, with White on enter and Black on leave. Unlike
    ''' most handlers here, these two have no Try block.
    ''' </summary>
    Private Sub Menu_MouseEnter(sender As Object, e As EventArgs)
        Dim menuItem As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        menuItem.ForeColor = AdjustColor(Color.White, Nothing, Nothing)
    End Sub

    Private Sub Menu_MouseLeave(sender As Object, e As EventArgs)
        Dim menuItem As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        menuItem.ForeColor = AdjustColor(Color.Black, Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Bound late through sender, so it relies on Option Strict being off. Moving over a cell sets
    ''' the whole grid's ReadOnly from that cell alone. An empty cell, including a new row's cell
    ''' whose Value is Nothing (equal to "" in VB), makes the grid editable. A filled cell locks it,
    ''' leaving the edit menu item as the way to change existing entries. Header positions with
    ''' index -1 are skipped.
    ''' </summary>
    Private Sub UseAddOns_CellMouseMove(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dgvUseAddOnBeforeProgramStart.CellMouseMove, dgvUseAddOnIfProgramClosed.CellMouseMove, dgvUseAddOnBeforeProgramClose.CellMouseMove, dgvUseAddOnAfterReceivedDataFromBarCodeReaderForTheTextBox.CellMouseMove, dgvUseAddOnAfterReceivedDataFromBarCodeReader.CellMouseMove, dgvUseAddOnAfterCreatingFileForSettingsByPalletRun.CellMouseMove, dgvUseAddOnAfterPartProgramWasOpen.CellMouseMove, dgvUseAddOnStartOfOperatorInterface.CellMouseMove, DgvUseAddOnAfterClosingOfPictureForm.CellMouseMove
        Try
            If e.ColumnIndex > -1 AndAlso e.RowIndex > -1 Then
                sender.ReadOnly = Not sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = ""
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' When a grid loses focus, the other grids lose their selection; the grid itself keeps its
    ''' own.
    ''' </summary>
    Private Sub UseAddOns_LostFocus(sender As Object, e As EventArgs) Handles dgvUseAddOnBeforeProgramStart.LostFocus, dgvUseAddOnIfProgramClosed.LostFocus, dgvUseAddOnBeforeProgramClose.LostFocus, dgvUseAddOnAfterReceivedDataFromBarCodeReaderForTheTextBox.LostFocus, dgvUseAddOnAfterReceivedDataFromBarCodeReader.LostFocus, dgvUseAddOnAfterCreatingFileForSettingsByPalletRun.LostFocus, dgvUseAddOnAfterPartProgramWasOpen.LostFocus, dgvUseAddOnStartOfOperatorInterface.LostFocus, DgvUseAddOnAfterClosingOfPictureForm.LostFocus
        Try
            Dim dgv As DataGridView = CType(sender, DataGridView)
            ClearDgvSelection(dgv)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Has no Handles clause, so it runs only for grids it is attached to with AddHandler.
    ''' </summary>
    Private Sub DGVAddOn_Leave(sender As Object, e As EventArgs)
        Try
            Dim dgv As DataGridView = CType(sender, DataGridView)
            ClearDgvSelection(dgv)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Clears the grid and adds one row per non-empty segment of the pipe-separated string, with
    ''' the text in column 0 and a 1-based row header. For example "A||B|" gives two rows, A headed
    ''' 1 and B headed 2. Declared without As, so it returns Object holding True on success or False
    ''' after a logged exception.
    ''' </summary>
    Private Function ShowAddOnsInsideOfDGV(MyDataGridView As DataGridView, AddOnsString As String, UseAddOn As Boolean)
        Try
            With MyDataGridView
                .Rows.Clear()
                .BackgroundColor = BackColor
                Dim tmpRegex() As String = Split(AddOnsString, "|")

                For tmpZähler As Integer = 0 To tmpRegex.Length - 1
                    ' Doubled or trailing pipes produce empty segments, which this test skips.
                    If tmpRegex(tmpZähler) <> "" And Not IsNothing(tmpRegex(tmpZähler)) Then
                        .Rows.Add()
                        .Rows.Item(.Rows.Count - 1).HeaderCell.Value = .Rows.Count.ToString
                        .Rows.Item(.Rows.Count - 1).Cells(0).Value = tmpRegex(tmpZähler)
                    End If
                Next
                ' Enabled follows the stored Use flag here, because setting the checkboxes in code
                ' does not raise their Click handlers. The selection is cleared last so no row
                ' appears highlighted after loading.
                .Enabled = UseAddOn
                .Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                .ClearSelection()
            End With
            Return True
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Public loader that copies APPSetting.UseAddOns into the page: first the nine checkboxes,
    ''' then the nine grids with their lists and enabled state. The grid helpers' results are
    ''' ignored, so one grid that fails is logged and the rest still load. The function then returns
    ''' True.
    ''' </summary>
    Public Function SetAllAddOnsSettings() As Boolean
        Try
            With APPSetting.UseAddOns
                'Add-On One
                chkUseAddOnStartOfOperatorInterface.Checked = .UseAddOnStartOfOperatorInterface.Use
                'Add-On Two
                chkUseAddOnBeforeProgramStart.Checked = .UseAddOnBeforeProgramStart.Use
                'Add-On Three
                chkUseAddOnBeforeProgramClose.Checked = .UseAddOnBeforeProgramClose.Use
                'Add-On Four
                chkUseAddOnIfProgramClosed.Checked = .UseAddOnIfProgramClosed.Use
                'Add-On Five
                chkUseAddOnAfterReceivedDataFromBarCodeReader.Checked = .UseAddOnAfterReceivedDataFromBarCodeReader.Use
                'Add-On Six
                chkUseAddOnAfterReceivedDataFromBarCodeReaderForTheTextBox.Checked = .UseAddOnAfterReceivedDataFromBarCodeReaderForTextBox.Use
                'Add-On Seven
                chkUseAddOnAfterCreatingFileForSettingsByPalletRun.Checked = .UseAddOnAfterCreatingFileForSettingsByPalletRun.Use
                'Add-On Eight
                chkUseAddOnAfterPartProgramWasOpen.Checked = .UseAddOnAfterPartProgramWasOpen.Use
                'Add-On Nine
                ChkUseAddOnAfterClosingOfPictureForm.Checked = .UseAddOnAfterClosingOfPictureForm.Use

                ' Each call passes the same add-on entry's list and Use flag, so the grid matches
                ' the checkbox set above it.
                ShowAddOnsInsideOfDGV(dgvUseAddOnStartOfOperatorInterface, .UseAddOnStartOfOperatorInterface.ListOfUsedMethod, .UseAddOnStartOfOperatorInterface.Use)
                ShowAddOnsInsideOfDGV(dgvUseAddOnBeforeProgramStart, .UseAddOnBeforeProgramStart.ListOfUsedMethod, .UseAddOnBeforeProgramStart.Use)
                ShowAddOnsInsideOfDGV(dgvUseAddOnBeforeProgramClose, .UseAddOnBeforeProgramClose.ListOfUsedMethod, .UseAddOnBeforeProgramClose.Use)
                ShowAddOnsInsideOfDGV(dgvUseAddOnIfProgramClosed, .UseAddOnIfProgramClosed.ListOfUsedMethod, .UseAddOnIfProgramClosed.Use)
                ShowAddOnsInsideOfDGV(dgvUseAddOnAfterReceivedDataFromBarCodeReader, .UseAddOnAfterReceivedDataFromBarCodeReader.ListOfUsedMethod, .UseAddOnAfterReceivedDataFromBarCodeReader.Use)
                ShowAddOnsInsideOfDGV(dgvUseAddOnAfterReceivedDataFromBarCodeReaderForTheTextBox, .UseAddOnAfterReceivedDataFromBarCodeReaderForTextBox.ListOfUsedMethod, .UseAddOnAfterReceivedDataFromBarCodeReaderForTextBox.Use)
                ShowAddOnsInsideOfDGV(dgvUseAddOnAfterCreatingFileForSettingsByPalletRun, .UseAddOnAfterCreatingFileForSettingsByPalletRun.ListOfUsedMethod, .UseAddOnAfterCreatingFileForSettingsByPalletRun.Use)
                ShowAddOnsInsideOfDGV(dgvUseAddOnAfterPartProgramWasOpen, .UseAddOnAfterPartProgramWasOpen.ListOfUsedMethod, .UseAddOnAfterPartProgramWasOpen.Use)
                ShowAddOnsInsideOfDGV(DgvUseAddOnAfterClosingOfPictureForm, .UseAddOnAfterClosingOfPictureForm.ListOfUsedMethod, .UseAddOnAfterClosingOfPictureForm.Use)
            End With

            Return True
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
        Return False
    End Function


#End Region

    ''' <summary>
    ''' Picks the barcode file with a SaveFileDialog, which also accepts a file name that does not
    ''' exist yet. The dialog starts from the folder and name in APPSetting.BarcodeFileForReading.
    ''' An OK result is written only to lblBarcodeStartFile; the setting is not changed here.
    ''' </summary>
    Private Sub ButSetFile_Click(sender As Object, e As EventArgs) Handles butSetFile.Click
        Try
            Dim SaveFileDialog As New SaveFileDialog
            With SaveFileDialog
                .Filter = Languege.SpeichernLadenMenu(6) + " (*.*)|*.*|" + Languege.SpeichernLadenMenu(9) + "|*.*"
                .InitialDirectory = IO.Path.GetDirectoryName(APPSetting.BarcodeFileForReading)
                .FileName = IO.Path.GetFileName(APPSetting.BarcodeFileForReading)
                ' As with the part-program dialog, the form stays hidden while the dialog is open
                ' and reappears before the result is checked.
                Me.Hide()
                Dim Result As DialogResult = .ShowDialog
                Me.Show()

                If Result = Windows.Forms.DialogResult.OK Then
                    lblBarcodeStartFile.Text = .FileName
                End If
            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

End Class
