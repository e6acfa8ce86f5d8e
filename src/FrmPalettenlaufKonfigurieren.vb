' Edits a configuration file with the extension .cfg that sits beside the active part program. The
' file lists variables and areas, each with a display text and flags, plus an image path. Loading
' and importing read a file through CfgDateiLesen into the shared globals
' PalettenDeklarierteVariablen, PalettenDeklarierteBereiche and PP_Bild, and EintraegeDarstellen
' then copies those globals into the two grids. Creating works the other way: the grids go to disk
' through WriteCfgFile and the file is read back so the globals match it. Two buttons link the
' grids to the program itself: one inserts assignment commands after command 2, and one reads
' assignment commands back, sorting names with the value 0 or 1 into the areas grid. Column names
' set by GridPalettenlaufKonfigurierenFormatieren must exist before any cell is addressed by name.
Imports System.IO
Imports Microsoft.Office.Interop
Imports Engine

Public Class FrmPalettenlaufKonfigurieren
    ''' <summary>
    ''' Columns are named before anything else because EintraegeDarstellen addresses cells by those
    ''' names. The .cfg is read only if it exists; otherwise the grids stay empty.
    ''' </summary>
    Private Sub Frm_PalettenlaufKonfigurieren_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            PCD.Part = PCD.App.ActivePartProgram
            GridPalettenlaufKonfigurierenFormatieren()
            Dim cfgfile As String
            ' ChangeExtension swaps the extension, so "D:\Progs\Teil.PRG" becomes
            ' "D:\Progs\Teil.cfg". The title below shows this path even when no such file exists.
            cfgfile = System.IO.Path.ChangeExtension(PCD.Part.FullName, ".cfg")
            If File.Exists(cfgfile) Then
                ' CfgDateiLesen must fill the globals before EintraegeDarstellen reads them into
                ' the grids.
                mdlFunktionenBerechnungen.CfgDateiLesen(cfgfile)
                EintraegeDarstellen()
                If IO.File.Exists(PP_Bild) Then
                    pic_Teil.Image = System.Drawing.Image.FromFile(PP_Bild)
                Else
                    pic_Teil.Image = Nothing
                End If
            End If
            ' Puts the form at the main form's position, clamped to 0. For example, a main form at
            ' Left -8 puts this form at Left 0.
            Me.Left = CInt(IIf(FrmHaupt.Left < 0, 0, FrmHaupt.Left))
            Me.Top = CInt(IIf(FrmHaupt.Top < 0, 0, FrmHaupt.Top))
            Me.Text = Languege.PalettenlaufKonfigurieren(1) & "      " & cfgfile
            but_DateiErstellen.Text = Languege.PalettenlaufKonfigurieren(4)
            but_DateiImportieren.Text = Languege.PalettenlaufKonfigurieren(5)
            but_DateiLoeschen.Text = Languege.PalettenlaufKonfigurieren(6)
            but_Schliessen.Text = Languege.PalettenlaufKonfigurieren(7)
            but_BildZuweisen.Text = Languege.PalettenlaufKonfigurieren(8)
            butVariablenInsProgramm.Text = Languege.PalettenlaufKonfigurieren(9)
            lblAnzahlDerZeilenDieNachVariablenDurchsuchtWerden.Text = Languege.PalettenlaufKonfigurieren(10)
            butVariablenAusProgrammLesen.Text = Languege.PalettenlaufKonfigurieren(11)
            ' Shows the current search limit used by VariableExists when commands are inserted
            ' into the program.
            tbxAnzahlDerZeilenDieNachVariablenDurchsuchtWerden.Text =
                                CStr(APPSetting.AnzahlDerZeilenDieBeimVarieblenInsProgrammSchreibenDurchsuchtWerdenObExistieren)
            Dim DataGridViewOK As Boolean = False
            mdlFunktionenBerechnungen.DoubleBuffered(grtProgrammVariable, True)
            mdlFunktionenBerechnungen.DoubleBuffered(grtProgrammBereiche, True)
            DataGridViewOK = mdlFunktionenBerechnungen.SetDataGridViewColorsFormats(grtProgrammVariable)
            DataGridViewOK = mdlFunktionenBerechnungen.SetDataGridViewColorsFormats(grtProgrammBereiche)
            Refresh()
        Catch ex As Exception
            mdlFunktionenBerechnungen.DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub
    ''' <summary>
    ''' Clears the run variables and the program count, then writes the grids to the .cfg. The file
    ''' is read back so the globals match what was written, and the form is closed, which shows
    ''' FrmHaupt again. If there is no active part program or the access check fails, nothing is
    ''' written and the form stays open.
    ''' </summary>
    Private Sub But_DateiErstellen_Click(sender As Object, e As EventArgs) Handles but_DateiErstellen.Click
        Try
            Me.UseWaitCursor = True
            ' The bounds -1, -1 give a two-dimensional array with no elements in either dimension.
            LaufvariablenPalettenlauf = New String(-1, -1) {}
            DefinierteAnzahlDerProgramme = 0
            PCD.Part = PCD.App.ActivePartProgram
            If IsNothing(PCD.Part) = False Then
                Dim cfgfile As String = System.IO.Path.ChangeExtension(PCD.Part.FullName, ".cfg")
                Dim FullAccess As UserAccessRights = New UserAccessRights(cfgfile)
                Dim ok As Boolean = FullAccess.DirectoryPermissionsExist(APPSetting.FolderAlleUserEinstellungen, cfgfile, "FileWrite")
                If ok Then
                    WriteCfgFile(cfgfile)
                    mdlFunktionenBerechnungen.CfgDateiLesen(cfgfile)
                    mdlKommentareFuerMSGBOX.InfoDateiWurdeErzeugt()
                    Me.Close()
                End If
            End If
            Me.UseWaitCursor = False
        Catch ex As Exception
            mdlFunktionenBerechnungen.DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub
    ''' <summary>
    ''' Writes the [Variablen], [Bereiche] and [Bild] sections with a StreamWriter, which replaces
    ''' any existing file. After that it adds per-row flags under "Additional values" through
    ''' IniWrite. The Using block must close the writer before IniWrite opens the same file.
    ''' </summary>
    Private Sub WriteCfgFile(sFile As String)
        Try
            Using SR As New StreamWriter(sFile)
                SR.WriteLine("[Variablen]")
                With grtProgrammVariable
                    ' RowCount - 2 stops before the last row, the grid's empty new-entry row. A
                    ' grid with 4 rows writes rows 0 to 2.
                    For i = 0 To .RowCount - 2
                        ' Rows with an empty name cell leave no line in the file.
                        If .Rows(i).Cells("Variablen").Value <> "" Then
                            Dim Kommentar = .Rows(i).Cells("TextFuerAnzeige").Value
                            ' Without a display text only the upper-cased name is written. With
                            ' one, the line is NAME=text, where the text keeps its case. For
                            ' example, "teil_nr" with "Teilnummer" gives "TEIL_NR=Teilnummer".
                            If Kommentar = "" Or Kommentar = Nothing _
                                    OrElse Kommentar = String.Empty Then
                                SR.WriteLine(.Rows(i).Cells("Variablen").Value.ToString.ToUpper)
                            Else
                                SR.WriteLine(.Rows(i).Cells("Variablen").Value.ToString.ToUpper & "=" & .Rows(i).Cells("TextFuerAnzeige").Value)
                            End If
                        End If
                    Next
                End With
                ' Same layout as the variables section, written from the areas grid.
                With grtProgrammBereiche
                    SR.WriteLine("[Bereiche]")
                    For i = 0 To .RowCount - 2
                        If .Rows(i).Cells("Bereiche").Value <> "" Then
                            Dim Kommentar2 = .Rows(i).Cells("TextFuerAnzeige").Value
                            If Kommentar2 = "" Or Kommentar2 = Nothing _
                                    OrElse Kommentar2 = String.Empty Then
                                SR.WriteLine(.Rows(i).Cells("Bereiche").Value.ToString.ToUpper)
                            Else
                                SR.WriteLine(.Rows(i).Cells("Bereiche").Value.ToString.ToUpper & "=" & .Rows(i).Cells("TextFuerAnzeige").Value)
                            End If
                        End If
                    Next
                End With
                SR.WriteLine("[Bild]")
                ' The image path is written as a single line under [Bild]; an empty path gives an
                ' empty line.
                SR.WriteLine(PP_Bild)
            End Using
            ' Keys use the grid row index, not the count of written rows. If row 1 has no name,
            ' rows 0 and 2 give keys ending in _0 and _2, so the reader must match entries by the
            ' same indices.
            Dim Wert As String = ""
            With grtProgrammVariable
                For i = 0 To .RowCount - 2
                    If .Rows(i).Cells("Variablen").Value <> "" Then
                        ' FormattedValue is the text shown in the cell, so the stored value is
                        ' what the user sees.
                        Wert = .Rows(i).Cells("VordefinierteEintraege").FormattedValue.ToString
                        Call IniWrite("Additional values", "ProgrammVariable_" & "VordefinierteEintraege" & "_" & i, Wert, sFile)
                        ' CBool turns the checkbox's formatted value into a Boolean, and assigning
                        ' it to the String Wert stores "True" or "False".
                        Wert = CBool(.Rows(i).Cells("EintraegeNullen").FormattedValue)
                        Call IniWrite("Additional values", "ProgrammVariable_" & "EintraegeNullen" & "_" & i, Wert, sFile)
                        Wert = CBool(.Rows(i).Cells("AlleGleich").FormattedValue)
                        Call IniWrite("Additional values", "ProgrammVariable_" & "AlleGleich" & "_" & i, Wert, sFile)
                    End If
                Next
            End With
            ' Only the zeroing flag is stored for areas, because that grid has no
            ' predefined-entries or all-equal columns.
            With grtProgrammBereiche
                For i = 0 To .RowCount - 2
                    If .Rows(i).Cells("Bereiche").Value <> "" Then
                        Wert = CBool(.Rows(i).Cells("EintraegeNullen").FormattedValue)
                        Call IniWrite("Additional values", "ProgrammBereiche_" & "EintraegeNullen" & "_" & i, Wert, sFile)
                    End If
                Next
            End With
        Catch ex As Exception
            mdlFunktionenBerechnungen.DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub
    ''' <summary>
    ''' Shows the content of any chosen .cfg in the grids but does not copy the file beside the part
    ''' program. It is written there only when the create button is used.
    ''' </summary>
    Private Sub But_DateiImportieren_Click(sender As Object, e As EventArgs) Handles but_DateiImportieren.Click
        Try
            With FrmHaupt.MessauftragEinrichten
                .InitialDirectory = PfadPalettenlaufStarten
                .Filter = Languege.SpeichernLadenMenu(8) & " (*.cfg)|*.cfg*|" & Languege.SpeichernLadenMenu(9) & "|*.*"
                ' FileName is cleared before the dialog opens, so a cancelled dialog leaves "" and
                ' the handler exits.
                .FileName = ""
                .Multiselect = False
            End With
            FrmHaupt.MessauftragEinrichten.ShowDialog()
            Dim cfgfile As String = FrmHaupt.MessauftragEinrichten.FileName
            If cfgfile = "" Then
                Exit Sub
            End If
            ' The grids are reset first because EintraegeDarstellen sets RowCount only for
            ' non-empty arrays. Without this, rows from the previous file would remain when the
            ' new file has no entries of a kind.
            grtProgrammVariable.RowCount = 1
            grtProgrammVariable.Rows(0).Cells("Variablen").Value = ""
            grtProgrammBereiche.RowCount = 1
            grtProgrammBereiche.Rows(0).Cells("Bereiche").Value = ""
            pic_Teil.Image = Nothing
            Call mdlFunktionenBerechnungen.CfgDateiLesen(cfgfile)
            EintraegeDarstellen()
        Catch ex As Exception
            mdlFunktionenBerechnungen.DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub
    ''' <summary>
    ''' Gives the grid columns the fixed names that every other method uses, mapped by index (0 to 4
    ''' for variables, 0 to 2 for areas). It also sets the localized headers. The all-equal column
    ''' (index 4) is hidden while the main form's tab index is 0 or 1.
    ''' </summary>
    Public Sub GridPalettenlaufKonfigurierenFormatieren()
        Try
            With grtProgrammVariable
                .Columns.Item(0).Name = "Variablen"
                .Columns.Item(1).Name = "VordefinierteEintraege"
                .Columns.Item(2).Name = "TextFuerAnzeige"
                .Columns.Item(3).Name = "EintraegeNullen"
                .Columns.Item(4).Name = "AlleGleich"
                .Columns.Item("Variablen").HeaderText = Languege.PalettenlaufKonfigurieren(2)
                .Columns.Item("VordefinierteEintraege").HeaderText = Languege.PalettenlaufKonfigurieren(13)
                .Columns.Item("TextFuerAnzeige").HeaderText = Languege.PalettenlaufKonfigurieren(14)
                .Columns.Item("EintraegeNullen").HeaderText = Languege.PalettenlaufKonfigurieren(12)
                .Columns.Item("AlleGleich").HeaderText = Languege.PalettenlaufKonfigurieren(15)
                If FrmHaupt.RegisterKarten.SelectedIndex < 2 Then
                    .Columns.Item(4).Visible = False
                End If
            End With
            With grtProgrammBereiche
                .Columns.Item(0).Name = "Bereiche"
                .Columns.Item(1).Name = "TextFuerAnzeige"
                .Columns.Item(2).Name = "EintraegeNullen"
                ' The first two area columns each get 42% of the variable grid's width, and the
                ' last fills the rest. For example, a width of 500 gives 210 each.
                .Columns.Item("Bereiche").Width = CInt(0.42 * grtProgrammVariable.Width)
                .Columns.Item("TextFuerAnzeige").Width = CInt(0.42 * grtProgrammVariable.Width)
                .Columns(.Columns.Count - 1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                .Columns.Item("Bereiche").HeaderText = Languege.PalettenlaufKonfigurieren(3)
                .Columns.Item("TextFuerAnzeige").HeaderText = Languege.PalettenlaufKonfigurieren(14)
                .Columns.Item("EintraegeNullen").HeaderText = Languege.PalettenlaufKonfigurieren(12)
            End With
        Catch ex As Exception
            mdlFunktionenBerechnungen.DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub
    ''' <summary>
    ''' Numbers the row headers from 1 and widens the header column so the number fits with 35
    ''' pixels to spare. For example, row index 99 shows "100". Errors here are ignored so
    ''' formatting never raises.
    ''' </summary>
    Private Sub GrtProgrammVariable_CellFormatting(sender As Object,
                                                   e As DataGridViewCellFormattingEventArgs) Handles grtProgrammVariable.CellFormatting
        Try
            Dim grid As DataGridView = CType(sender, DataGridView)
            For count As Integer = 0 To grid.RowCount - 1
                For Ort As Integer = 0 To grid.ColumnCount - 1
                    ' Sets the localized tooltip on the all-equal cell of every row.
                    grid.Rows(count).Cells("AlleGleich").ToolTipText = Languege.PalettenlaufKonfigurieren(16)
                Next
            Next
            Dim strRowNumber As String = (e.RowIndex + 1).ToString
            grid.Rows(e.RowIndex).HeaderCell.Value = strRowNumber
            Dim textSize As Size = TextRenderer.MeasureText(strRowNumber, grid.Font)
            ' The header width only grows, so it never narrows again when rows are removed.
            If grid.RowHeadersWidth < textSize.Width + 35 Then
                grid.RowHeadersWidth = textSize.Width + 35
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Copies the global arrays into the grids. RowCount is set to the array length plus one, which
    ''' leaves the empty new-entry row last, as WriteCfgFile's RowCount - 2 expects. An empty array
    ''' leaves its grid untouched.
    ''' </summary>
    Private Sub EintraegeDarstellen()
        Try
            Dim ArrayLange As Integer = PalettenDeklarierteVariablen.Length
            Dim ArrayLange2 As Integer = PalettenDeklarierteBereiche.Length
            With grtProgrammVariable
                If ArrayLange <> 0 Then
                    .RowCount = ArrayLange + 1
                    For z = 0 To ArrayLange - 1
                        .Rows.Item(z).Cells.Item("Variablen").Value = PalettenDeklarierteVariablen(z).Name
                        .Rows.Item(z).Cells.Item("VordefinierteEintraege").Value = PalettenDeklarierteVariablen(z).VorauswahlString
                        .Rows.Item(z).Cells.Item("TextFuerAnzeige").Value = PalettenDeklarierteVariablen(z).Kommentar
                        .Rows.Item(z).Cells.Item("EintraegeNullen").Value = PalettenDeklarierteVariablen(z).BeimStartNullen
                        .Rows.Item(z).Cells.Item("AlleGleich").Value = PalettenDeklarierteVariablen(z).ForAll
                    Next
                End If
            End With
            ' The columns are refitted to the loaded content after each grid is filled.
            ChangeDgvWidth(grtProgrammVariable)
            With grtProgrammBereiche
                If ArrayLange2 <> 0 Then
                    .RowCount = ArrayLange2 + 1
                    For z = 0 To ArrayLange2 - 1
                        .Rows.Item(z).Cells.Item("Bereiche").Value = PalettenDeklarierteBereiche(z).Name
                        .Rows.Item(z).Cells.Item("TextFuerAnzeige").Value = PalettenDeklarierteBereiche(z).Kommentar
                        .Rows.Item(z).Cells.Item("EintraegeNullen").Value = PalettenDeklarierteBereiche(z).BeimStartNullen
                    Next
                End If
            End With
            ChangeDgvWidth(grtProgrammBereiche)
            ' An empty path clears the picture. A path to a missing file leaves whatever picture
            ' is already shown.
            If PP_Bild <> "" Then
                If File.Exists(PP_Bild) Then
                    pic_Teil.Image = System.Drawing.Image.FromFile(PP_Bild)
                End If
            Else
                pic_Teil.Image = Nothing
            End If
        Catch ex As Exception
            mdlFunktionenBerechnungen.DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub
    Private Sub But_Schliessen_Click(sender As Object, e As EventArgs) Handles but_Schliessen.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Acts only if the .cfg exists. It hides the main form's tables, empties both grids and all
    ''' related globals, then deletes the file. The info message is shown whether or not a file was
    ''' found.
    ''' </summary>
    Private Sub But_DateiLoeschen_Click(sender As Object, e As EventArgs) Handles but_DateiLoeschen.Click
        Try
            Dim PartName As String
            ' The name is saved first because the delete and the message both use it.
            PartName = PCD.Part.FullName
            If File.Exists(System.IO.Path.ChangeExtension(PCD.Part.FullName, ".cfg")) Then
                With FrmHaupt
                    .grb_BereicheTabelle.Visible = False
                    .grb_VariablenTabelle.Visible = False
                End With
                FrmHaupt.dgvMessauftragPalettenlaufBereiche.RowCount = 0
                FrmHaupt.dgvMessauftragPalettenlaufVariablenShow.RowCount = 0
                With grtProgrammVariable
                    .RowCount = 1
                    .Rows(0).Cells("Variablen").Value = ""
                    .Rows(0).Cells("VordefinierteEintraege").Value = ""
                End With
                grtProgrammBereiche.RowCount = 1
                grtProgrammBereiche.Rows(0).Cells("Bereiche").Value = ""
                pic_Teil.Image = Nothing
                FrmHaupt.pic_Teil.Image = Nothing
                ' The bound -1 gives an empty array, so .Length is 0 wherever these globals are
                ' read.
                PalettenDeklarierteBereiche = New PCDMIS_OI.mdlGlobaleVariablen.Variablen_(-1) {}
                PalettenDeklarierteVariablen = New PCDMIS_OI.mdlGlobaleVariablen.Variablen_(-1) {}
                LaufvariablenPalettenlauf = New String(-1, -1) {}
                File.Delete(System.IO.Path.ChangeExtension(PartName, ".cfg"))
            End If
            mdlKommentareFuerMSGBOX.InfoDateiWurdeGeloescht(PartName)
        Catch ex As Exception
            mdlFunktionenBerechnungen.DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub
    ''' <summary>
    ''' Stores the chosen picture path only in the global PP_Bild. It reaches the .cfg only when the
    ''' create button writes the [Bild] section. Cancelling clears both PP_Bild and the picture.
    ''' </summary>
    Private Sub But_BildZuweisen_Click(sender As Object, e As EventArgs) Handles but_BildZuweisen.Click
        Try
            Dim dateiname As String
            Dim OFD As OpenFileDialog = New OpenFileDialog
            With FrmHaupt.MessauftragEinrichten
                .InitialDirectory = PfadBildEinzelllauf
                .RestoreDirectory = True
                .Filter = Languege.SpeichernLadenMenu(7) & " (*.jpg, *.jpeg, *.png, *.bmp)|*.JPG;*.JPEG;*.PNG;*.BMP|" & Languege.SpeichernLadenMenu(9) & "|*.*"
                .FileName = ""
                .Multiselect = False
            End With
            ' The main form's shared dialog is used here, configured for image files.
            FrmHaupt.MessauftragEinrichten.ShowDialog()
            dateiname = FrmHaupt.MessauftragEinrichten.FileName
            If dateiname <> "" Then
                mdlGlobaleVariablen.PP_Bild = dateiname
                pic_Teil.Image = System.Drawing.Image.FromFile(PP_Bild)
            Else
                PP_Bild = ""
                pic_Teil.Image = Nothing
            End If
        Catch ex As Exception
            mdlFunktionenBerechnungen.DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub
    ''' <summary>
    ''' Creating and deleting need an active part program. This is checked again on every mouse move
    ''' over the form because the active program can change while the form is open.
    ''' </summary>
    Private Sub FrmPalettenlaufKonfigurieren_MouseMove(sender As Object, e As MouseEventArgs) Handles Me.MouseMove
        Try
            PCD.Part = PCD.App.ActivePartProgram
            Select Case IsNothing(PCD.Part) = False
                Case True
                    but_DateiErstellen.Enabled = True
                    but_DateiLoeschen.Enabled = True
                Case False
                    but_DateiErstellen.Enabled = False
                    but_DateiLoeschen.Enabled = False
            End Select
        Catch ex As Exception
            mdlFunktionenBerechnungen.DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub
    ''' <summary>
    ''' Searches commands from StartKommando up to the configured limit. It returns True when a
    ''' flow-control command's left-hand side equals VarID. An error is logged and gives False, so
    ''' the caller treats the name as missing.
    ''' </summary>
    Private Function VariableExists(StartKommando As Integer, VarID As String) As Boolean
        Try
            With PCD.App.ActivePartProgram
                With .Commands
                    ' A program shorter than the setting is searched to its last command; the
                    ' setting itself stays as it is for the next program.
                    Dim Suchgrenze As Integer = APPSetting.AnzahlDerZeilenDieBeimVarieblenInsProgrammSchreibenDurchsuchtWerdenObExistieren
                    ' For example, with a limit of 50 and a program of 30 commands, the scan
                    ' covers commands 2 to 30. Indices run up to Count inclusive, the same way the
                    ' read loop walks the commands.
                    If .Count < Suchgrenze Then Suchgrenze = .Count
                    Dim cmd As PCDLRN.Command
                    For i = StartKommando To Suchgrenze
                        cmd = .Item(i)
                        If cmd.IsFlowControl Then
                            If VarID = cmd.FlowControlCommand.GetLeftSideOfExpression Then
                                cmd = Nothing
                                Return True
                            End If
                        End If
                    Next
                    cmd = Nothing
                End With
            End With
        Catch ex As Exception
            mdlFunktionenBerechnungen.DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Inserts an assignment for each name that is not already assigned near the top of the
    ''' program. Areas come first, then variables, then CURRUN and CURCOMMENT. For example, areas A
    ''' and B with variable V give A=0, B=0, V="", CURRUN="" and CURCOMMENT="" after command 2.
    ''' </summary>
    Private Sub ButVariablenInsProgramm_Click(sender As Object, e As EventArgs) Handles butVariablenInsProgramm.Click
        Try
            PCD.Part = PCD.App.ActivePartProgram
            If IsNothing(PCD.Part) = True Then
                Exit Sub
            End If
            PCD.Cmds = PCD.Part.Commands
            ' Insertion starts after command 2, and each new command becomes the next insertion
            ' point, so the program keeps the grid order.
            PCD.Cmd = PCD.Cmds.Item(2)
            PCD.Cmds.InsertionPointAfter(PCD.Cmd)
            Dim PCDCmdText As String = ""
            With grtProgrammBereiche
                For z = 0 To .RowCount - 2
                    If .Rows.Item(z).Cells.Item(0).Value <> "" Then
                        If VariableExists(2, CStr(.Rows(z).Cells(0).Value)) = False Then
                            PCD.Cmd = PCD.Cmds.Add(PCDLRN.OBTYPE.ASSIGNMENT, True)
                            ' DEST_EXPR sets the assigned name and SRC_EXPR sets the value
                            ' expression.
                            PCDCmdText = PCD.Cmd.PutText(CStr(.Rows(z).Cells(0).Value), PCDLRN.ENUM_FIELD_TYPES.DEST_EXPR, 0)
                            ' Areas start at 0. Reading the program back sorts any assignment with
                            ' the value 0 or 1 into the areas grid, so these names return there.
                            PCDCmdText = PCD.Cmd.PutText(CStr(0), PCDLRN.ENUM_FIELD_TYPES.SRC_EXPR, 0)
                            PCD.Cmds.InsertionPointAfter(PCD.Cmd)
                        End If
                    End If
                Next
            End With
            With grtProgrammVariable
                For z = 0 To .RowCount - 2
                    If .Rows.Item(z).Cells.Item(0).Value <> "" Then
                        If VariableExists(2, CStr(.Rows(z).Cells(0).Value)) = False Then
                            PCD.Cmd = PCD.Cmds.Add(PCDLRN.OBTYPE.ASSIGNMENT, True)
                            PCDCmdText = PCD.Cmd.PutText(CStr(.Rows(z).Cells(0).Value), PCDLRN.ENUM_FIELD_TYPES.DEST_EXPR, 0)
                            ' The text written is two quote characters, an empty string
                            ' expression, so the variable reads back as a variable rather than an
                            ' area.
                            PCDCmdText = PCD.Cmd.PutText(CStr(""""""), PCDLRN.ENUM_FIELD_TYPES.SRC_EXPR, 0)
                            PCD.Cmds.InsertionPointAfter(PCD.Cmd)
                        End If
                    End If
                Next
            End With
            ' CURRUN and CURCOMMENT are always requested, even when both grids are empty, and get
            ' the same empty-string value as variables.
            If VariableExists(2, "CURRUN") = False Then
                PCD.Cmd = PCD.Cmds.Add(PCDLRN.OBTYPE.ASSIGNMENT, True)
                PCDCmdText = PCD.Cmd.PutText("CURRUN", PCDLRN.ENUM_FIELD_TYPES.DEST_EXPR, 0)
                PCDCmdText = PCD.Cmd.PutText("""""", PCDLRN.ENUM_FIELD_TYPES.SRC_EXPR, 0)
                PCD.Cmds.InsertionPointAfter(PCD.Cmd)
            End If
            If VariableExists(2, "CURCOMMENT") = False Then
                PCD.Cmd = PCD.Cmds.Add(PCDLRN.OBTYPE.ASSIGNMENT, True)
                PCDCmdText = PCD.Cmd.PutText("CURCOMMENT", PCDLRN.ENUM_FIELD_TYPES.DEST_EXPR, 0)
                PCDCmdText = PCD.Cmd.PutText("""""", PCDLRN.ENUM_FIELD_TYPES.SRC_EXPR, 0)
                PCD.Cmds.InsertionPointAfter(PCD.Cmd)
            End If
        Catch ex As Exception
            mdlFunktionenBerechnungen.DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub
    ''' <summary>
    ''' Keeps the search limit at 10 or more. For example, "abc" or "7" become 10, and "25.6"
    ''' becomes 26 through CInt. A number beyond the Integer range throws in CInt; it is logged and
    ''' the setting keeps its old value.
    ''' </summary>
    Private Sub TbxAnzahlDerZeilenDieNachVariablenDurchsuchtWerden_LostFocus(sender As Object, e As EventArgs) Handles tbxAnzahlDerZeilenDieNachVariablenDurchsuchtWerden.LostFocus
        Dim ok As Boolean = True
        Try
            Dim GegebenZahlIstNummerisch As Boolean = IsNumeric(tbxAnzahlDerZeilenDieNachVariablenDurchsuchtWerden.Text)
            If GegebenZahlIstNummerisch = False Then
                tbxAnzahlDerZeilenDieNachVariablenDurchsuchtWerden.Text = CStr(10)
                APPSetting.AnzahlDerZeilenDieBeimVarieblenInsProgrammSchreibenDurchsuchtWerdenObExistieren = 10
                Exit Sub
            End If

            If GegebenZahlIstNummerisch = ok Then
                Select Case CDbl(tbxAnzahlDerZeilenDieNachVariablenDurchsuchtWerden.Text) < 10
                    Case True
                        tbxAnzahlDerZeilenDieNachVariablenDurchsuchtWerden.Text = CStr(10)
                        APPSetting.AnzahlDerZeilenDieBeimVarieblenInsProgrammSchreibenDurchsuchtWerdenObExistieren = 10
                    Case False
                        APPSetting.AnzahlDerZeilenDieBeimVarieblenInsProgrammSchreibenDurchsuchtWerdenObExistieren =
                                        CInt(tbxAnzahlDerZeilenDieNachVariablenDurchsuchtWerden.Text)
                End Select
            End If
        Catch ex As Exception
            mdlFunktionenBerechnungen.DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds both grids from every assignment command in the active program. Names are sorted by
    ''' their right-hand side and listed only once.
    ''' </summary>
    Private Sub ButVariablenAusProgrammLesen_Click(sender As Object, e As EventArgs) Handles butVariablenAusProgrammLesen.Click
        Try
            Dim InhalltdesZeileb As String = Nothing
            grtProgrammBereiche.Rows.Clear()
            grtProgrammVariable.Rows.Clear()
            PCD.Part = PCD.App.ActivePartProgram
            PCD.Cmds = PCD.Part.Commands
            Dim ListOfExistingVariablesString As New List(Of String)
            Dim ListOfExistingBereicheString As New List(Of String)
            ' Commands are walked from 1 to Count, the same index range VariableExists uses.
            For i1 = 1 To PCD.Cmds.Count
                PCD.Cmd = PCD.Cmds.Item(i1)
                If PCD.Cmd.Type = PCDLRN.OBTYPE.ASSIGNMENT Then
                    InhalltdesZeileb = PCD.Cmd.FlowControlCommand.GetLeftSideOfExpression
                    ' A name already listed as a variable or as an area is not listed again.
                    If Not VariableExists(ListOfExistingVariablesString, InhalltdesZeileb) AndAlso Not VariableExists(ListOfExistingBereicheString, InhalltdesZeileb) Then
                        Dim UsedVarValue As String = PCD.Cmd.FlowControlCommand.GetRightSideOfExpression.ToString
                        ' The test compares text, so only exactly "0" or "1" counts as an area. A
                        ' value like "0.0" lands in the variables grid.
                        If UsedVarValue = CStr(0) OrElse UsedVarValue = CStr(1) Then
                            ListOfExistingBereicheString.Add(InhalltdesZeileb)
                            grtProgrammBereiche.Rows.Add()
                            ' Rows.Add puts the new row before the new-entry row, so Count - 2
                            ' addresses it. After Clear the count is 1; after Add it is 2, and
                            ' index 0 is the added row.
                            grtProgrammBereiche.Rows(grtProgrammBereiche.Rows.Count - 2).Cells(0).Value = InhalltdesZeileb
                        Else
                            ListOfExistingVariablesString.Add(InhalltdesZeileb)
                            grtProgrammVariable.Rows.Add()
                            grtProgrammVariable.Rows(grtProgrammVariable.Rows.Count - 2).Cells(0).Value = InhalltdesZeileb
                        End If

                    End If
                End If
            Next
        Catch ex As Exception
            mdlFunktionenBerechnungen.DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub
    ''' <summary>
    ''' Linear, exact-match search of the list. The first equal entry returns True, and an empty
    ''' list gives False.
    ''' </summary>
    Private Function VariableExists(ListOfVariabelsID As List(Of String), UsedValID As String)
        Try
            With ListOfVariabelsID
                For i = 0 To .Count - 1
                    If UsedValID = .Item(i) Then
                        Return True
                    End If
                Next i
            End With
        Catch ex As Exception
            mdlFunktionenBerechnungen.DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Refits the columns after an edit so they match the new text width.
    ''' </summary>
    Private Sub GrtProgrammVariable_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles grtProgrammVariable.CellEndEdit
        Dim grid As DataGridView = CType(sender, DataGridView)
        ChangeDgvWidth(grid)
    End Sub
    Private Sub GrtProgrammBereiche_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles grtProgrammBereiche.CellEndEdit
        Dim grid As DataGridView = CType(sender, DataGridView)
        ChangeDgvWidth(grid)
    End Sub
    ''' <summary>
    ''' Each column is measured once with AllCells sizing, then fixed at that width plus 20 pixels
    ''' for the first column or 3 for the others. For example, content 80 pixels wide gives 100 for
    ''' the first column.
    ''' </summary>
    Private Sub ChangeDgvWidth(dgv As DataGridView)
        Dim sWidthOld As Integer
        Try
            For b = 0 To dgv.Columns.Count - 1
                dgv.Columns(b).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                sWidthOld = dgv.Columns(b).Width
                dgv.Columns(b).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                Select Case b
                    Case 0
                        dgv.Columns(b).Width = sWidthOld + 20
                    Case Else
                        dgv.Columns(b).Width = sWidthOld + 3
                End Select
            Next
            ' The first column's fitted width becomes its minimum and it is set to Fill, so it
            ' takes up spare space without shrinking below its content.
            dgv.Columns(0).MinimumWidth = dgv.Columns(0).Width
            dgv.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Every close path, including the create and close buttons, returns to the main form through
    ''' this handler.
    ''' </summary>
    Private Sub Frm_PalettenlaufKonfigurieren_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        FrmHaupt.Show()
    End Sub
End Class
