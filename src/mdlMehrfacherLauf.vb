' Manages the grids on the main form that describe multi-run jobs and lists of lists. It names
' their columns, fills the job grid from selected program files, a folder, a saved run file (.QMA)
' or an import file (.PLF), and loads and saves the list-of-lists grid. Each job grid keeps one
' blank row at its end: loaders grow RowCount and write into the row just above the new blank one,
' and GridEmpty resets the grid to that single row before a reload. During a run, three methods
' read the row at AktuellerLauf, and a row's fore color doubles as its skip flag
' (FarbeNichtMessen). Almost every method catches its own exceptions and passes the stack trace to
' DebugdateiSchreibenUndSchliessen.
Imports System.IO

Module mdlMehrfacherLauf

    ''' <summary>
    ''' Scratch state shared by several methods in this module: Z is a row counter, iLaenge is a
    ''' segment count, curZeile is the last path or file line handled, SPP and SAD are a file name
    ''' and its folder, and arrGesplittet holds the latest split result. Any method may overwrite
    ''' these, so a value here must not be relied on across calls.
    ''' </summary>
    Private Z As Integer
    Private iLaenge As Integer
    Private curZeile As String
    Private SPP As String
    Private SAD As String
    Private arrGesplittet As Array

    ''' <summary>
    ''' Fore color picked for each row while SchaltflaecheListenListeLaden reads the settings file;
    ''' nothing else in this module uses it.
    ''' </summary>
    Private TextFarbe As Drawing.Color

    ''' <summary>
    ''' Sets up the list-of-lists grid. Columns are named by position, and all later code in this
    ''' module refers to them by these names. Row 0 gets the start picture at a width of 200, and
    ''' its height comes from the multi-run picture size.
    ''' </summary>
    Public Sub GridMessauftragListeFormatierung()
        Try
            With FrmHaupt.dgvMessauftragListen

                .Columns(0).Name = "Nummer_Liste"
                .Columns(1).Name = "Grafik_Liste"
                .Columns(2).Name = "Liste_Liste"
                .Columns(3).Name = "Pfad_Liste"
                .Columns(4).Name = "BildPfad_Liste"
                .Columns(5).Name = "Barcode_Liste"

                .Columns("Nummer_Liste").Resizable = DataGridViewTriState.False
                .Columns("Grafik_Liste").Resizable = DataGridViewTriState.True
                .Columns("Liste_Liste").Resizable = DataGridViewTriState.False
                .Columns("Pfad_Liste").Resizable = DataGridViewTriState.False
                .Columns("BildPfad_Liste").Resizable = DataGridViewTriState.False
                .Columns("Barcode_Liste").Resizable = DataGridViewTriState.False

                'Icon (files) einfügen
                Dim imageCell As DataGridViewImageCell = CType(.Item("Grafik_Liste", 0), DataGridViewImageCell)

                imageCell.Value = PicResizeByWidth(APPAdresse & "Start.jpg", 200)
                .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing

                .Rows(0).Height = PictureSize.Mehrfachlauf.Hoehe

                .AllowUserToDeleteRows = False
            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub
    ''' <summary>
    ''' Same setup as GridMessauftragListeFormatierung, but for the pallet-run grid. Column 2 is
    ''' named Programm_Liste here instead of Liste_Liste, so code shared by both grids has to pick
    ''' the column name based on which grid it is working on.
    ''' </summary>
    Public Sub PalettenlaufProgrammeListeFormatierung()
        Try
            With FrmHaupt.dgvMessauftragListenPalettenlauf

                .Columns(0).Name = "Nummer_Liste"
                .Columns(1).Name = "Grafik_Liste"
                .Columns(2).Name = "Programm_Liste"
                .Columns(3).Name = "Pfad_Liste"
                .Columns(4).Name = "BildPfad_Liste"
                .Columns(5).Name = "Barcode_Liste"

                .Columns("Nummer_Liste").Resizable = DataGridViewTriState.False
                .Columns("Grafik_Liste").Resizable = DataGridViewTriState.True
                .Columns("Programm_Liste").Resizable = DataGridViewTriState.False
                .Columns("Pfad_Liste").Resizable = DataGridViewTriState.False
                .Columns("BildPfad_Liste").Resizable = DataGridViewTriState.False
                .Columns("Barcode_Liste").Resizable = DataGridViewTriState.False

                'Icon (files) einfügen
                Dim imageCell As DataGridViewImageCell = CType(.Item("Grafik_Liste", 0), DataGridViewImageCell)

                imageCell.Value = PicResizeByWidth(APPAdresse & "Start.jpg", 200)
                .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing

                ' Row height comes from the pallet-run picture size, not the multi-run size used
                ' for the list grid.
                .Rows(0).Height = PictureSize.Palettenlauf.Hoehe

                .AllowUserToDeleteRows = False
            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Names the five columns of the multi-run job grid: number, program file name, folder, comment
    ''' and release. The folder column is expected to end with a backslash so that folder &amp;
    ''' program gives a full path (see AktuellesProgrammLesen).
    ''' </summary>
    Public Sub GridMessauftragFormatierung()
        Try
            With FrmHaupt.dgvMessauftragMehrfachlauf
                .Columns(0).Name = "Nummer_Mehrfach"
                .Columns(1).Name = "Programm_Mehrfach"
                .Columns(2).Name = "Pfad_Mehrfach"
                .Columns(3).Name = "Kommentar_Mehrfach"
                .Columns(4).Name = "Freigabe_Mehrfach"

                .Columns("Nummer_Mehrfach").Resizable = DataGridViewTriState.False
                .Columns("Programm_Mehrfach").Resizable = DataGridViewTriState.False
                .Columns("Pfad_Mehrfach").Resizable = DataGridViewTriState.False
                .Columns("Kommentar_Mehrfach").Resizable = DataGridViewTriState.False
                .Columns("Freigabe_Mehrfach").Resizable = DataGridViewTriState.False

                .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Adds one or more program files (.PRG) picked in a multi-select dialog to the end of the job
    ''' grid. The first selected file is held back and appended after all the others. Example with
    ''' the grid holding only its blank row and A, B, C selected: B becomes row 0 with number 1, C
    ''' becomes row 1 with number 2, and A becomes row 2 with number 3. If the dialog is cancelled,
    ''' FileNames is empty, curZeile stays empty and the grid is left unchanged.
    ''' </summary>
    Public Sub PPHinzufuegen()
        Try
            Dim SammlungDateiNamen As Array
            Dim Anzahl As Integer
            Dim ersterSPPName As String
            Dim ersterSADName As String

            With FrmHaupt.MessauftragEinrichten
                ' The .PRG filter comes first, and an all-files filter is offered second.
                .Filter = Languege.SpeichernLadenMenu(3) & "  (*.PRG)|*.PRG|" & Languege.SpeichernLadenMenu(9) & "|*.*"
                .FileName = ""
                .InitialDirectory = PfadPPStarten
                .Multiselect = True
                .ShowDialog()
                SammlungDateiNamen = .FileNames
            End With

            ' Anzahl is 0 when the dialog was cancelled, so the loop below does not run.
            Anzahl = SammlungDateiNamen.Length

            ersterSPPName = ""
            ersterSADName = ""
            curZeile = ""

            With FrmHaupt.dgvMessauftragMehrfachlauf
                For i As Integer = 0 To Anzahl - 1
                    curZeile = SammlungDateiNamen(i)

                    ' The last backslash-separated segment is the file name (SPP). Cutting that
                    ' many characters off the end leaves the folder including its trailing
                    ' backslash (SAD). Example: C:\P\X.PRG gives SPP X.PRG and SAD C:\P\.
                    arrGesplittet = Split(curZeile, "\")
                    iLaenge = arrGesplittet.Length

                    'Neue Zeile erzeugen
                    If curZeile = "" Then
                    Else
                        FrmHaupt.but_MessungStarten.Enabled = True

                        SPP = arrGesplittet(iLaenge - 1)
                        SAD = Left(curZeile, Len(curZeile) - Len(SPP))

                        ' Z is the row count before growing. After RowCount += 1, row Z-1 is the
                        ' old blank row, which is now filled, and the new blank row stays last.
                        ' Row numbers continue from the row above, and 1 is used when the grid had
                        ' only its blank row.
                        Z = .RowCount
                        If i = 0 Then
                            ersterSPPName = SPP
                            ersterSADName = SAD
                        Else
                            .RowCount += 1
                            If .RowCount = 2 Then
                                .Rows(Z - 1).Cells("Nummer_Mehrfach").Value = 1
                            Else
                                .Rows(Z - 1).Cells("Nummer_Mehrfach").Value = .Rows(Z - 2).Cells("Nummer_Mehrfach").Value + 1
                            End If

                            .Rows(Z - 1).Cells("Programm_Mehrfach").Value = SPP
                            .Rows(Z - 1).Cells("Pfad_Mehrfach").Value = SAD
                        End If
                    End If
                Next i

                'erstes Programm einrichten
                If curZeile = "" Then
                Else
                    SPP = ersterSPPName
                    SAD = ersterSADName

                    ' Appends the held-back first file with the same numbering rule as inside the
                    ' loop.
                    Z = .RowCount
                    .RowCount += 1
                    If .RowCount = 2 Then
                        .Rows(Z - 1).Cells("Nummer_Mehrfach").Value = 1
                    Else
                        .Rows(Z - 1).Cells("Nummer_Mehrfach").Value = .Rows(Z - 2).Cells("Nummer_Mehrfach").Value + 1
                    End If

                    .Rows(Z - 1).Cells("Programm_Mehrfach").Value = SPP
                    .Rows(Z - 1).Cells("Pfad_Mehrfach").Value = SAD

                    '************************************************************
                    'letzte Pfadangabe sichern
                    Dim arrGesplittetB As Array
                    ' The folder of the last selected file becomes the start folder for the next
                    ' time this dialog opens.
                    arrGesplittetB = Split(curZeile, "\")
                    PfadPPStarten = Left(curZeile, Len(curZeile) - Len(arrGesplittetB(arrGesplittetB.Length - 1)))

                    'Listen löschen
                    APPSetting.GeladeneListe.Mehrfachlauf.Messauftrag = Nothing

                    FrmHaupt.HauptleisteAnzeige()

                    FrmHaupt.PPAuswahl.Enabled = True
                    .Enabled = True

                    'braucht die liste des darstellbaren Ausschnitts
                    .FirstDisplayedScrollingRowIndex = .RowCount - 1
                End If
            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Asks for a saved run file (.QMA) and loads it. If the dialog is cancelled, FileName is empty
    ''' and AblaufDateiOeffnen returns without touching the grid.
    ''' </summary>
    Public Sub DefiniertenAblaufOeffnen()
        Try
            With FrmHaupt.MessauftragEinrichten
                .InitialDirectory = Listenpfad

                .Filter = Languege.SpeichernLadenMenu(1) & " (*.QMA)|*.QMA|" & Languege.SpeichernLadenMenu(9) & "|*.*"
                .FileName = ""
                .Multiselect = False
                .ShowDialog()
                curZeile = .FileName
            End With

            AblaufDateiOeffnen(curZeile)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub
    ''' <summary>
    ''' Replaces the job grid with the content of a run file. Each line is separated by semicolons.
    ''' A line starting with pic sets the group picture. Any other line holds
    ''' number;program;folder;flag and may add a fifth field with a comment. Flag 0 colors the row
    ''' as not measured and flag 1 as measured; other values leave the default color. Example:
    ''' 3;X.PRG;C:\P\;0;note gives row 2 with program X.PRG, a not-measured color and the comment
    ''' note. The path is copied to curListe because the parameter is reused for each line read.
    ''' </summary>
    Public Sub AblaufDateiOeffnen(ByVal curZeile As String)
        Try
            Dim curListe As String = curZeile

            If curZeile = "" Then
                Exit Sub
            Else
                ' GridEmpty leaves exactly one blank row and disables the grid and the start
                ' button. The start button is switched on again right away because a file is being
                ' loaded.
                GridEmpty()
                FrmHaupt.but_MessungStarten.Enabled = True

                With FrmHaupt.dgvMessauftragMehrfachlauf
                    Dim strTextZeile As String
                    Dim Varianten As String
                    ' This local Z hides the module field and starts at 0. After each RowCount +=
                    ' 1, row Z-1 is the former blank row.
                    Dim Z As Integer

                    ' Layout is suspended while many rows are added and resumed after the file has
                    ' been closed.
                    .SuspendLayout()
                    Dim FD As Integer
                    ' FreeFile provides an unused file number. The Finally block closes it even
                    ' when a line cannot be parsed.
                    FD = FreeFile()
                    FileOpen(FD, curZeile, OpenMode.Input)
                    Try

                    Do While Not EOF(FD)
                        curZeile = LineInput(FD)
                        strTextZeile = Split(curZeile, ";")(0)

                        If strTextZeile = "pic" Then
                            ' An empty picture field is ignored. A path to a file that does not
                            ' exist clears BildGruppe, so later code sees no group picture.
                            If Split(curZeile, ";")(1) = "" Then
                            Else

                                BildGruppe = Split(curZeile, ";")(1)
                                If File.Exists(BildGruppe) Then
                                    FrmHaupt.Pic_Gruppe.Image = Image.FromFile(BildGruppe)
                                Else
                                    BildGruppe = ""
                                End If
                            End If

                            ' Picture lines do not create a row, so both Z and the grid stay
                            ' unchanged.
                            GoTo NaechsteZeileImDokument
                        End If

                        Z += 1

                        arrGesplittet = Split(curZeile, ";")
                        .RowCount += 1

                        .Rows(Z - 1).Cells("Nummer_Mehrfach").Value = arrGesplittet(0)
                        .Rows(Z - 1).Cells("Programm_Mehrfach").Value = arrGesplittet(1)
                        .Rows(Z - 1).Cells("Pfad_Mehrfach").Value = arrGesplittet(2)

                        Varianten = arrGesplittet(3)
                        ' Varianten is a string, and Visual Basic converts it for the comparison
                        ' with the numeric cases.
                        Select Case Varianten
                            Case 0
                                .Rows(Z - 1).DefaultCellStyle.ForeColor = APPSetting.FarbeNichtMessen
                            Case 1
                                .Rows(Z - 1).DefaultCellStyle.ForeColor = APPSetting.FarbeMessen
                        End Select

                        'Kommentar laden
                        If arrGesplittet.Length = 5 Then
                            .Rows(Z - 1).Cells("Kommentar_Mehrfach").Value = arrGesplittet(4)
                        End If
NaechsteZeileImDokument:
                    Loop

                    .Columns("Nummer_Mehrfach").Width = .Columns("Nummer_Mehrfach").Width + 1

                    Finally
                    FileClose(FD)
                    End Try

                    '*************************************************************

                    .Enabled = True
                    .ResumeLayout()

                    ' Stores the original file path rather than curZeile, which at this point
                    ' holds the last line read.
                    APPSetting.GeladeneListe.Mehrfachlauf.Messauftrag = curListe

                    FrmHaupt.HauptleisteAnzeige()
                End With

            End If

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Resets the job grid to a single blank row. Row 0's cells are cleared first because RowCount
    ''' = 1 keeps that row and its old values. The grid and the start button are disabled, and the
    ''' group picture is removed.
    ''' </summary>
    Public Sub GridEmpty()
        Try
            With FrmHaupt.dgvMessauftragMehrfachlauf
                .Rows(0).Cells("Nummer_Mehrfach").Value = ""
                .Rows(0).Cells("Programm_Mehrfach").Value = ""
                .Rows(0).Cells("Pfad_Mehrfach").Value = ""
                .Rows(0).Cells("Kommentar_Mehrfach").Value = ""
                .Rows(0).Cells("Freigabe_Mehrfach").Value = ""

                .RowCount = 1

                .Enabled = False
            End With

            FrmHaupt.but_MessungStarten.Enabled = False

            FrmHaupt.Pic_Gruppe.Image = Nothing
            BildGruppe = ""
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the job grid with every program file found directly in a folder the user picks.
    ''' Subfolders are not searched.
    ''' </summary>
    Public Sub ProgrammeAusOrdnerLaden()
        Try
            Dim objFolder As New Engine.OpenFolderDialog
            Dim Ergebnis As DialogResult

            Dim FolderName As String
            Dim FileName As String

            With objFolder
                Ergebnis = .ShowDialog()

                If Ergebnis = System.Windows.Forms.DialogResult.OK Then
                    GridEmpty()
                    Dim objOrdner As New DirectoryInfo(objFolder.SelectedPath)

                    For Each strDirectory As FileInfo In objOrdner.GetFiles
                        ' Only the exact extensions .prg and .PRG match. A mixed-case extension
                        ' such as .Prg is skipped.
                        If strDirectory.Extension = ".prg" Or
                            strDirectory.Extension = ".PRG" Then

                            curZeile = strDirectory.FullName

                            'Teile Aufsplitten
                            Dim Markierung As Integer
                            ' Splitting at the last backslash gives the file name after it and the
                            ' folder up to and including it, for example C:\P\ and X.PRG.
                            Markierung = InStrRev(curZeile, "\")

                            FileName = Right(curZeile, Len(curZeile) - Markierung)
                            FolderName = Left(curZeile, Markierung)

                            'richen schreiben
                            With FrmHaupt.dgvMessauftragMehrfachlauf
                                ' After growing, row RowCount-2 is the former blank row. Its
                                ' number is RowCount-1, so the first file found gets row 0 and
                                ' number 1.
                                .RowCount += 1
                                FrmHaupt.dgvMessauftragMehrfachlauf.Rows(FrmHaupt.dgvMessauftragMehrfachlauf.RowCount - 2).Cells("Nummer_Mehrfach").Value = FrmHaupt.dgvMessauftragMehrfachlauf.RowCount - 1
                                FrmHaupt.dgvMessauftragMehrfachlauf.Rows(FrmHaupt.dgvMessauftragMehrfachlauf.RowCount - 2).Cells("Programm_Mehrfach").Value = FileName
                                FrmHaupt.dgvMessauftragMehrfachlauf.Rows(FrmHaupt.dgvMessauftragMehrfachlauf.RowCount - 2).Cells("Pfad_Mehrfach").Value = FolderName
                            End With
                        End If
                    Next

                    FrmHaupt.dgvMessauftragMehrfachlauf.Enabled = True

                    ' A row count of 1 means only the blank row is left, so no program was found
                    ' and the start button stays off.
                    If FrmHaupt.dgvMessauftragMehrfachlauf.RowCount = 1 Then
                        InfoKeineProgrammeImVerzeichnis()
                        FrmHaupt.but_MessungStarten.Enabled = False
                    Else
                        'Start freigeben
                        FrmHaupt.but_MessungStarten.Enabled = True
                    End If

                    'Listen löschen
                    APPSetting.GeladeneListe.Mehrfachlauf.Messauftrag = Nothing

                    FrmHaupt.HauptleisteAnzeige()
                End If
            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Handles a click in the job grid. e is late-bound and must provide RowIndex and ColumnIndex.
    ''' A click in the release column switches the row's fore color between FarbeNichtMessen and
    ''' FarbeMessen, which turns measuring that row off or on. Only the comment column becomes
    ''' editable. Rows without a program, such as the trailing blank row, make the whole grid
    ''' read-only. Any exception is ignored here.
    ''' </summary>
    Public Sub MessauftragEintragFormatieren(e As Object)
        Try

            With FrmHaupt.dgvMessauftragMehrfachlauf
                If Not .Rows(e.RowIndex).Cells("Programm_Mehrfach").Value = "" Then
                    Select Case .Columns.Item(e.ColumnIndex).Name
                        Case "Freigabe_Mehrfach"
                            ' Any color other than FarbeNichtMessen, including FarbeFrei or a
                            ' result color, counts as enabled, so the click turns it into
                            ' FarbeNichtMessen.
                            Select Case .Rows(e.RowIndex).DefaultCellStyle.ForeColor
                                Case APPSetting.FarbeNichtMessen
                                    .Rows(e.RowIndex).DefaultCellStyle.ForeColor = APPSetting.FarbeMessen
                                Case Else
                                    .Rows(e.RowIndex).DefaultCellStyle.ForeColor = APPSetting.FarbeNichtMessen
                            End Select
                        Case "Kommentar_Mehrfach"
                            .ReadOnly = False
                        Case Else
                            .ReadOnly = True
                    End Select

                Else
                    .ReadOnly = True
                End If
            End With

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Renumbers the job grid from 1 upward. The loop stops at RowCount-2 so that the trailing
    ''' blank row stays without a number.
    ''' </summary>
    Public Sub GridNummerieren()
        Try
            With FrmHaupt.dgvMessauftragMehrfachlauf
REM Spalte Nummerieren         "Nummer_Mehrfach")
                For I = 0 To .RowCount - 2
                    .Rows(I).Cells("Nummer_Mehrfach").Value = I + 1
                Next

            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Colors the job grid to show the run state. When no job is running, every row gets the base
    ''' background again, the view scrolls to the top, and rows that are not locked get FarbeFrei
    ''' text. While a job runs, the row at AktuellerLauf-1, which has just finished, gets a result
    ''' background, and the row at AktuellerLauf gets FarbeInMessung. Rows whose text color is
    ''' FarbeNichtMessen are left alone in every branch, which keeps skipped rows visible.
    ''' </summary>
    Public Sub LaufStatusFarbeEinschalten()
        Try
            'REM Statusfarbe Einschalten

            With FrmHaupt.dgvMessauftragMehrfachlauf
                Select Case AktuellerLauf
                    Case Nothing
                        .DefaultCellStyle.BackColor = Drawing.Color.FromArgb(31, 56, 63)
                    Case Is = 0
                        .DefaultCellStyle.BackColor = Drawing.Color.FromArgb(31, 56, 63)
                    Case Else

                End Select

                .Refresh()

                Select Case MessauftragLaeuft
                    Case False

                        For i = 0 To .RowCount - 2
                            .Rows(i).DefaultCellStyle.BackColor = Drawing.Color.FromArgb(31, 56, 63)
                            ' Scrolling is set again for every row, with the same result each
                            ' time: the first row is shown.
                            .FirstDisplayedScrollingRowIndex = 0

                            ' damit Gesperrte Zeile auf gesperrt bleibt
                            If .Rows(i).DefaultCellStyle.ForeColor <> APPSetting.FarbeNichtMessen Then
                                .Rows(i).DefaultCellStyle.ForeColor = APPSetting.FarbeFrei
                            End If
                        Next

                    Case True
                        ' Row AktuellerLauf-1 only exists from the second run on. When
                        ' AktuellerLauf is 0 there is no finished row to color.
                        If AktuellerLauf > 0 Then
                            If .Rows(AktuellerLauf - 1).DefaultCellStyle.ForeColor <> APPSetting.FarbeNichtMessen Then
                                ' If no warning limit is set, the result is only pass or fail: any
                                ' out-of-tolerance feature makes it NIO. Example:
                                ' AnzahlDerOOTMerkmale = 2 gives FarbeGemessen_NIO.
                                If String.IsNullOrEmpty(APPSetting.WarnGrenze) Then
                                    Select Case AnzahlDerOOTMerkmale > 0
                                        Case True
                                            .Rows(AktuellerLauf - 1).DefaultCellStyle.BackColor = APPSetting.FarbeGemessen_NIO
                                        Case False
                                            .Rows(AktuellerLauf - 1).DefaultCellStyle.BackColor = APPSetting.FarbeGemessen_IO
                                    End Select

                                Else
                                    ' With a warning limit, ResultColorIndex 1, 2 or 3 selects
                                    ' pass, critical or fail. Any other value leaves the
                                    ' background unchanged.
                                    Select Case APPSetting.ResultColorIndex
                                        Case 1
                                            .Rows(AktuellerLauf - 1).DefaultCellStyle.BackColor = APPSetting.FarbeGemessen_IO
                                        Case 2
                                            .Rows(AktuellerLauf - 1).DefaultCellStyle.BackColor = APPSetting.FarbeGemessen_Crit
                                        Case 3
                                            .Rows(AktuellerLauf - 1).DefaultCellStyle.BackColor = APPSetting.FarbeGemessen_NIO
                                    End Select
                                End If
                                ' The text color is derived from the new background by
                                ' AdjustColor. The row then no longer has FarbeNichtMessen text,
                                ' and the idle branch later resets it to FarbeFrei.
                                .Rows(AktuellerLauf - 1).DefaultCellStyle.ForeColor = AdjustColor(.Rows(AktuellerLauf - 1).DefaultCellStyle.BackColor, Nothing, Nothing)
                            End If

                            .Refresh()
                        End If

                        If AktuellerLauf > -1 Then
                            ' Example: with 3 programs RowCount is 4, so AktuellerLauf may be at
                            ' most 2. A higher value points to the blank row or beyond it and is
                            ' skipped.
                            If .RowCount - 2 < AktuellerLauf Then
                            Else
                                ' damit Gesperrte Zeile auf gesperrt bleibt
                                If .Rows(AktuellerLauf).DefaultCellStyle.ForeColor <> APPSetting.FarbeNichtMessen Then
                                    .Rows(AktuellerLauf).DefaultCellStyle.BackColor = APPSetting.FarbeInMessung
                                    .Rows(AktuellerLauf).DefaultCellStyle.ForeColor = AdjustColor(.Rows(AktuellerLauf).DefaultCellStyle.BackColor, Nothing, Nothing)
                                End If
                            End If
                        End If

                End Select

                .Refresh()

            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub


    ''' <summary>
    ''' Imports a program list (.PLF) that has one full program path per line. Each line that is not
    ''' empty becomes a numbered row, split into file name and folder with trailing backslash.
    ''' Example: C:\P\X.PRG gives X.PRG and C:\P\. The folder of the chosen import file is
    ''' remembered for the next dialog. The imported grid is not tied to any saved run file.
    ''' </summary>
    Public Sub MessauftragImportieren()
        Try
            Dim Pfad As Array

            With FrmHaupt.MessauftragEinrichten
                .InitialDirectory = PfadImportGUIMehrlauf

                .Filter = Languege.SpeichernLadenMenu(1) & " (*.PLF)|*.plf|" & Languege.SpeichernLadenMenu(9) & "|*.*"
                .FileName = ""
                .Multiselect = False
            End With

            FrmHaupt.MessauftragEinrichten.ShowDialog()

            curZeile = FrmHaupt.MessauftragEinrichten.FileName

            If curZeile = "" Then
                Exit Sub
            Else
                'Pfad wichern
                Pfad = Split(curZeile, "\")
                PfadImportGUIMehrlauf = Left(curZeile, Len(curZeile) - Len(Pfad(Pfad.Length - 1)))

                GridEmpty()
                FrmHaupt.but_MessungStarten.Enabled = True

                Dim FD As Integer
                ' This local iLaenge hides the module field of the same name.
                Dim iLaenge As Integer
                Dim Nummer As Integer

                FD = FreeFile()
                FileOpen(FD, curZeile, OpenMode.Input)

                Do While Not EOF(FD)
                    curZeile = LineInput(FD)

                    If curZeile = "" Then
                    Else
                        ' Nummer counts only lines that are not empty. Row Nummer-1 is the former
                        ' blank row after the grid has grown.
                        Nummer = Nummer + 1
                        arrGesplittet = Split(curZeile, "\")
                        iLaenge = arrGesplittet.Length
                        FrmHaupt.dgvMessauftragMehrfachlauf.RowCount += 1
                        FrmHaupt.dgvMessauftragMehrfachlauf.Rows(Nummer - 1).Cells("Nummer_Mehrfach").Value = Nummer
                        FrmHaupt.dgvMessauftragMehrfachlauf.Rows(Nummer - 1).Cells("Programm_Mehrfach").Value = arrGesplittet(iLaenge - 1)
                        FrmHaupt.dgvMessauftragMehrfachlauf.Rows(Nummer - 1).Cells("Pfad_Mehrfach").Value = Left(curZeile, Len(curZeile) - Len(arrGesplittet(iLaenge - 1)))
                    End If
                Loop

                FileClose(FD)

                FrmHaupt.dgvMessauftragMehrfachlauf.Enabled = True
                APPSetting.GeladeneListe.Mehrfachlauf.Messauftrag = Nothing
                FrmHaupt.HauptleisteAnzeige()
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Prepares the row at AktuellerLauf for the run. Folder and file name are joined into
    ''' ProgrammVerzeichnis and ProgrammQuelle, which relies on the folder cell ending with a
    ''' backslash. A row with FarbeNichtMessen text sets WirdGemessen to False, and every other
    ''' color sets it to True.
    ''' </summary>
    Public Sub AktuellesProgrammLesen()
        Try
            With FrmHaupt.dgvMessauftragMehrfachlauf
                ProgrammVerzeichnis = .Rows(AktuellerLauf).Cells("Pfad_Mehrfach").Value & .Rows(AktuellerLauf).Cells("Programm_Mehrfach").Value
                APPSetting.ProgrammQuelle = ProgrammVerzeichnis

                If .Rows(AktuellerLauf).DefaultCellStyle.ForeColor = APPSetting.FarbeNichtMessen Then
                    APPSetting.WirdGemessen = False
                Else
                    APPSetting.WirdGemessen = True
                End If
            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the run number and the row comment into the loaded part program. It walks the program
    ''' commands, starting at 1, until each enabled variable has been written once. A done flag
    ''' starts as True when its setting is off, so that variable counts as already handled and is
    ''' never written. When both settings are off, the loop stops after the first command.
    ''' </summary>
    Public Sub VariableInsProgrammSchreiben()
        Try
            Dim Paramter As String = ""
            Dim Befehl As String = ""

            'Beendet Wenn alle Parameter geschrieben wurden
            Dim VariableCurRunImPPAktuallisieren As Boolean
            Dim VariableCurCommentImPPAktuallisieren As Boolean

            If APPSetting.VariableCurRunImPPAktuallisieren = True Then
                VariableCurRunImPPAktuallisieren = False
            Else
                VariableCurRunImPPAktuallisieren = True
            End If

            If APPSetting.KommentarVariableAktuallisieren = True Then
                VariableCurCommentImPPAktuallisieren = False
            Else
                VariableCurCommentImPPAktuallisieren = True
            End If

            ' PCD.Cmds and PCD.Cmd are shared fields. Each step stores the current command there
            ' before it is read.
            PCD.Cmds = PCD.Part.Commands
            For nCount As Integer = 1 To PCD.Cmds.Count
                PCD.Cmd = PCD.Cmds.Item(nCount)

                If PCD.Cmd.IsFlowControl Then
                    ' Only flow-control commands are checked, and the variable name is the
                    ' left-hand side of their expression.
                    Paramter = PCD.Cmd.FlowControlCommand.GetLeftSideOfExpression

                    Select Case Paramter
                        Case "CURRUN"
                            If VariableCurRunImPPAktuallisieren = False Then

                                ' The run number is AktuellerLauf plus one. Example: the third
                                ' row, index 2, writes 3.
                                Befehl = (AktuellerLauf + 1).ToString

                                DoIt(Paramter, Befehl)
                                VariableCurRunImPPAktuallisieren = True
                            End If
                        Case "CURCOMMENT"
                            If VariableCurCommentImPPAktuallisieren = False Then
                                ' The comment is put in double quotes so that it is passed as a
                                ' string literal. An empty comment cell gives "".
                                Befehl = """" & FrmHaupt.dgvMessauftragMehrfachlauf.Rows(AktuellerLauf).Cells("Kommentar_Mehrfach").Value & """"
                                DoIt(Paramter, Befehl)
                                VariableCurCommentImPPAktuallisieren = True
                            End If


                    End Select
                End If

                ' After both variables are written, the rest of the commands is not searched, so
                ' only the first occurrence of each is updated.
                If VariableCurRunImPPAktuallisieren = True And VariableCurCommentImPPAktuallisieren = True Then Exit For
            Next

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Inserts an empty entry before row AktuelleZeile of the list-of-lists grid. All rows, the
    ''' blank one included, are copied into the ListeListe, ListePfadListe and ListeBildListe
    ''' arrays, with an empty slot at the insert position. The grid is then rebuilt from these
    ''' arrays. Example: rows L0, L1 and a blank row with AktuelleZeile = 1 become L0, empty, L1 and
    ''' a blank row. Only the list name, path and picture path are copied, and the number column is
    ''' not rewritten.
    ''' </summary>
    Public Sub ZeileListenListelaufHinzufügen(AktuelleZeile)
        Try
            Dim EintragX As Integer = 0
            With FrmHaupt.dgvMessauftragListen
                For i = 0 To .RowCount - 1
                    ' The arrays grow one slot at a time while the previous entries are kept.
                    ' EintragX runs one ahead of i once the empty entry has been inserted.
                    ReDim Preserve ListeListe(EintragX)
                    ReDim Preserve ListePfadListe(EintragX)
                    ReDim Preserve ListeBildListe(EintragX)

                    If i = AktuelleZeile Then
                        ListeListe(EintragX) = ""
                        ListePfadListe(EintragX) = ""
                        ListeBildListe(EintragX) = ""

                        EintragX += 1

                        ReDim Preserve ListeListe(EintragX)
                        ReDim Preserve ListePfadListe(EintragX)
                        ReDim Preserve ListeBildListe(EintragX)
                    End If
                    ListeListe(EintragX) = .Rows(i).Cells("Liste_Liste").Value
                    ListePfadListe(EintragX) = .Rows(i).Cells("Pfad_Liste").Value
                    ListeBildListe(EintragX) = .Rows(i).Cells("BildPfad_Liste").Value

                    EintragX += 1
                Next
                ' The grid is cleared down to one row and then grows one row per entry, so row i
                ' is always inside the grid when it is written.
                .RowCount = 1

                'Array auslesen ausblenden und die alte zählweise herstellen
                For i = 0 To EintragX - 1
                    .RowCount += 1
                    .Rows(i).Cells("Liste_Liste").Value = ListeListe(i)
                    .Rows(i).Cells("Pfad_Liste").Value = ListePfadListe(i)
                    .Rows(i).Cells("BildPfad_Liste").Value = ListeBildListe(i)

                    ' Rows with an existing picture file get a thumbnail 200 pixels wide. All
                    ' other rows get the start picture so that every row keeps the same picture
                    ' cell.
                    If File.Exists(ListeBildListe(i)) Then
                        Dim picAbteilungIcon As DataGridViewImageCell = CType(.Item("Grafik_Liste", i), DataGridViewImageCell)
                        picAbteilungIcon.Value = PicResizeByWidth(ListeBildListe(i).ToString, 200)

                        .Rows(i).Cells("BildPfad_Liste").Value = ListeBildListe(i)
                    Else
                        'Start Icon eintragen damit sich nix verschiebt
                        .Rows(i).Cells("Grafik_Liste").Value = Image.FromFile(APPAdresse & "Start.jpg")
                    End If
                Next

                ' The rebuild left one extra blank row at the end. Removing it makes the grid one
                ' row longer than before the insert.
                .RowCount -= 1
            End With

            ' The arrays are only scratch space for this insert, so they are shrunk back to a
            ' single element.
            ReDim ListeListe(0)
            ReDim ListePfadListe(0)
            ReDim ListeBildListe(0)

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Sends a mouse click in either list grid on to the handler for the clicked column. The grid
    ''' is found by the sender's Name, because both grids share these handlers. Each grid is
    ''' writable only while the handler runs. A barcode click marks the grid as changed before the
    ''' barcode form has even been used.
    ''' </summary>
    Public Sub ListeEintragEinrichten(ByRef e As DataGridViewCellMouseEventArgs, ByRef sender As Object)
        Try
            Select Case sender.name
                Case "dgvMessauftragListen"
                    With FrmHaupt.dgvMessauftragListen
                        .ReadOnly = False
                        Select Case .Columns(e.ColumnIndex).Name
                            Case "Grafik_Liste"
                                BildEinrichten(e, sender)
                            Case "Liste_Liste"
                                ListeEinrichten(e, sender)
                            Case "Barcode_Liste"
                                BarCodeEinrichten(e, sender)
                                GeladeneListeListeGeaendert = True
                        End Select
                        .ReadOnly = True
                    End With
                Case "dgvMessauftragListenPalettenlauf"
                    With FrmHaupt.dgvMessauftragListenPalettenlauf
                        .ReadOnly = False
                        Select Case .Columns(e.ColumnIndex).Name
                            Case "Grafik_Liste"
                                BildEinrichten(e, sender)
                            Case "Programm_Liste"
                                ListeEinrichten(e, sender)
                            Case "Barcode_Liste"
                                BarCodeEinrichten(e, sender)
                                GeladenePalettenlaufProgrammListeGeaendert = True
                        End Select
                        .ReadOnly = True
                    End With
            End Select
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the barcode form for the clicked row, but only if a list or program has already been
    ''' set up in that row. The row index is passed through BarcodeZeile. The form is shown without
    ''' blocking, so this method returns before a barcode has been entered.
    ''' </summary>
    Private Sub BarCodeEinrichten(ByRef e As DataGridViewCellMouseEventArgs, ByRef sender As Object)
        Try
            Select Case sender.name
                Case "dgvMessauftragListen"
                    With FrmHaupt.dgvMessauftragListen
                        'Abfrage ob ne Messung angwählt wurde
                        If .Rows(e.RowIndex).Cells("Liste_Liste").Value = "" Then
                            InfoNochKeinProgrammEingerichtet()
                            Exit Sub
                        Else
                            BarcodeZeile = e.RowIndex
                            frmBarCodeEinrichten.Show()
                        End If
                    End With
                Case "dgvMessauftragListenPalettenlauf"
                    With FrmHaupt.dgvMessauftragListenPalettenlauf
                        'Abfrage ob ne Messung angwählt wurde
                        If .Rows(e.RowIndex).Cells("Programm_Liste").Value = "" Then
                            InfoNochKeinProgrammEingerichtet()
                            Exit Sub
                        Else
                            BarcodeZeile = e.RowIndex
                            frmBarCodeEinrichten.Show()
                        End If
                    End With
            End Select
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Lets the user pick a run file (.QMA) for the list grid or a program file (.PRG) for the
    ''' pallet grid and writes it into the clicked row. If the clicked row is the last one, a new
    ''' blank row is added first. The row gets its number (row index + 1), the file name, the folder
    ''' and the start picture, and is colored FarbeFrei. If the dialog is cancelled, nothing
    ''' changes.
    ''' </summary>
    Private Sub ListeEinrichten(ByRef e As DataGridViewCellMouseEventArgs, ByRef sender As Object)
        Try
            With FrmHaupt.MessauftragEinrichten
                .RestoreDirectory = True

                Select Case sender.name
                    Case "dgvMessauftragListen"
                        .Filter = Languege.SpeichernLadenMenu(2) & " (*.qma)|*.QMA|" & Languege.SpeichernLadenMenu(9) & "|*.*"
                    Case "dgvMessauftragListenPalettenlauf"
                        .Filter = Languege.SpeichernLadenMenu(3) & " (*.prg)|*.PRG|" & Languege.SpeichernLadenMenu(9) & "|*.*"
                End Select

                .FileName = ""
                .InitialDirectory = Listenpfad
                .Multiselect = False
            End With
            FrmHaupt.MessauftragEinrichten.ShowDialog()

            Dim PicName As String = ""
            Dim Listenname As String = ""

            curZeile = FrmHaupt.MessauftragEinrichten.FileName

            If curZeile = "" Then
            Else
                Select Case sender.name
                    Case "dgvMessauftragListen"
                        'bild name aus der Datei lesen
                        FileOpen(11, curZeile, OpenMode.Input)
                        Try
                        Do While Not EOF(11)
                            Listenname = LineInput(11)
                            If Split(Listenname, ";")(0).ToLower = "pic" Then
                                PicName = Split(Listenname, ";")(1)
                            End If
                        Loop
                        Finally
                        FileClose(11)
                        End Try

                        arrGesplittet = Split(curZeile, "\")
                        Dim iLaenge As Integer = arrGesplittet.Length
                        ' PfadLength is the length of the file name, so cutting it off the full
                        ' path leaves the folder with its trailing backslash.
                        Dim PfadLength As Integer = Len(arrGesplittet(iLaenge - 1))

                        With FrmHaupt.dgvMessauftragListen
                            If e.RowIndex + 1 = .RowCount Then
                                .RowCount += 1
                            End If
                            .Rows(e.RowIndex).Cells("Nummer_Liste").Value = e.RowIndex + 1
                            .Rows(e.RowIndex).Cells("Liste_Liste").Value = arrGesplittet(iLaenge - 1)
                            .Rows(e.RowIndex).Cells("Pfad_Liste").Value = Left(curZeile, Len(curZeile) - PfadLength)
                            .Rows(e.RowIndex).Cells("Grafik_Liste").Value = Image.FromFile(APPAdresse & "Start.jpg")
                            .Rows(e.RowIndex).DefaultCellStyle.ForeColor = APPSetting.FarbeFrei

                            ' Constructing the Bitmap only checks that the file loads as an image,
                            ' and the object is disposed at once. If the file cannot be loaded,
                            ' the constructor throws, the outer Catch logs the error, and the row
                            ' keeps the start picture.
                            If File.Exists(PicName) Then
                                'Eine Bitmap von einem Icon File erstellen
                                Dim curdDropd As Bitmap = New Bitmap(PicName)
                                curdDropd.Dispose()


                                'Ermitteln der Dateigröße
                                Dim FI As System.IO.FileInfo
                                FI = New System.IO.FileInfo(PicName)
                                Dim fileSize As String = FI.Length \ 1024

                                Dim picAbteilungIcon As DataGridViewImageCell = CType(.Item("Grafik_Liste", e.RowIndex), DataGridViewImageCell)
                                picAbteilungIcon.Value = PicResizeByWidth(PicName.ToString, 200)
                            Else
                                .Rows(e.RowIndex).Cells("BildPfad_Liste").Value = ""
                            End If
                        End With

                        GeladeneListeListeGeaendert = True
                    Case "dgvMessauftragListenPalettenlauf"
                        With FrmHaupt.dgvMessauftragListenPalettenlauf
                            If e.RowIndex + 1 = .RowCount Then
                                .RowCount += 1
                            End If

                            .Rows(e.RowIndex).Cells("Nummer_Liste").Value = e.RowIndex + 1

                            arrGesplittet = Split(curZeile, "\")
                            Dim iLaenge As Integer = arrGesplittet.Length
                            Dim PPName As String = arrGesplittet(arrGesplittet.Length - 1)
                            .Rows(e.RowIndex).Cells("Programm_Liste").Value = PPName

                            ' The folder is the text before the first occurrence of the file name.
                            ' Example: D:\P\A.PRG with name A.PRG gives D:\P\.
                            .Rows(e.RowIndex).Cells("Pfad_Liste").Value = Split(curZeile, PPName)(0)

                            .Rows(e.RowIndex).Cells("Grafik_Liste").Value = Image.FromFile(APPAdresse & "Start.jpg")
                            .Rows(e.RowIndex).DefaultCellStyle.ForeColor = APPSetting.FarbeFrei

                            ' PicName is only read from run files, so for program files it stays
                            ' as it was set above.
                            If File.Exists(PicName) Then
                                'Eine Bitmap von einem Icon File erstellen
                                Dim curdDropd As Bitmap = New Bitmap(PicName)
                                curdDropd.Dispose()

                                'Ermitteln der Dateigröße
                                Dim FI As System.IO.FileInfo
                                FI = New System.IO.FileInfo(PicName)
                                Dim fileSize As String = FI.Length \ 1024

                                Dim picAbteilungIcon As DataGridViewImageCell = CType(.Item("Grafik_Liste", e.RowIndex), DataGridViewImageCell)
                                picAbteilungIcon.Value = PicResizeByWidth(PicName.ToString, 200)
                            Else
                                .Rows(e.RowIndex).Cells("BildPfad_Liste").Value = ""
                            End If
                        End With

                        GeladenePalettenlaufProgrammListeGeaendert = True

                End Select
                ' Set after any successful pick, for the caption logic elsewhere to pick up.
                ChangeFirstCaption = True
            End If

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub
    ''' <summary>
    ''' Lets the user pick a picture for a row in either list grid. This only works once the row
    ''' holds a list or program. The picture is first checked by loading it as a Bitmap; a file that
    ''' cannot be loaded throws and is logged without changing the row. The cell then shows a
    ''' thumbnail 200 pixels wide, BildPfad_Liste stores the full path, and the folder is remembered
    ''' in PfadBildEinzelllauf for the next dialog. Both grids share that remembered folder.
    ''' </summary>
    Private Sub BildEinrichten(ByRef e As DataGridViewCellMouseEventArgs, ByRef sender As Object)
        Try
            Select Case sender.Name
                Case "dgvMessauftragListen"
                    With FrmHaupt.dgvMessauftragListen
                        'Abfrage ob ne Messung angwählt wurde
                        If .Rows(e.RowIndex).Cells("Liste_Liste").Value = "" Then
                            InfoNochKeineListeEingerichtet()
                            Exit Sub
                        Else
                            Dim curDropd As Bitmap
                            Dim dlgPic As New OpenFileDialog

                            With FrmHaupt.MessauftragEinrichten
                                .InitialDirectory = PfadBildEinzelllauf
                                .RestoreDirectory = True
                                .Filter = Languege.SpeichernLadenMenu(7) & " (*.jpg, *.jpeg, *.png, *.bmp)|*.JPG;*.JPEG;*.PNG;*.BMP|" & Languege.SpeichernLadenMenu(9) & "|*.*"
                                .FileName = ""
                                .Multiselect = False
                            End With
                            FrmHaupt.MessauftragEinrichten.ShowDialog()

                            curZeile = FrmHaupt.MessauftragEinrichten.FileName

                            If curZeile = "" Then
                            Else
                                ' The grid is marked as changed before the picture is checked, so
                                ' this also happens when the checking Bitmap throws.
                                GeladeneListeListeGeaendert = True

                                'Eine Bitmap von einem Icon File erstellen
                                curDropd = New Bitmap(curZeile)
                                curDropd.Dispose()

                                Dim picAbteilungIcon As DataGridViewImageCell = CType(.Item("Grafik_Liste", e.RowIndex), DataGridViewImageCell)

                                'Ermitteln der Dateigröße
                                Dim FI As System.IO.FileInfo
                                FI = New System.IO.FileInfo(curZeile)
                                Dim fileSize As String = FI.Length \ 1024

                                picAbteilungIcon.Value = PicResizeByWidth(FrmHaupt.MessauftragEinrichten.FileName.ToString, 200)

                                ' The hidden path column also gets its header text set here.
                                .Columns("BildPfad_Liste").HeaderText = "BildPfad"
                                .Rows(e.RowIndex).Cells("BildPfad_Liste").Value = curZeile

                                'Pfade wichern
                                Dim Pfad As Array
                                Pfad = Split(curZeile, "\")
                                PfadBildEinzelllauf = Left(curZeile, Len(curZeile) - Len(Pfad(Pfad.Length - 1)))
                                ChangeFirstCaption = True
                            End If
                        End If
                    End With
                Case "dgvMessauftragListenPalettenlauf"
                    With FrmHaupt.dgvMessauftragListenPalettenlauf
                        'Abfrage ob ne Messung angwählt wurde
                        If .Rows(e.RowIndex).Cells("Programm_Liste").Value = "" Then
                            InfoNochKeineListeEingerichtet()
                            Exit Sub
                        Else

                            Dim curDropd As Bitmap
                            Dim dlgPic As New OpenFileDialog

                            With FrmHaupt.MessauftragEinrichten
                                .InitialDirectory = PfadBildEinzelllauf
                                .RestoreDirectory = True
                                .Filter = Languege.SpeichernLadenMenu(7) & " (*.jpg, *.jpeg, *.png, *.bmp)|*.JPG;*.JPEG;*.PNG;*.BMP|" & Languege.SpeichernLadenMenu(9) & "|*.*"

                                .FileName = ""
                                .Multiselect = False
                            End With
                            FrmHaupt.MessauftragEinrichten.ShowDialog()

                            curZeile = FrmHaupt.MessauftragEinrichten.FileName

                            If curZeile = "" Then
                            Else
                                GeladenePalettenlaufProgrammListeGeaendert = True

                                'Eine Bitmap von einem Icon File erstellen
                                curDropd = New Bitmap(curZeile)
                                curDropd.Dispose()

                                Dim picAbteilungIcon As DataGridViewImageCell = CType(.Item("Grafik_Liste", e.RowIndex), DataGridViewImageCell)

                                'Ermitteln der Dateigröße
                                Dim FI As System.IO.FileInfo
                                FI = New System.IO.FileInfo(curZeile)
                                Dim fileSize As String = FI.Length \ 1024

                                picAbteilungIcon.Value = PicResizeByWidth(FrmHaupt.MessauftragEinrichten.FileName.ToString, 200)

                                .Columns("BildPfad_Liste").HeaderText = "BildPfad"
                                .Rows(e.RowIndex).Cells("BildPfad_Liste").Value = curZeile

                                'Pfade wichern
                                Dim Pfad As Array
                                Pfad = Split(curZeile, "\")
                                PfadBildEinzelllauf = Left(curZeile, Len(curZeile) - Len(Pfad(Pfad.Length - 1)))
                                ChangeFirstCaption = True
                            End If
                        End If
                    End With
            End Select
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Saves the list-of-lists grid to a user-chosen .SIM file, after checking that the user may
    ''' write to the target. Each row with a list name becomes one line: name;path;barcode;picture
    ''' path;flag. The flag is 0 for FarbeFrei or black text and 1 for any other color. Example: a
    ''' row colored FarbeGesperrt writes L.QMA;C:\L\;123;C:\p.jpg;1. When the save succeeds, the
    ''' file is recorded as the loaded list.
    ''' </summary>
    Public Sub ListenListeSpeichernMehrfachlauf()
        Try
            Dim strTextZeile As String
            Dim Ergebnis As DialogResult
            Dim Messung As Integer

            With frmSpeichernMarkiert.MessauftragSpeichern
                .InitialDirectory = Listenpfad

                .RestoreDirectory = True
                .Filter = Languege.SpeichernLadenMenu(2) & " (*.SIM)|*.SIM||"
                .FileName = ""

                Ergebnis = .ShowDialog()

                If Ergebnis = System.Windows.Forms.DialogResult.OK Then
                    ' A row count of 1 means only the blank row, so there is nothing to save and
                    ' the dialog result is ignored.
                    If FrmHaupt.dgvMessauftragListen.RowCount > 1 Then
                        Dim UserZugriff As New Engine.UserAccessRights(.FileName)

                        Dim CanAccessLists As Boolean = UserZugriff.DirectoryPermissionsExist(APPSetting.FolderAlleUserEinstellungen, .FileName, "FileWrite")

                        If CanAccessLists = True Then
                            Dim FDMeman As Integer
                            FDMeman = FreeFile()
                            ' Output mode creates or overwrites the file.
                            FileOpen(FDMeman, .FileName, OpenMode.Output)

                            With FrmHaupt.dgvMessauftragListen
                                For i As Integer = 0 To .RowCount - 1
                                    Select Case .Rows(i).DefaultCellStyle.ForeColor
                                        Case APPSetting.FarbeFrei, Drawing.Color.Black
                                            Messung = 0
                                        Case Else
                                            Messung = 1
                                    End Select
                                    strTextZeile = .Rows(i).Cells("Liste_Liste").Value & ";" & .Rows(i).Cells("Pfad_Liste").Value & ";" & .Rows(i).Cells("Barcode_Liste").Value & ";" & .Rows(i).Cells("BildPfad_Liste").Value & ";" & Messung
                                    ' Rows without a list name, including the trailing blank row,
                                    ' are skipped, so the file holds only lines that can be used.
                                    If Not (.Rows(i).Cells("Liste_Liste").Value = "") Then
                                        PrintLine(FDMeman, strTextZeile)
                                    End If
                                Next
                            End With

                            FileClose(FDMeman)

                            'Mehrfachlauf mitteilen das er seine Liste als Informationsquelle nutzen darf
                            APPSetting.GeladeneListe.Mehrfachlauf.Liste = .FileName

                            FrmHaupt.HauptleisteAnzeige()
                        End If
                    End If
                End If
            End With

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the list-of-lists grid from ListenListe.ini. The folder is the per-user settings
    ''' folder or the shared settings folder, depending on APPEinstellungenPfadWaehlbar. It reads
    ''' the same five-field format that SchaltflaecheListenListeSpeichern writes. If the file does
    ''' not exist, the grid is left as it was.
    ''' </summary>
    Public Sub SchaltflaecheListenListeLaden()
        Try
            FrmHaupt.dgvMessauftragListen.Columns("Grafik_Liste").Width = PictureSize.Mehrfachlauf.Breite
            FrmHaupt.dgvMessauftragListen.Rows(0).Height = PictureSize.Mehrfachlauf.Hoehe

            Dim strTextZeile As String
            Dim FD_MeMa As Integer

            Dim Messung As Integer
            Dim ListeName As String = ""

            Select Case APPSetting.APPEinstellungenPfadWaehlbar
                Case False
                    ListeName = APPSetting.FolderAlleUserEinstellungen & "ListenListe.ini"
                Case True
                    ListeName = APPSetting.FolderAlleEinstellungen & "ListenListe.ini"
            End Select


            If System.IO.File.Exists(ListeName) Then
                FD_MeMa = FreeFile()
                FileOpen(FD_MeMa, ListeName, OpenMode.Input)

                ' The grid starts from its single blank row. Each line adds a row and fills the
                ' former blank row (selRow), so number RowCount-1 equals selRow+1.
                FrmHaupt.dgvMessauftragListen.RowCount = 1

                Do While Not EOF(FD_MeMa)
                    strTextZeile = LineInput(FD_MeMa)

                    Messung = 0

                    With FrmHaupt.dgvMessauftragListen
                        Dim selRow As Integer = .RowCount - 1
                        .RowCount += 1

                        .Rows(selRow).Cells("Nummer_Liste").Value = .RowCount - 1
                        ' Fields 0, 1 and 3 are always read, so every line needs at least four
                        ' fields. A shorter line throws and ends the load.
                        .Rows(selRow).Cells("Liste_Liste").Value = Split(strTextZeile, ";")(0)
                        .Rows(selRow).Cells("Pfad_Liste").Value = Split(strTextZeile, ";")(1)
                        .Rows(selRow).Cells("BildPfad_Liste").Value = Split(strTextZeile, ";")(3)

                        ' The barcode and the lock flag are only taken from lines with exactly
                        ' five fields. Flag 1 gives FarbeGesperrt, and every other value or
                        ' missing flag gives FarbeFrei.
                        If Split(strTextZeile, ";").Length = 5 Then .Rows(selRow).Cells("Barcode_Liste").Value = Split(strTextZeile, ";")(2)

                        If Split(strTextZeile, ";").Length = 5 Then
                            Messung = CInt(Split(strTextZeile, ";")(4))
                            If Messung = 1 Then
                                TextFarbe = APPSetting.FarbeGesperrt
                            Else
                                TextFarbe = APPSetting.FarbeFrei
                            End If
                        Else
                            TextFarbe = APPSetting.FarbeFrei
                        End If

                        .Rows(selRow).DefaultCellStyle.ForeColor = TextFarbe

                        ' An existing picture file gives a 200-pixel-wide thumbnail. Otherwise the
                        ' start picture fills the cell so that all rows look alike.
                        If File.Exists(Split(strTextZeile, ";")(3)) Then
                            Dim picAbteilungIcon As DataGridViewImageCell = CType(.Item("Grafik_Liste", selRow), DataGridViewImageCell)
                            picAbteilungIcon.Value = PicResizeByWidth(Split(strTextZeile, ";")(3).ToString, 200)

                            .Rows(selRow).Cells("BildPfad_Liste").Value = Split(strTextZeile, ";")(3)
                        Else
                            .Rows(selRow).Cells("Grafik_Liste").Value = Image.FromFile(APPAdresse & "Start.jpg")
                        End If
                    End With
                Loop

                FileClose(FD_MeMa)
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub


    ''' <summary>
    ''' Writes the list-of-lists grid back to ListenListe.ini, in the folder chosen by the same rule
    ''' as the loader, and overwrites the old file. The format and flag rule are the same as for the
    ''' .SIM save. Unlike that save, rows without a list name are written too.
    ''' </summary>
    Public Sub SchaltflaecheListenListeSpeichern()
        Try
            Dim strTextZeile As String
            Dim ListeName As String = ""
            Dim Messung As Integer

            Dim FD_MeMa As Integer

            Select Case APPSetting.APPEinstellungenPfadWaehlbar
                Case False
                    ListeName = APPSetting.FolderAlleUserEinstellungen & "ListenListe.ini"
                Case True
                    ListeName = APPSetting.FolderAlleEinstellungen & "ListenListe.ini"
            End Select

            FD_MeMa = FreeFile()
            FileOpen(FD_MeMa, ListeName, OpenMode.Output)

            With FrmHaupt.dgvMessauftragListen
                ' The loop stops at RowCount-2, so the trailing blank row is never written.
                For i As Integer = 0 To .RowCount - 2
                    Select Case .Rows(i).DefaultCellStyle.ForeColor
                        Case APPSetting.FarbeFrei, Drawing.Color.Black
                            Messung = 0
                        Case Else
                            Messung = 1
                    End Select
                    strTextZeile = .Rows(i).Cells("Liste_Liste").Value & ";" & .Rows(i).Cells("Pfad_Liste").Value & ";" & .Rows(i).Cells("Barcode_Liste").Value & ";" & .Rows(i).Cells("BildPfad_Liste").Value & ";" & Messung
                    If i < .RowCount - 1 Then PrintLine(FD_MeMa, strTextZeile)
                Next
            End With

            FileClose(FD_MeMa)

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

End Module
