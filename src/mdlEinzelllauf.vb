' Manages the single-run grid dgvMessauftragEinzell on the main form. Cell clicks pick a program
' file, picture or barcode for a row, and rows are loaded from and saved to semicolon-separated
' lines of the form program;path;barcode;picture path;locked flag. One loader also fills the list
' and pallet grids. An older comma-separated GUI file can be imported, and clicking a picture
' starts a measurement. A row's ForeColor carries its locked state: FarbeGesperrt is written as 1,
' while FarbeFrei or black is written as 0. Each grid keeps one trailing empty row, which is
' filled before RowCount is raised, so the loaders start again from RowCount = 1.
Option Explicit On
Option Strict Off
Imports System.IO
Imports Engine
Module mdlEinzelllauf
    ''' <summary>
    ''' Holds the file path picked in BildEinrichten or ProgrammEinrichten. The loader, import and
    ''' save methods declare their own local curZeile, which hides this field inside them.
    ''' </summary>
    Dim curZeile As String
    ''' <summary>
    ''' Path segments of the last chosen program file, split at backslashes; the last element is the
    ''' file name.
    ''' </summary>
    Dim arrGesplittet As Array
    ''' <summary>
    ''' Row text colour worked out from the locked flag before it is applied to a row. In the
    ''' command-line loader it is read inside an Invoke callback on the form's thread.
    ''' </summary>
    Dim TextFarbe As Color
    ''' <summary>
    ''' Numeric locked flag parsed from the fifth field of a loaded line; only the value 1 selects
    ''' FarbeGesperrt.
    ''' </summary>
    Dim Gesperrt As Integer
    ''' <summary>
    ''' Names the first six columns by position, so the rest of the module can reach cells by name.
    ''' It must run before any method that uses names such as Programm_Einzell or Grafik_Einzell.
    ''' Only the picture column stays resizable by the user. Row 0 gets the configured picture
    ''' height and the start image scaled to 200 pixels wide, so the grid needs at least one row
    ''' when this runs.
    ''' </summary>
    Public Sub GridMessauftragEinzellFormatierung()
        Try

            With PCDMIS_OI.FrmHaupt.dgvMessauftragEinzell
                .Columns(0).Name = "Nummer_Einzell"
                .Columns(1).Name = "Grafik_Einzell"
                .Columns(2).Name = "Programm_Einzell"
                .Columns(3).Name = "Pfad_Einzell"
                .Columns(4).Name = "Barcode_Einzell"
                .Columns(5).Name = "BildPfad_Einzell"

                ' Text and number columns are locked against user resizing because
                ' GridBreiteHoeheSetzen computes their widths from the grid width.
                .Columns("Nummer_Einzell").Resizable = DataGridViewTriState.False
                .Columns("Grafik_Einzell").Resizable = DataGridViewTriState.True
                .Columns("Programm_Einzell").Resizable = DataGridViewTriState.False
                .Columns("Pfad_Einzell").Resizable = DataGridViewTriState.False
                .Columns("Barcode_Einzell").Resizable = DataGridViewTriState.False
                .Columns("BildPfad_Einzell").Resizable = DataGridViewTriState.False

                .Rows(0).Height = PictureSize.Einzellauf.Hoehe
                .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing

                Dim NewDGVImageBoxCell As DataGridViewImageCell
                NewDGVImageBoxCell = .Item("Grafik_Einzell", 0)
                ' PicResizeByWidth returns Nothing if Start.jpg cannot be loaded, and the cell
                ' then shows no image.
                NewDGVImageBoxCell.Value = PicResizeByWidth(APPAdresse + "Start.jpg", 200)
                .AllowUserToDeleteRows = False

            End With

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub
    ''' <summary>
    ''' Dispatches a click on the single-run grid by the name of the clicked column: picture,
    ''' program or barcode setup. The grid is made writable only while the chosen handler runs and
    ''' is set read-only again afterwards. Clicks on the number, path and picture-path columns do
    ''' nothing. e is untyped and late bound under Option Strict Off, so it must expose ColumnIndex
    ''' and RowIndex.
    ''' </summary>
    Public Sub ProgrammEintragEinrichten(e)
        Try
            PCDMIS_OI.FrmHaupt.dgvMessauftragEinzell.ReadOnly = False

            Select Case PCDMIS_OI.FrmHaupt.dgvMessauftragEinzell.Columns(e.ColumnIndex).Name

                Case "Grafik_Einzell"
                    BildEinrichten(e)
                Case "Programm_Einzell"
                    ProgrammEinrichten(e)
                Case "Barcode_Einzell"
                    BarCodeEinrichten(e)
                    ' Only the barcode branch marks the list as changed here, and it does so as
                    ' soon as the form opens, whether or not a barcode is then entered. The
                    ' picture and program branches set the flag themselves only after the user
                    ' confirms a file.
                    GeladeneListeGeaendert = True


            End Select
            PCDMIS_OI.FrmHaupt.dgvMessauftragEinzell.ReadOnly = True
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub
    ''' <summary>
    ''' Loads the image file. If it is wider than NewWidth, returns a copy scaled to that width with
    ''' the height scaled by the same ratio; narrower or equal images come back at their original
    ''' size. Example: an 800x600 picture with NewWidth 200 gives a ratio of 0.25 and a height of
    ''' 150. Returns Nothing when the file cannot be read, and the caller owns the returned bitmap.
    ''' </summary>
    Public Function PicResizeByWidth(ByVal SourceImage As String, _
            ByVal NewWidth As Integer) As Bitmap
        Try
            ' A Bitmap built from a file name keeps that file open until the bitmap is disposed.
            Dim bmp As New Bitmap(SourceImage)

            ' only control bmp to be resized if its width is greater than that expected
            If bmp.Size.Width > NewWidth Then

                ' NewWidth / bmp.Width is a floating-point division stored as Decimal, so the
                ' ratio keeps its fraction: 200 / 640 = 0.3125.
                Dim WPercentageVal As Decimal = NewWidth / bmp.Width
                ' The Decimal product is converted to Integer implicitly under Option Strict Off,
                ' which rounds half to even. Example: 0.3125 * 480 = 150.
                Dim newHeight As Integer = Decimal.Multiply(WPercentageVal, bmp.Height)

                ' careful for aspect ratio
                Dim newBitmap = New Bitmap(bmp, NewWidth, newHeight)
                ' The source is disposed once the scaled copy exists, which releases its hold on
                ' the file. In the else branch the returned bitmap is the source itself and still
                ' holds the file.
                bmp.Dispose()

                Return newBitmap
            Else
                Return bmp
            End If

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Lets the user choose a picture for a row that already has a program; rows without a program
    ''' only get an info message. On OK, the 200-pixel thumbnail goes into the picture cell, the
    ''' full path goes into BildPfad_Einzell, and the file's folder becomes the start folder for the
    ''' next picture dialog. Cancel leaves the row unchanged.
    ''' </summary>
    Private Sub BildEinrichten(e)
        Try
            ' With Option Strict Off the cell value is compared as a string, and an empty cell
            ' holding Nothing compares equal to "", so it counts as having no program.
            If Not PCDMIS_OI.FrmHaupt.dgvMessauftragEinzell.Rows(e.RowIndex).Cells("Programm_Einzell").Value = "" Then

                Dim wähleBild As New OpenFileDialog

                With wähleBild
                    ' PfadBildEinzelllauf is updated after each successful choice, so the dialog
                    ' reopens in the folder last used.
                    .InitialDirectory = PfadBildEinzelllauf
                    .RestoreDirectory = True
                    ' The filter pairs the localized labels with image extensions and adds a
                    ' catch-all entry. Its pipe-separated parts must come in pairs, or the dialog
                    ' throws an ArgumentException.
                    .Filter = Languege.SpeichernLadenMenu(7) & " (*.jpg, *.jpeg, *.png, *.bmp)|*.JPG;*.JPEG;*.PNG;*.BMP|" & Languege.SpeichernLadenMenu(9) & "|*.*"
                    .FileName = ""
                    .Multiselect = False


                End With
                With PCDMIS_OI.FrmHaupt.dgvMessauftragEinzell
                    Select Case wähleBild.ShowDialog()
                        Case Windows.Forms.DialogResult.OK

                            Dim fi As New System.IO.FileInfo(wähleBild.FileName)
                            ' FileInfo.ToString returns the path as passed in, here the full file
                            ' name from the dialog.
                            curZeile = fi.ToString
                            GeladeneListeGeaendert = True
                            Dim NewDGVImageBoxCell As DataGridViewImageCell
                            NewDGVImageBoxCell = .Item("Grafik_Einzell", e.RowIndex)
                            ' The thumbnail is limited to 200 pixels wide, the same width used by
                            ' every loader in this module.
                            NewDGVImageBoxCell.Value = PicResizeByWidth(curZeile, 200)

                            .Columns("BildPfad_Einzell").HeaderText = "BildPfad"
                            .Rows(e.RowIndex).Cells("BildPfad_Einzell").Value = curZeile

                            ' Den Oderdner imer als Filter und Unterdner verwenden
                            PfadBildEinzelllauf = Path.GetDirectoryName(curZeile) & "\"
                            ChangeFirstCaption = True
                        Case Windows.Forms.DialogResult.Cancel
                            Exit Sub
                    End Select
                End With
            Else
                InfoNochKeinProgrammEingerichtet()
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub
    ''' <summary>
    ''' Opens the shared MessauftragEinrichten dialog for a .prg file and writes the chosen file
    ''' name and its folder into the clicked row. Clicking the last row first adds a new empty row,
    ''' so a spare row stays at the end. The row number becomes RowIndex + 1, the text colour is
    ''' reset to free and the picture to the default start image, so choosing a new program clears
    ''' any earlier picture and lock. The chosen folder becomes the start folder for the next call.
    ''' </summary>
    Private Sub ProgrammEinrichten(e)
        Try
            With PCDMIS_OI.FrmHaupt.MessauftragEinrichten

                .RestoreDirectory = True
                .Filter = Languege.SpeichernLadenMenu(3) & " (*.prg)|*.PRG|" & Languege.SpeichernLadenMenu(9) & "|*.*"
                .FileName = ""
                .InitialDirectory = PfadPPStarten
                .Multiselect = False
            End With
            ' The dialog result is not checked. Because FileName was cleared above, Cancel leaves
            ' it empty, and the empty-name test below ends the method.
            PCDMIS_OI.FrmHaupt.MessauftragEinrichten.ShowDialog()
            curZeile = PCDMIS_OI.FrmHaupt.MessauftragEinrichten.FileName


            If curZeile <> "" Then
                GeladeneListeGeaendert = True
                ' Example: C:\Prg\Teil.prg splits into C:, Prg and Teil.prg, so intZahl is 3 and
                ' the last element is the file name.
                arrGesplittet = Split(curZeile, "\")
                Dim intZahl As Integer = arrGesplittet.Length
                ' index is the length of the file name. For C:\Prg\Teil.prg it is 8, so Left keeps
                ' the first 15 - 8 = 7 characters, C:\Prg\, including the trailing backslash.
                Dim index As Integer = Len(arrGesplittet(intZahl - 1))
                Dim varpfad As Array


                With PCDMIS_OI.FrmHaupt.dgvMessauftragEinzell
                    ' A new trailing row is added only when the clicked row is the last one;
                    ' clicking an existing row overwrites its contents in place.
                    If e.RowIndex + 1 = .RowCount Then .RowCount += 1
                    .Rows(e.RowIndex).Cells("Nummer_Einzell").Value = e.RowIndex + 1
                    .Rows(e.RowIndex).Cells("Programm_Einzell").Value = arrGesplittet(intZahl - 1)
                    .Rows(e.RowIndex).Cells("Pfad_Einzell").Value = Left(curZeile, Len(curZeile) - index)
                    ' A newly assigned program always starts unlocked, whatever colour the row had
                    ' before.
                    .Rows(e.RowIndex).DefaultCellStyle.ForeColor = APPSetting.FarbeFrei
                    ' Image.FromFile keeps Start.jpg open for as long as the image object lives.
                    .Rows(e.RowIndex).Cells("Grafik_Einzell").Value = Image.FromFile(APPAdresse + "Start.jpg")


                End With

                varpfad = Split(curZeile, "\")
                ' The same file-name stripping as for Pfad_Einzell is repeated on a fresh split,
                ' so PfadPPStarten ends with a backslash.
                PfadPPStarten = Left(curZeile, (Len(curZeile) - Len(varpfad(varpfad.Length - 1))))
                ChangeFirstCaption = True

            Else
                Exit Sub

            End If

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Hands the row index to the barcode form through BarcodeZeile. The form is non-modal, so this
    ''' method returns before a barcode is entered.
    ''' </summary>
    Private Sub BarCodeEinrichten(e)
        Try
            If Not PCDMIS_OI.FrmHaupt.dgvMessauftragEinzell.Rows(e.RowIndex).Cells("Programm_Einzell").Value = "" Then
                BarcodeZeile = e.RowIndex
                PCDMIS_OI.frmBarCodeEinrichten.Show()
            Else
                InfoNochKeinProgrammEingerichtet()
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub
    ''' <summary>
    ''' Lays out the grids of the selected tab, which is identified by comparing the tab's caption
    ''' with the localized names Registerkarten(1), (2) and (17); any other tab leaves all grids
    ''' unchanged. Each grid is made 6 pixels narrower than its tab page. The picture column takes
    ''' the configured picture width, the text columns share what is left, and every row gets the
    ''' configured picture height.
    ''' </summary>
    Public Sub GridBreiteHoeheSetzen()
        Try

            ' breiteSpalteNrBC * 5.5 gives a 121-pixel allowance, which is subtracted from the
            ' grid width before the text columns share it.
            Dim breiteSpalteNrBC As Integer = 22
            Dim tmbreitefaktor As Integer = 6
            Dim dgvbreiteEinzell As Integer
            Dim gesamtbreiteliste As Integer
            Dim breite1liste As Integer
            Dim breite2liste As Integer
            Dim breite3liste As Integer
            ' Matching on the visible caption works only while the tab texts equal the Languege
            ' entries used in the Case labels.
            Dim markierteregister As String = FrmHaupt.RegisterKarten.TabPages(FrmHaupt.RegisterKarten.SelectedIndex).Text

            Select Case markierteregister
                Case Languege.Registerkarten(1)
                    'Einzelllauf

                    dgvbreiteEinzell = FrmHaupt.EinzelllaufRegister.Width - tmbreitefaktor
                    ' Single-run tab: the three text columns get equal thirds of the space left
                    ' over.
                    With PCDMIS_OI.FrmHaupt.dgvMessauftragEinzell        'Werte für Datagrid ändern
                        .Width = dgvbreiteEinzell
                        .Columns("Nummer_Einzell").Width = 70
                        .Columns("Grafik_Einzell").MinimumWidth = 150
                        .Columns("Grafik_Einzell").Width = PictureSize.Einzellauf.Breite
                        ' Worked example: grid width 994 and picture width 250 give (994 - 250 -
                        ' 121) / 3 = 207.67, stored as 208 when converted to Integer. The 70-pixel
                        ' number column is not part of this sum.
                        .Columns("Pfad_Einzell").Width = (.Width - PictureSize.Einzellauf.Breite - (breiteSpalteNrBC * 5.5)) / 3
                        .Columns("Programm_Einzell").Width = (.Width - PictureSize.Einzellauf.Breite - (breiteSpalteNrBC * 5.5)) / 3
                        .Columns("Barcode_Einzell").Width = (.Width - PictureSize.Einzellauf.Breite - (breiteSpalteNrBC * 5.5)) / 3
                        ' Rows added after this call keep their default height until the next
                        ' layout pass; the loaders set the height of row 0 themselves.
                        For i As Integer = 0 To .RowCount - 1
                            .Rows(i).Height = PictureSize.Einzellauf.Hoehe
                        Next
                    End With

                Case Languege.Registerkarten(2)
                    'Listenlauf
                    dgvbreiteEinzell = FrmHaupt.MehrfacheLaufRegister.Width - tmbreitefaktor
                    ' List tab: two grids are laid out, the multi-run grid and the list grid below
                    ' it.
                    With FrmHaupt.dgvMessauftragMehrfachlauf        'Werte für Datagrid ändern
                        .Width = dgvbreiteEinzell
                        ' tmbreitefaktor / 2 is 3, which centres the grid within the 6-pixel
                        ' margin.
                        .Left = tmbreitefaktor / 2
                        .Columns("Nummer_Mehrfach").Width = 70
                        .Columns("Freigabe_Mehrfach").Width = 80
                        breite1liste = .Columns("Nummer_Mehrfach").Width
                        breite2liste = .Columns("Freigabe_Mehrfach").Width
                        .Columns("Kommentar_Mehrfach").Width = 200
                        breite3liste = .Columns("Kommentar_Mehrfach").Width
                        ' Program and path share what remains after the fixed widths 70, 80 and
                        ' 200 and 44 pixels, in a 35 to 65 split. For a width of 994 that leaves
                        ' 600, giving 210 and 390.
                        .Columns("Programm_Mehrfach").Width = (.Width - breite1liste - breite2liste - breite3liste - breiteSpalteNrBC * 2) * 0.35
                        .Columns("Pfad_Mehrfach").Width = (.Width - breite1liste - breite2liste - breite3liste - breiteSpalteNrBC * 2) * 0.65
                    End With

                    With FrmHaupt.dgvMessauftragListen        'Werte für Datagrid ändern
                        .Width = dgvbreiteEinzell
                        .Left = tmbreitefaktor / 2
                        .Columns("Nummer_Liste").Width = 70
                        .Columns("Grafik_Liste").MinimumWidth = 150
                        .Columns("Grafik_Liste").Width = PictureSize.Mehrfachlauf.Breite
                        ' In the list grid the path gets half, and list name and barcode a quarter
                        ' each, of the space left after the picture column and the 121-pixel
                        ' allowance.
                        .Columns("Pfad_Liste").Width = (.Width - PictureSize.Mehrfachlauf.Breite - (breiteSpalteNrBC * 5.5)) / 2
                        .Columns("Liste_Liste").Width = (.Width - PictureSize.Mehrfachlauf.Breite - (breiteSpalteNrBC * 5.5)) / 4
                        .Columns("Barcode_Liste").Width = (.Width - PictureSize.Mehrfachlauf.Breite - (breiteSpalteNrBC * 5.5)) / 4
                        For i As Integer = 0 To .RowCount - 1
                            .Rows(i).Height = PictureSize.Mehrfachlauf.Hoehe
                        Next
                    End With
                ' Pallet tab: both grids are placed at the same left edge and width, with their
                ' heights measured down to the bottom of the start button.
                Case Languege.Registerkarten(17)
                    'Palettenlauf
                    dgvbreiteEinzell = FrmHaupt.PalettenLaufRegister.Width - tmbreitefaktor
                    With FrmHaupt        'Werte für Datagrid ändern
                        .dgvFictureAssignment.Left = tmbreitefaktor / 2
                        .dgvFictureAssignment.Top = .grb_BereicheTabelle.Top
                        .dgvFictureAssignment.Width = dgvbreiteEinzell
                        ' The height runs from the top of grb_BereicheTabelle to the bottom edge
                        ' of but_Palettenprogramm_Start.
                        .dgvFictureAssignment.Height = .but_Palettenprogramm_Start.Top + .but_Palettenprogramm_Start.Height - .grb_BereicheTabelle.Top
                    End With

                    With FrmHaupt.dgvMessauftragListenPalettenlauf        'Werte für Datagrid ändern
                        .Left = tmbreitefaktor / 2
                        .Top = FrmHaupt.grb_StartOffsets.Top
                        .Width = dgvbreiteEinzell
                        ' This grid starts at grb_StartOffsets and ends at the same button edge as
                        ' dgvFictureAssignment.
                        .Height = FrmHaupt.but_Palettenprogramm_Start.Top + FrmHaupt.but_Palettenprogramm_Start.Height - FrmHaupt.grb_StartOffsets.Top
                        .Columns("Nummer_Liste").Width = 70
                        .Columns("Grafik_Liste").MinimumWidth = 150
                        .Columns("Grafik_Liste").Width = PictureSize.Palettenlauf.Breite
                        ' The same half, quarter and quarter split as the list grid, based on the
                        ' pallet picture width.
                        .Columns("Pfad_Liste").Width = (.Width - PictureSize.Palettenlauf.Breite - (breiteSpalteNrBC * 5.5)) / 2
                        .Columns("Programm_Liste").Width = (.Width - PictureSize.Palettenlauf.Breite - (breiteSpalteNrBC * 5.5)) / 4
                        .Columns("Barcode_Liste").Width = (.Width - PictureSize.Palettenlauf.Breite - (breiteSpalteNrBC * 5.5)) / 4
                        For i As Integer = 0 To .RowCount - 1
                            .Rows(i).Height = PictureSize.Palettenlauf.Hoehe
                        Next
                    End With

            End Select
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the single-run grid from EinzellaufEinrichtung.ini, taken from the shared settings
    ''' folder or the user folder according to APPEinstellungenPfadWaehlbar.
    ''' SchaltflaecheEinzelllaufSpeichern makes the same choice when writing the file. Each line
    ''' holds program;path;barcode;picture path, with an optional fifth locked flag. When APP_Open
    ''' is set and the filter box has text, only lines whose chosen field contains FilterKrit,
    ''' ignoring case, are shown. A missing file leaves the grid as it is.
    ''' </summary>
    Public Sub SchaltflaecheEinzelllaufLaden()
        Try

            ' Picture size is applied before loading, so row 0 already has its final height when
            ' it is filled.
            PCDMIS_OI.FrmHaupt.dgvMessauftragEinzell.Columns("Grafik_Einzell").Width = PictureSize.Einzellauf.Breite
            PCDMIS_OI.FrmHaupt.dgvMessauftragEinzell.Rows(0).Height = PictureSize.Einzellauf.Hoehe

            Dim curZeile As String
            Dim i As Integer
            Dim filterfaktor As Integer
            Dim varDateiname As String = ""

            ' Marks that loading is in progress; it is reset after the final refresh.
            FilterGestartet = True

            ' The settings file location must match the one used by
            ' SchaltflaecheEinzelllaufSpeichern, or saved rows would not be found here.
            Select Case APPSetting.APPEinstellungenPfadWaehlbar
                Case True
                    varDateiname = APPSetting.FolderAlleEinstellungen & "EinzellaufEinrichtung.ini"
                Case False
                    varDateiname = APPSetting.FolderAlleUserEinstellungen & "EinzellaufEinrichtung.ini"

            End Select

            If File.Exists(varDateiname) Then
                ' FreeFile returns an unused VB file number, which stays taken until FileClose
                ' releases it.
                Dim DateiNummer = FreeFile() ' Nächste freie Number ermitteln
                FileOpen(DateiNummer, varDateiname, OpenMode.Input, OpenAccess.Default)   ' Neue Zeile erstellen
                ' Cutting back to one row leaves the single empty row into which the first line is
                ' written.
                FrmHaupt.dgvMessauftragEinzell.RowCount = 1
                Do While Not EOF(DateiNummer)
                    curZeile = LineInput(DateiNummer) ' Zeilenwert in String schreiben
                    If APPSetting.APP_Open Then
                        ' ProgrammeFilternNach chooses the field to search: 2 the program name, 3
                        ' the path, 4 the barcode. Any other value searches the program name.
                        Select Case APPSetting.ProgrammeFilternNach
                            Case 2
                                ' InStr is 1-based and returns 0 when the text is not found, so a
                                ' value above zero means a match.
                                filterfaktor = InStr(Split(curZeile, ";")(0).ToLower, FilterKrit.ToLower)
                            Case 3
                                filterfaktor = InStr(Split(curZeile, ";")(1).ToLower, FilterKrit.ToLower)
                            Case 4
                                filterfaktor = InStr(Split(curZeile, ";")(2).ToLower, FilterKrit.ToLower)
                            Case Else
                                filterfaktor = InStr(Split(curZeile, ";")(0).ToLower, FilterKrit.ToLower)
                        End Select
                    Else
                        ' Without APP_Open, every line jumps past the filter test and is shown.
                        GoTo AnzeigenOhneFilter
                    End If

                    ' A line is also shown when the filter box is empty, whatever filterfaktor
                    ' holds.
                    If filterfaktor > 0 Or FrmHaupt.tbx_PPFilter.Text = "" Then
AnzeigenOhneFilter:
                        filterfaktor = 0
                    Else
                        Continue Do
                    End If

                    With PCDMIS_OI.FrmHaupt.dgvMessauftragEinzell
                        ' akrow is the trailing empty row. RowCount is raised before it is filled,
                        ' so a new empty row follows it. Example: with RowCount 1, row 0 is filled
                        ' and numbered 2 - 1 = 1.
                        Dim akrow As Integer = (.RowCount - 1) ' Aktuelle Zeile

                        .RowCount += 1
                        .Rows(akrow).Cells("Nummer_Einzell").Value = .RowCount - 1
                        ' Split is repeated for each field. A line with fewer than four fields
                        ' raises an index error, which ends the whole load in the Catch.
                        .Rows(akrow).Cells("Programm_Einzell").Value = Split(curZeile, ";")(0)
                        .Rows(akrow).Cells("Pfad_Einzell").Value = Split(curZeile, ";")(1)
                        .Rows(akrow).Cells("Barcode_Einzell").Value = Split(curZeile, ";")(2)
                        .Rows(akrow).Cells("BildPfad_Einzell").Value = Split(curZeile, ";")(3)

                        ' Only a line with exactly five fields carries the locked flag, and lines
                        ' with four fields are shown as free. A non-numeric fifth field makes CInt
                        ' throw and ends loading.
                        If Split(curZeile, ";").Length = 5 Then
                            Gesperrt = CInt(Split(curZeile, ";")(4))
                            If Gesperrt = 1 Then
                                TextFarbe = APPSetting.FarbeGesperrt
                            Else
                                TextFarbe = APPSetting.FarbeFrei
                            End If
                        Else
                            TextFarbe = APPSetting.FarbeFrei
                        End If

                        .Rows(akrow).DefaultCellStyle.ForeColor = TextFarbe


                        ' A missing picture file falls back to Start.jpg, but BildPfad_Einzell
                        ' still keeps the path read from the line.
                        If File.Exists(Split(curZeile, ";")(3)) Then
                            Dim NewDGVImageBoxCell As DataGridViewImageCell
                            NewDGVImageBoxCell = .Item("Grafik_Einzell", akrow)
                            ' The path is already a string; ToString only matches the parameter
                            ' type.
                            NewDGVImageBoxCell.Value = PicResizeByWidth(Split(curZeile, ";")(3).ToString, 200)
                            .Rows(akrow).Cells("BildPfad_Einzell").Value = Split(curZeile, ";")(3)
                        Else
                            .Rows(akrow).Cells("Grafik_Einzell").Value = Image.FromFile(APPAdresse + "Start.jpg")
                        End If

                    End With

                Loop
                FileClose(DateiNummer)   ' Datei schliessen
            End If

            PCDMIS_OI.FrmHaupt.dgvMessauftragEinzell.Refresh()
            FilterGestartet = False
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub
    ''' <summary>
    ''' Loader driven by a list type code. SIN fills the single-run grid from
    ''' EinzellaufEinrichtung.ini, SIM the list grid from ListenListe.ini, and SIP the pallet grid
    ''' from PalettenprogrammeListe.ini, each from the user settings folder. Cell values are set on
    ''' the calling thread, while each row's colour and picture are applied on the main form's
    ''' thread through Invoke. Any other code sets no file name, so File.Exists fails and nothing is
    ''' loaded.
    ''' </summary>
    Public Sub SchaltflaecheEinzelllaufLadenUeberKommandozeile(ByVal ListenTyp As String)
        Try
            ' The colours are set here rather than read from settings, so after this call free
            ' rows are black and locked rows light blue in all grids that use these settings.
            APPSetting.FarbeFrei = Color.Black
            APPSetting.FarbeGesperrt = Color.LightBlue
            Dim curZeile As String
            Dim i As Integer
            Dim filterfaktor As Integer
            Dim varDateiname As String = ""

            FilterGestartet = True

            ' Each code first sets the picture column width and the row 0 height of its own grid,
            ' then chooses its file.
            Select Case ListenTyp
                Case "SIN"
                    With PCDMIS_OI.FrmHaupt.dgvMessauftragEinzell
                        .Columns("Grafik_Einzell").Width = PictureSize.Einzellauf.Breite
                        .Rows(0).Height = PictureSize.Einzellauf.Hoehe
                    End With
                    varDateiname = APPSetting.FolderAlleUserEinstellungen & "EinzellaufEinrichtung.ini"
                Case "SIM"
                    With PCDMIS_OI.FrmHaupt.dgvMessauftragListen
                        .Columns("Grafik_Liste").Width = PictureSize.Mehrfachlauf.Breite
                        .Rows(0).Height = PictureSize.Mehrfachlauf.Hoehe
                    End With
                    varDateiname = APPSetting.FolderAlleUserEinstellungen & "ListenListe.ini"
                Case "SIP"
                    With PCDMIS_OI.FrmHaupt.dgvMessauftragListenPalettenlauf
                        .Columns("Grafik_Liste").Width = PictureSize.Palettenlauf.Breite
                        .Rows(0).Height = PictureSize.Palettenlauf.Hoehe
                    End With
                    varDateiname = APPSetting.FolderAlleUserEinstellungen & "PalettenprogrammeListe.ini"
            End Select

            ' A missing file loads nothing and leaves the chosen grid untouched.
            If File.Exists(varDateiname) Then
                Dim DateiNummer = FreeFile() ' Nächste freie Number ermitteln
                FileOpen(DateiNummer, varDateiname, OpenMode.Input, OpenAccess.Default)   ' Neue Zeile erstellen
                ' Only the grid that matches ListenTyp is cleared down to its single empty row.
                Select Case ListenTyp
                    Case "SIN"
                        PCDMIS_OI.FrmHaupt.dgvMessauftragEinzell.RowCount = 1
                    Case "SIM"
                        PCDMIS_OI.FrmHaupt.dgvMessauftragListen.RowCount = 1
                    Case "SIP"
                        PCDMIS_OI.FrmHaupt.dgvMessauftragListenPalettenlauf.RowCount = 1
                End Select
                Do While Not EOF(DateiNummer)
                    curZeile = LineInput(DateiNummer) ' Zeilenwert in String schreiben
                    If APPSetting.APP_Open Then
                        ' Unlike the button loader, the filter here searches the first field only,
                        ' regardless of ProgrammeFilternNach.
                        filterfaktor = InStr(Split(curZeile, ";")(0).ToLower, FilterKrit.ToLower)
                    Else
                        GoTo AnzeigenOhneFilter
                    End If

                    If filterfaktor > 0 Or PCDMIS_OI.FrmHaupt.tbx_PPFilter.Text = "" Then
AnzeigenOhneFilter:
                        filterfaktor = 0
                    Else
                        Continue Do
                    End If

                    ' The line format is the same for all three grids; only the column names
                    ' differ, with the first field going to Programm_Einzell, Liste_Liste or
                    ' Programm_Liste.
                    Select Case ListenTyp

                        Case "SIN"
                            With PCDMIS_OI.FrmHaupt.dgvMessauftragEinzell
                                Dim akrow As Integer = (.RowCount - 1) ' Aktuelle Zeile

                                ' As in the button loader, the grid grows before akrow is filled,
                                ' so an empty row stays at the end.
                                .RowCount += 1
                                .Rows(akrow).Cells("Nummer_Einzell").Value = .RowCount - 1
                                .Rows(akrow).Cells("Programm_Einzell").Value = Split(curZeile, ";")(0)
                                .Rows(akrow).Cells("Pfad_Einzell").Value = Split(curZeile, ";")(1)
                                .Rows(akrow).Cells("Barcode_Einzell").Value = Split(curZeile, ";")(2)
                                .Rows(akrow).Cells("BildPfad_Einzell").Value = Split(curZeile, ";")(3)

                                If Split(curZeile, ";").Length = 5 Then
                                    Gesperrt = CInt(Split(curZeile, ";")(4))
                                    If Gesperrt = 1 Then
                                        TextFarbe = APPSetting.FarbeGesperrt
                                    Else
                                        TextFarbe = APPSetting.FarbeFrei
                                    End If
                                Else
                                    TextFarbe = APPSetting.FarbeFrei
                                End If
                                ' Invoke runs the lambda on the form's thread and blocks until it
                                ' finishes, so the lambda sees the current values of TextFarbe,
                                ' akrow and curZeile before the next line changes them. Invoke
                                ' needs the form's window handle and throws if the handle has not
                                ' been created yet.
                                PCDMIS_OI.FrmHaupt.Invoke(Sub()
                                                              .Rows(akrow).DefaultCellStyle.ForeColor = TextFarbe


                                                              If File.Exists(Split(curZeile, ";")(3)) Then
                                                                  Dim NewDGVImageBoxCell As DataGridViewImageCell
                                                                  NewDGVImageBoxCell = .Item("Grafik_Einzell", akrow)
                                                                  NewDGVImageBoxCell.Value = PicResizeByWidth(Split(curZeile, ";")(3).ToString, 200)
                                                                  .Rows(akrow).Cells("BildPfad_Einzell").Value = Split(curZeile, ";")(3)
                                                              Else
                                                                  .Rows(akrow).Cells("Grafik_Einzell").Value = Image.FromFile(APPAdresse + "Start.jpg")
                                                              End If

                                                          End Sub)


                            End With

                        Case "SIM"
                            With PCDMIS_OI.FrmHaupt.dgvMessauftragListen
                                Dim akrow As Integer = (.RowCount - 1) ' Aktuelle Zeile

                                .RowCount += 1
                                .Rows(akrow).Cells("Nummer_Liste").Value = .RowCount - 1
                                ' The list grid stores the first field in Liste_Liste, the column
                                ' that SchaltflaecheEinzelllaufImportieren also uses for .SIM
                                ' files.
                                .Rows(akrow).Cells("Liste_Liste").Value = Split(curZeile, ";")(0)
                                .Rows(akrow).Cells("Pfad_Liste").Value = Split(curZeile, ";")(1)
                                .Rows(akrow).Cells("Barcode_Liste").Value = Split(curZeile, ";")(2)
                                .Rows(akrow).Cells("BildPfad_Liste").Value = Split(curZeile, ";")(3)

                                If Split(curZeile, ";").Length = 5 Then
                                    Gesperrt = CInt(Split(curZeile, ";")(4))
                                    If Gesperrt = 1 Then
                                        TextFarbe = APPSetting.FarbeGesperrt
                                    Else
                                        TextFarbe = APPSetting.FarbeFrei
                                    End If
                                Else
                                    TextFarbe = APPSetting.FarbeFrei
                                End If
                                ' The same marshalled colour and picture step as for SIN, applied
                                ' to the list grid's Grafik_Liste and BildPfad_Liste.
                                PCDMIS_OI.FrmHaupt.Invoke(Sub()

                                                              .Rows(akrow).DefaultCellStyle.ForeColor = TextFarbe


                                                              If File.Exists(Split(curZeile, ";")(3)) Then
                                                                  Dim NewDGVImageBoxCell As DataGridViewImageCell
                                                                  NewDGVImageBoxCell = .Item("Grafik_Liste", akrow)
                                                                  NewDGVImageBoxCell.Value = PicResizeByWidth(Split(curZeile, ";")(3).ToString, 200)
                                                                  .Rows(akrow).Cells("BildPfad_Liste").Value = Split(curZeile, ";")(3)
                                                              Else
                                                                  .Rows(akrow).Cells("Grafik_Liste").Value = Image.FromFile(APPAdresse + "Start.jpg")
                                                              End If

                                                          End Sub)


                            End With

                        Case "SIP"

                            With PCDMIS_OI.FrmHaupt.dgvMessauftragListenPalettenlauf
                                Dim akrow As Integer = (.RowCount - 1) ' Aktuelle Zeile

                                .RowCount += 1
                                .Rows(akrow).Cells("Nummer_Liste").Value = .RowCount - 1
                                ' The pallet grid keeps the first field in Programm_Liste.
                                .Rows(akrow).Cells("Programm_Liste").Value = Split(curZeile, ";")(0)
                                .Rows(akrow).Cells("Pfad_Liste").Value = Split(curZeile, ";")(1)
                                .Rows(akrow).Cells("Barcode_Liste").Value = Split(curZeile, ";")(2)
                                .Rows(akrow).Cells("BildPfad_Liste").Value = Split(curZeile, ";")(3)

                                If Split(curZeile, ";").Length = 5 Then
                                    Gesperrt = CInt(Split(curZeile, ";")(4))
                                    If Gesperrt = 1 Then
                                        TextFarbe = APPSetting.FarbeGesperrt
                                    Else
                                        TextFarbe = APPSetting.FarbeFrei
                                    End If
                                Else
                                    TextFarbe = APPSetting.FarbeFrei
                                End If
                                ' The same marshalled step for the pallet grid.
                                PCDMIS_OI.FrmHaupt.Invoke(Sub()
                                                              .Rows(akrow).DefaultCellStyle.ForeColor = TextFarbe


                                                              If File.Exists(Split(curZeile, ";")(3)) Then
                                                                  Dim NewDGVImageBoxCell As DataGridViewImageCell
                                                                  NewDGVImageBoxCell = .Item("Grafik_Liste", akrow)
                                                                  NewDGVImageBoxCell.Value = PicResizeByWidth(Split(curZeile, ";")(3).ToString, 200)
                                                                  .Rows(akrow).Cells("BildPfad_Liste").Value = Split(curZeile, ";")(3)
                                                              Else
                                                                  .Rows(akrow).Cells("Grafik_Liste").Value = Image.FromFile(APPAdresse + "Start.jpg")
                                                              End If

                                                          End Sub)

                            End With

                    End Select

                Loop
                FileClose(DateiNummer)   ' Datei schliessen
            End If

            FilterGestartet = False
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Imports a comma-separated file chosen in the shared dialog and appends its entries to the
    ''' single-run grid without clearing it. The first line is read before the loop and is replaced
    ''' by the first line the loop reads. In each later line, the first field is a full program
    ''' path, split into file name and folder; the second field, if it names an existing file,
    ''' becomes the picture. Lines whose first field is leer, ignoring case and surrounding spaces,
    ''' are skipped. Failures on single lines are swallowed, so the import carries on.
    ''' </summary>
    Public Sub GuiDateiImport()
        Try
            Dim akrow As Integer
            Dim curZeile As String
            Dim varFileName, FileKonfig As String
            Dim varkonfig As Array
            Dim intelement As Integer
            Dim varrowcount As String
            Dim varspeicherpfad As Array
            Dim varzählermeldungen As Integer

            With PCDMIS_OI.FrmHaupt.MessauftragEinrichten
                .InitialDirectory = PfadImportGUIEinzelllauf
                ' Both filter entries match all files; the first only adds the localized label.
                .Filter = Languege.SpeichernLadenMenu(2) & "  |*.*|" & Languege.SpeichernLadenMenu(9) & "|*.*"
                .FileName = ""
                .Multiselect = False

            End With
            PCDMIS_OI.FrmHaupt.MessauftragEinrichten.ShowDialog()
            varFileName = PCDMIS_OI.FrmHaupt.MessauftragEinrichten.FileName

            If varFileName <> "" Then
                ' The file number is reserved before the inner Try, so the Catch can close it if
                ' opening or the first read fails.
                Dim dateiNummer = FreeFile()


                Dim Pfad As Array
                Try
                    Pfad = Split(varFileName, "\")
                    ' Keeps the folder of the chosen file, with its trailing backslash, as the
                    ' start folder for the next import.
                    PfadImportGUIEinzelllauf = Left(varFileName, (Len(varFileName) - Len(Pfad(Pfad.Length - 1))))

                    ' The main form is hidden while reading and shown again after FileClose or in
                    ' the inner Catch.
                    PCDMIS_OI.FrmHaupt.Visible = False
                    ' The filter box is cleared before rows are appended.
                    PCDMIS_OI.FrmHaupt.tbx_PPFilter.Text = ""
                    FileOpen(dateiNummer, varFileName, OpenMode.Input, OpenAccess.Default)
                    ' This first read takes the opening line, and the loop below starts from the
                    ' second line.
                    curZeile = LineInput(dateiNummer) ' Zeilenwert in String schreiben
                Catch ex As Exception
                    ' If opening or the first read fails, the file number is released and the form
                    ' shown again before leaving.
                    FileClose(dateiNummer)
                    PCDMIS_OI.FrmHaupt.Visible = True
                    DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
                    Exit Sub
                End Try

                Do While Not EOF(dateiNummer)

                    Try
                        curZeile = LineInput(dateiNummer) ' Zeilenwert in String schreiben
                    Catch ex As Exception

                    End Try

                    Try
                        ' Fields are split at commas here, not at semicolons as in the .ini and
                        ' list files.
                        varkonfig = Split(curZeile, ",")
                        intelement = varkonfig.Length
                        Try


                            ' Only non-leer lines add a grid row; leer lines add nothing and use
                            ' no row number.
                            If (Not Trim(varkonfig(0)).ToLower = "leer") Then

                                ' akrow is the trailing empty row. It is numbered akrow + 1 and
                                ' marked free after the grid grows by one row.
                                akrow = PCDMIS_OI.FrmHaupt.dgvMessauftragEinzell.RowCount - 1 ' Aktuelle Zeile
                                PCDMIS_OI.FrmHaupt.dgvMessauftragEinzell.RowCount += 1

                                Try
                                    varspeicherpfad = Split(varkonfig(0), "\")
                                    FileKonfig = varspeicherpfad(varspeicherpfad.Length - 1)
                                    ' varrowcount receives the folder part of the path, with its
                                    ' trailing backslash. Example: D:\Mess\A.prg gives FileKonfig
                                    ' A.prg and folder D:\Mess\ (13 - 5 = 8 characters).
                                    varrowcount = Left(varkonfig(0), varkonfig(0).Length - FileKonfig.Length)

                                    PCDMIS_OI.FrmHaupt.dgvMessauftragEinzell.Rows(akrow).DefaultCellStyle.ForeColor = APPSetting.FarbeFrei
                                    PCDMIS_OI.FrmHaupt.dgvMessauftragEinzell.Rows(akrow).Cells("Nummer_Einzell").Value = akrow + 1
                                    PCDMIS_OI.FrmHaupt.dgvMessauftragEinzell.Rows(akrow).Cells("Programm_Einzell").Value = FileKonfig
                                    PCDMIS_OI.FrmHaupt.dgvMessauftragEinzell.Rows(akrow).Cells("Pfad_Einzell").Value = varrowcount


                                Catch ex As Exception

                                End Try
                                Try
                                    ' A line with a single field throws on varkonfig(1), and the
                                    ' Catch swallows it, so that row gets no picture, not even
                                    ' Start.jpg.
                                    If File.Exists(varkonfig(1)) Then

                                        Dim NewDGVImageBoxCell As DataGridViewImageCell
                                        NewDGVImageBoxCell = PCDMIS_OI.FrmHaupt.dgvMessauftragEinzell.Item("Grafik_Einzell", akrow)
                                        NewDGVImageBoxCell.Value = PicResizeByWidth(varkonfig(1).ToString, 200)
                                        PCDMIS_OI.FrmHaupt.dgvMessauftragEinzell.Rows(akrow).Cells("BildPfad_Einzell").Value = varkonfig(1)
                                    End If
                                Catch ex As Exception

                                End Try
                            End If

                        Catch ex As Exception

                        End Try

                    Catch ex As Exception

                    End Try

                Loop

                FileClose(dateiNummer)   ' Datei schliessen
                PCDMIS_OI.FrmHaupt.Visible = True
            Else
                Exit Sub
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub
    ''' <summary>
    ''' Writes the single-run grid to a .SIN file chosen in the save dialog of frmSpeichernMarkiert.
    ''' One program;path;barcode;picture path;flag line is written per row that has a program.
    ''' Nothing is written when the grid holds only its trailing row or when the permission check
    ''' fails. After a successful write, the file becomes the loaded single-run list and the main
    ''' bar is refreshed.
    ''' </summary>
    Public Sub ListeSpeichernEinzell()
        Try
            Dim curZeile As String
            Dim intBarCodeFreigabe As Integer
            Dim varDateiname As String

            With PCDMIS_OI.frmSpeichernMarkiert.MessauftragSpeichern
                .InitialDirectory = Listenpfad
                .RestoreDirectory = True
                ' The trailing "||" adds an empty filter pair after the SIN entry.
                .Filter = Languege.SpeichernLadenMenu(2) & " (*.SIN)|*.SIN||"
                .FileName = ""
            End With

            Select Case PCDMIS_OI.frmSpeichernMarkiert.MessauftragSpeichern.ShowDialog()
                Case Windows.Forms.DialogResult.OK

                    ' A grid with RowCount 1 holds only the empty trailing row, so there is
                    ' nothing to save.
                    If (PCDMIS_OI.FrmHaupt.dgvMessauftragEinzell.RowCount > 1) Then
                        Dim azu As New UserAccessRights(PCDMIS_OI.frmSpeichernMarkiert.MessauftragSpeichern.FileName)
                        ' The file is opened only when DirectoryPermissionsExist returns True for
                        ' FileWrite on the settings folder and the target file.
                        If azu.DirectoryPermissionsExist(APPSetting.FolderAlleUserEinstellungen, frmSpeichernMarkiert.MessauftragSpeichern.FileName, "FileWrite") Then
                            Dim DateiNummer = FreeFile() ' Nächste freie Number ermitteln
                            ' OpenMode.Output creates the file or truncates an existing one.
                            FileOpen(DateiNummer, frmSpeichernMarkiert.MessauftragSpeichern.FileName, OpenMode.Output, OpenAccess.Default)   ' Neue Zeile erstellen

                            For i As Integer = 0 To PCDMIS_OI.FrmHaupt.dgvMessauftragEinzell.RowCount - 1

                                ' Colour back to flag: the free colour or black writes 0 and any
                                ' other colour writes 1, matching the loaders, which lock a row
                                ' only for 1.
                                If PCDMIS_OI.FrmHaupt.dgvMessauftragEinzell.Rows(i).DefaultCellStyle.ForeColor = APPSetting.FarbeFrei Or PCDMIS_OI.FrmHaupt.dgvMessauftragEinzell.Rows(i).DefaultCellStyle.ForeColor = Color.Black Then
                                    intBarCodeFreigabe = 0
                                Else
                                    intBarCodeFreigabe = 1
                                End If

                                ' The field order matches what SchaltflaecheEinzelllaufLaden and
                                ' SchaltflaecheEinzelllaufImportieren read back by position.
                                curZeile = PCDMIS_OI.FrmHaupt.dgvMessauftragEinzell.Rows(i).Cells("Programm_Einzell").Value & ";" & PCDMIS_OI.FrmHaupt.dgvMessauftragEinzell.Rows(i).Cells("Pfad_Einzell").Value & ";" & PCDMIS_OI.FrmHaupt.dgvMessauftragEinzell.Rows(i).Cells("Barcode_Einzell").Value & ";" & PCDMIS_OI.FrmHaupt.dgvMessauftragEinzell.Rows(i).Cells("BildPfad_Einzell").Value & ";" & intBarCodeFreigabe

                                ' Rows with an empty program cell, such as the trailing row, are
                                ' left out of the file.
                                If Not PCDMIS_OI.FrmHaupt.dgvMessauftragEinzell.Rows(i).Cells("Programm_Einzell").Value = "" Then
                                    PrintLine(DateiNummer, curZeile.ToString)
                                End If
                            Next
                            FileClose(DateiNummer)
                            ' Recording the file name lets HauptleisteAnzeige show which list is
                            ' loaded.
                            APPSetting.GeladeneListe.Einzellauf = PCDMIS_OI.frmSpeichernMarkiert.MessauftragSpeichern.FileName
                            FrmHaupt.HauptleisteAnzeige()
                        Else
                            Exit Select
                        End If

                    End If
                Case Windows.Forms.DialogResult.Cancel
                    Exit Select

            End Select

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Loads a saved list file into the grid of the selected tab, replacing its rows: .SIN into the
    ''' single-run grid, .SIM into the list grid and .SIP into the pallet grid. After loading, the
    ''' grid is written back through the matching save method, the file is recorded as the loaded
    ''' list and the main bar is refreshed. The main form is hidden while this runs and is shown
    ''' again at the end, also after an error. No filter is applied.
    ''' </summary>
    Public Sub SchaltflaecheEinzelllaufImportieren()
        Try
            Dim curZeile As String
            PCDMIS_OI.FrmHaupt.Visible = False
            With PCDMIS_OI.FrmHaupt.MessauftragEinrichten
                .InitialDirectory = Listenpfad
                .FileName = ""
                .Multiselect = False

                ' The dialog filter follows the tab caption; on any other tab the filter keeps its
                ' previous value.
                Select Case PCDMIS_OI.FrmHaupt.RegisterKarten.TabPages(PCDMIS_OI.FrmHaupt.RegisterKarten.SelectedIndex).Text
                    Case Languege.Registerkarten(1)
                        .Filter = Languege.SpeichernLadenMenu(2) & " (*.SIN)|*.SIN||"
                    Case Languege.Registerkarten(2)
                        .Filter = Languege.SpeichernLadenMenu(2) & " (*.SIM)|*.SIM||"
                    Case Languege.Registerkarten(17)
                        .Filter = Languege.SpeichernLadenMenu(2) & " (*.SIP)|*.SIP||"
                End Select
            End With

            ' Cancel only skips loading; the form is still made visible again below.
            Select Case PCDMIS_OI.FrmHaupt.MessauftragEinrichten.ShowDialog
                Case Windows.Forms.DialogResult.OK

                    ' The tab is checked again after the dialog, using the same captions, to
                    ' choose the target grid.
                    Select Case PCDMIS_OI.FrmHaupt.RegisterKarten.TabPages(PCDMIS_OI.FrmHaupt.RegisterKarten.SelectedIndex).Text

                        Case Languege.Registerkarten(1)
                            'Der Ladevorgang kann nur erkannt werden, wenn der Wert "False" ist.
                            '     deshalb erfolgt dies hier vor dem einlesen der Daten, damit es aus der Konfiguration
                            '     entnommen werden kann.
                            GeladeneListeGeaendert = False

                            Dim DateiNummer = FreeFile() ' Nächste freie Number ermitteln
                            ' The file is opened for reading only.
                            FileOpen(DateiNummer, PCDMIS_OI.FrmHaupt.MessauftragEinrichten.FileName, OpenMode.Input, OpenAccess.Default)   ' Datei öffnen
                            PCDMIS_OI.FrmHaupt.dgvMessauftragEinzell.RowCount = 1
                            PCDMIS_OI.FrmHaupt.tbx_PPFilter.Text = ""
                            Dim i As Integer
                            ' Try/Finally closes the file even when a bad line throws. The
                            ' exception then goes to the outer Catch, which skips the save and the
                            ' update of the list name.
                            Try
                            Do While Not EOF(DateiNummer)
                                curZeile = LineInput(DateiNummer) ' Zeilenwert in String schreiben
                                i = PCDMIS_OI.FrmHaupt.dgvMessauftragEinzell.RowCount - 1 ' Aktuelle Zeile
                                PCDMIS_OI.FrmHaupt.dgvMessauftragEinzell.RowCount += 1
                                PCDMIS_OI.FrmHaupt.dgvMessauftragEinzell.Rows(i).Cells("Nummer_Einzell").Value = i + 1

                                ' Unlike the settings loader, a line with fewer than four fields
                                ' throws here and stops the import.
                                PCDMIS_OI.FrmHaupt.dgvMessauftragEinzell.Rows(i).Cells("Programm_Einzell").Value = Split(curZeile, ";")(0)
                                PCDMIS_OI.FrmHaupt.dgvMessauftragEinzell.Rows(i).Cells("Pfad_Einzell").Value = Split(curZeile, ";")(1)
                                PCDMIS_OI.FrmHaupt.dgvMessauftragEinzell.Rows(i).Cells("Barcode_Einzell").Value = Split(curZeile, ";")(2)
                                PCDMIS_OI.FrmHaupt.dgvMessauftragEinzell.Rows(i).Cells("BildPfad_Einzell").Value = Split(curZeile, ";")(3)

                                If Split(curZeile, ";").Length = 5 Then
                                    Gesperrt = CInt(Split(curZeile, ";")(4))
                                    If Gesperrt = 1 Then
                                        TextFarbe = APPSetting.FarbeGesperrt
                                    Else
                                        TextFarbe = APPSetting.FarbeFrei
                                    End If
                                Else
                                    TextFarbe = APPSetting.FarbeFrei
                                End If

                                PCDMIS_OI.FrmHaupt.dgvMessauftragEinzell.Rows(i).DefaultCellStyle.ForeColor = TextFarbe


                                If File.Exists(Split(curZeile, ";")(3)) Then
                                    Dim NewDGVImageBoxCell As DataGridViewImageCell
                                    NewDGVImageBoxCell = PCDMIS_OI.FrmHaupt.dgvMessauftragEinzell.Item("Grafik_Einzell", i)
                                    NewDGVImageBoxCell.Value = PicResizeByWidth(Split(curZeile, ";")(3).ToString, 200)
                                    PCDMIS_OI.FrmHaupt.dgvMessauftragEinzell.Rows(i).Cells("BildPfad_Einzell").Value = Split(curZeile, ";")(3)
                                Else
                                    PCDMIS_OI.FrmHaupt.dgvMessauftragEinzell.Rows(i).Cells("Grafik_Einzell").Value = Image.FromFile(APPAdresse + "Start.jpg")
                                End If
                            Loop
                            Finally
                            FileClose(DateiNummer)   ' Datei schliessen
                            End Try
                            ' Writes the imported rows to EinzellaufEinrichtung.ini, so the next
                            ' settings load shows this list.
                            SchaltflaecheEinzelllaufSpeichern()
                            ' The imported file, not the settings file, is recorded as the loaded
                            ' single-run list.
                            APPSetting.GeladeneListe.Einzellauf = PCDMIS_OI.FrmHaupt.MessauftragEinrichten.FileName
                            FrmHaupt.HauptleisteAnzeige()

                        Case Languege.Registerkarten(2)
                            'Der Ladevorgang kann nur erkannt werden, wenn der Wert "False" ist.
                            '     deshalb erfolgt dies hier vor dem einlesen der Daten, damit es aus der Konfiguration
                            '     entnommen werden kann.
                            GeladeneListeListeGeaendert = False

                            ' Same steps as the SIN branch, but aimed at dgvMessauftragListen and
                            ' its columns.
                            Dim DateiNummer = FreeFile() ' Nächste freie Number ermitteln
                            FileOpen(DateiNummer, PCDMIS_OI.FrmHaupt.MessauftragEinrichten.FileName, OpenMode.Input, OpenAccess.Default)   ' Datei öffnen
                            PCDMIS_OI.FrmHaupt.dgvMessauftragListen.RowCount = 1
                            Dim i As Integer
                            Try
                            Do While Not EOF(DateiNummer)
                                curZeile = LineInput(DateiNummer) ' Zeilenwert in String schreiben
                                i = PCDMIS_OI.FrmHaupt.dgvMessauftragListen.RowCount - 1 ' Aktuelle Zeile anhand der vorhandenen Datensätze
                                PCDMIS_OI.FrmHaupt.dgvMessauftragListen.RowCount += 1
                                PCDMIS_OI.FrmHaupt.dgvMessauftragListen.Rows(i).Cells("Nummer_Liste").Value = i + 1

                                PCDMIS_OI.FrmHaupt.dgvMessauftragListen.Rows(i).Cells("Liste_Liste").Value = Split(curZeile, ";")(0)
                                PCDMIS_OI.FrmHaupt.dgvMessauftragListen.Rows(i).Cells("Pfad_Liste").Value = Split(curZeile, ";")(1)
                                PCDMIS_OI.FrmHaupt.dgvMessauftragListen.Rows(i).Cells("Barcode_Liste").Value = Split(curZeile, ";")(2)
                                PCDMIS_OI.FrmHaupt.dgvMessauftragListen.Rows(i).Cells("BildPfad_Liste").Value = Split(curZeile, ";")(3)

                                If Split(curZeile, ";").Length = 5 Then
                                    Gesperrt = CInt(Split(curZeile, ";")(4))
                                    If Gesperrt = 1 Then
                                        TextFarbe = APPSetting.FarbeGesperrt
                                    Else
                                        TextFarbe = APPSetting.FarbeFrei
                                    End If
                                Else
                                    TextFarbe = APPSetting.FarbeFrei
                                End If

                                PCDMIS_OI.FrmHaupt.dgvMessauftragListen.Rows(i).DefaultCellStyle.ForeColor = TextFarbe

                                If File.Exists(Split(curZeile, ";")(3)) Then
                                    Dim NewDGVImageBoxCell As DataGridViewImageCell
                                    NewDGVImageBoxCell = PCDMIS_OI.FrmHaupt.dgvMessauftragListen.Item("Grafik_Liste", i)
                                    NewDGVImageBoxCell.Value = PicResizeByWidth(Split(curZeile, ";")(3).ToString, 200)
                                    PCDMIS_OI.FrmHaupt.dgvMessauftragListen.Rows(i).Cells("BildPfad_Liste").Value = Split(curZeile, ";")(3)


                                Else
                                    PCDMIS_OI.FrmHaupt.dgvMessauftragListen.Rows(i).Cells("Grafik_Liste").Value = Image.FromFile(APPAdresse + "Start.jpg")
                                End If
                            Loop
                            Finally
                            FileClose(DateiNummer)   ' Datei schliessen
                            End Try
                            ' The list grid's save method persists the imported rows before the
                            ' file is recorded as loaded.
                            SchaltflaecheListenListeSpeichern()
                            ' The name is stored under Mehrfachlauf.Liste, separate from the
                            ' single-run and pallet entries.
                            APPSetting.GeladeneListe.Mehrfachlauf.Liste = PCDMIS_OI.FrmHaupt.MessauftragEinrichten.FileName
                            FrmHaupt.HauptleisteAnzeige()

                        Case Languege.Registerkarten(17)
                            'Der Ladevorgang kann nur erkannt werden, wenn der Wert "False" ist.
                            '     deshalb erfolgt dies hier vor dem einlesen der Daten, damit es aus der Konfiguration
                            '     entnommen werden kann.
                            GeladenePalettenlaufProgrammListeGeaendert = False

                            ' Same steps again for the pallet grid. Like the SIN branch, and
                            ' unlike SIM, it clears the filter box.
                            Dim DateiNummer = FreeFile() ' Nächste freie Number ermitteln
                            FileOpen(DateiNummer, PCDMIS_OI.FrmHaupt.MessauftragEinrichten.FileName, OpenMode.Input, OpenAccess.Default)   ' Datei öffnen
                            PCDMIS_OI.FrmHaupt.dgvMessauftragListenPalettenlauf.RowCount = 1
                            PCDMIS_OI.FrmHaupt.tbx_PPFilter.Text = ""
                            Dim i As Integer
                            Try
                            Do While Not EOF(DateiNummer)
                                curZeile = LineInput(DateiNummer) ' Zeilenwert in String schreiben
                                i = PCDMIS_OI.FrmHaupt.dgvMessauftragListenPalettenlauf.RowCount - 1 ' Aktuelle Zeile
                                PCDMIS_OI.FrmHaupt.dgvMessauftragListenPalettenlauf.RowCount += 1
                                PCDMIS_OI.FrmHaupt.dgvMessauftragListenPalettenlauf.Rows(i).Cells("Nummer_Liste").Value = i + 1

                                PCDMIS_OI.FrmHaupt.dgvMessauftragListenPalettenlauf.Rows(i).Cells("Programm_Liste").Value = Split(curZeile, ";")(0)
                                PCDMIS_OI.FrmHaupt.dgvMessauftragListenPalettenlauf.Rows(i).Cells("Pfad_Liste").Value = Split(curZeile, ";")(1)
                                PCDMIS_OI.FrmHaupt.dgvMessauftragListenPalettenlauf.Rows(i).Cells("Barcode_Liste").Value = Split(curZeile, ";")(2)
                                PCDMIS_OI.FrmHaupt.dgvMessauftragListenPalettenlauf.Rows(i).Cells("BildPfad_Liste").Value = Split(curZeile, ";")(3)

                                If Split(curZeile, ";").Length = 5 Then
                                    Gesperrt = CInt(Split(curZeile, ";")(4))
                                    If Gesperrt = 1 Then
                                        TextFarbe = APPSetting.FarbeGesperrt
                                    Else
                                        TextFarbe = APPSetting.FarbeFrei
                                    End If
                                Else
                                    TextFarbe = APPSetting.FarbeFrei
                                End If

                                PCDMIS_OI.FrmHaupt.dgvMessauftragListenPalettenlauf.Rows(i).DefaultCellStyle.ForeColor = TextFarbe

                                If File.Exists(Split(curZeile, ";")(3)) Then
                                    Dim NewDGVImageBoxCell As DataGridViewImageCell
                                    NewDGVImageBoxCell = PCDMIS_OI.FrmHaupt.dgvMessauftragListenPalettenlauf.Item("Grafik_Liste", i)
                                    NewDGVImageBoxCell.Value = PicResizeByWidth(Split(curZeile, ";")(3).ToString, 200)
                                    PCDMIS_OI.FrmHaupt.dgvMessauftragListenPalettenlauf.Rows(i).Cells("BildPfad_Liste").Value = Split(curZeile, ";")(3)
                                Else
                                    PCDMIS_OI.FrmHaupt.dgvMessauftragListenPalettenlauf.Rows(i).Cells("Grafik_Liste").Value = Image.FromFile(APPAdresse + "Start.jpg")
                                End If
                            Loop
                            Finally
                            FileClose(DateiNummer)   ' Datei schliessen
                            End Try
                            ' The imported pallet rows are saved through the pallet list's save
                            ' method before the file is recorded.
                            SchaltflaechePalettenprogrammListeSpeichern()
                            APPSetting.GeladeneListe.Palettenlauf = PCDMIS_OI.FrmHaupt.MessauftragEinrichten.FileName
                            FrmHaupt.HauptleisteAnzeige()

                    End Select

                Case Windows.Forms.DialogResult.Cancel
                    Exit Select

            End Select

            ' Reached after OK or Cancel; the Catch below also makes the form visible again.
            PCDMIS_OI.FrmHaupt.Visible = True
        Catch ex As Exception
            PCDMIS_OI.FrmHaupt.Visible = True
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub
    ''' <summary>
    ''' Empties the grid of the selected tab down to one row, blanks that row's text cells, clears
    ''' the change flag and forgets the loaded list name, then shows the form and refreshes the main
    ''' bar. The picture cell and the colour of row 0 are not changed.
    ''' </summary>
    Public Sub EinzellprogrammListe()
        Try
            PCDMIS_OI.FrmHaupt.Visible = False
            ' The tab is chosen by caption, as in the other tab-dependent methods; any other tab
            ' only hides and shows the form again.
            Select Case FrmHaupt.RegisterKarten.TabPages(FrmHaupt.RegisterKarten.SelectedIndex).Text

                Case Languege.Registerkarten(1)

                    ' The change flag is cleared first, so emptying the grid does not count as an
                    ' unsaved change.
                    GeladeneListeGeaendert = False
                    With FrmHaupt.dgvMessauftragEinzell
                        .RowCount = 1
                        .Rows(0).Cells("Pfad_Einzell").Value = ""
                        .Rows(0).Cells("Programm_Einzell").Value = ""
                        .Rows(0).Cells("Pfad_Einzell").Value = ""
                        .Rows(0).Cells("Barcode_Einzell").Value = ""
                        .Rows(0).Cells("BildPfad_Einzell").Value = ""

                        ' Only the single-run branch clears the filter box.
                        PCDMIS_OI.FrmHaupt.tbx_PPFilter.Text = ""
                    End With
                    ' Setting the name to Nothing tells HauptleisteAnzeige that no single-run list
                    ' is loaded.
                    APPSetting.GeladeneListe.Einzellauf = Nothing

                Case Languege.Registerkarten(2)

                    'Der Ladevorgang kann nur erkannt werden, wenn der Wert "False" ist.
                    '     deshalb erfolgt dies hier vor dem einlesen der Daten, damit es aus der Konfiguration
                    '     entnommen werden kann.

                    GeladeneListeListeGeaendert = False
                    With FrmHaupt.dgvMessauftragListen
                        .RowCount = 1
                        .Rows(0).Cells("Pfad_Liste").Value = ""
                        .Rows(0).Cells("Liste_Liste").Value = ""
                        .Rows(0).Cells("Pfad_Liste").Value = ""
                        .Rows(0).Cells("Barcode_Liste").Value = ""
                        .Rows(0).Cells("BildPfad_Liste").Value = ""


                    End With
                    APPSetting.GeladeneListe.Mehrfachlauf.Liste = Nothing

                Case Languege.Registerkarten(17)

                    'Der Ladevorgang kann nur erkannt werden, wenn der Wert "False" ist.
                    '     deshalb erfolgt dies hier vor dem einlesen der Daten, damit es aus der Konfiguration
                    '     entnommen werden kann.

                    GeladenePalettenlaufProgrammListeGeaendert = False
                    With FrmHaupt.dgvMessauftragListenPalettenlauf
                        .RowCount = 1
                        .Rows(0).Cells("Pfad_Liste").Value = ""
                        .Rows(0).Cells("Programm_Liste").Value = ""
                        .Rows(0).Cells("Pfad_Liste").Value = ""
                        .Rows(0).Cells("Barcode_Liste").Value = ""
                        .Rows(0).Cells("BildPfad_Liste").Value = ""


                    End With
                    APPSetting.GeladeneListe.Palettenlauf = Nothing

            End Select

            ' The form is shown again only here; an error in the Select leaves it hidden, because
            ' the Catch does not restore it.
            PCDMIS_OI.FrmHaupt.Visible = True
            PCDMIS_OI.FrmHaupt.HauptleisteAnzeige()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub
    ''' <summary>
    ''' Starts a measurement when the picture cell of a row with a program is clicked. Locked rows,
    ''' whose colour is neither FarbeFrei nor black, only show InfoProgrammWurdeGesperrt. When
    ''' BestaetigungBeiPPStartManuellOhneBestaetigungEinfachlauf is set, FrmBildanzeige must first
    ''' return OK, and the row index reaches it through intX. The Finally closes FrmWarten on every
    ''' path unless PcdWillRestart is set.
    ''' </summary>
    Public Sub ProgrammEinzellStarten(e As DataGridViewCellMouseEventArgs)
        Try
            Try

                Dim hti As DataGridView.HitTestInfo = Nothing
                Dim clickedCell As DataGridViewCell = Nothing

                With PCDMIS_OI.FrmHaupt.dgvMessauftragEinzell

                    hti = .HitTest(e.Location.X, e.Location.Y)

                    ' Header clicks report -1 for the column or row and are ignored.
                    If (e.ColumnIndex > -1 And e.RowIndex > -1) Then

                        ' Only the picture column starts a program; clicks on other cells fall
                        ' through to Weiter.
                        If .Columns(e.ColumnIndex).Name = "Grafik_Einzell" Then
                            If Not .Rows(e.RowIndex).Cells("Programm_Einzell").Value = "" Then

                                ' Black counts as free as well, which matches the colour the
                                ' command-line loader sets for FarbeFrei.
                                If (.Rows(e.RowIndex).DefaultCellStyle.ForeColor = APPSetting.FarbeFrei) Or (.Rows(e.RowIndex).DefaultCellStyle.ForeColor = Color.Black) Then

                                    If APPSetting.BestaetigungBeiPPStartManuellOhneBestaetigungEinfachlauf Then
                                        ' Disposing the default instance makes the next reference
                                        ' create a new form, so each confirmation starts from a
                                        ' fresh dialog.
                                        FrmBildanzeige.Dispose()
                                        intX = e.RowIndex
                                        FrmBildanzeige.ShowDialog()

                                        ' The result is read from the form after ShowDialog
                                        ' returns.
                                        If FrmBildanzeige.DialogResult = DialogResult.OK Then

                                        Else
                                            WaitCursorDeAktivieren()
                                            ' Any result other than OK skips the start and jumps
                                            ' to Weiter.
                                            GoTo Weiter
                                        End If

                                    End If

                                    ' The opened flag and WirdGemessen are set before
                                    ' MessungVorbereiten, which runs the preparation for this
                                    ' program.
                                    PP_Geöffnet = True
                                    ' Pfad_Einzell already ends in a backslash, so plain joining
                                    ' gives the full path: C:\Prg\ and Teil.prg give
                                    ' C:\Prg\Teil.prg.
                                    ProgrammVerzeichnis = .Rows(e.RowIndex).Cells("Pfad_Einzell").Value & .Rows(e.RowIndex).Cells("Programm_Einzell").Value
                                    APPSetting.WirdGemessen = True
                                    FrmHaupt.MessungVorbereiten()

                                Else
                                    ' A locked row does not start; the wait cursor is switched off
                                    ' here because no measurement follows.
                                    InfoProgrammWurdeGesperrt()
                                    WaitCursorDeAktivieren()
                                End If

                            End If
                        End If
                    End If


Weiter:
                End With
            Catch ex As Exception
                DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
            End Try
        Finally
            ' FrmWarten?. skips the call when FrmWarten is Nothing, and Close is issued only once
            ' its window handle exists.
            If Not PcdWillRestart Then
                If FrmWarten?.IsHandleCreated Then FrmWarten.Close()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Inserts an empty row before row AktuelleZeile. Every grid row is copied into the shared
    ''' arrays ListeProgramm, ListePfadProgramm, ListeBC, ListeBild and ListStatus with a blank
    ''' entry placed in between, and the grid is then rebuilt from them. Example: rows A, B and an
    ''' empty trailing row with AktuelleZeile 1 become A, blank, B and the trailing row. Colours go
    ''' to flags and back, and pictures are reloaded from their paths. Nummer_Einzell is not
    ''' rewritten.
    ''' </summary>
    Public Sub ZeileEinzelllaufHinzufügen(AktuelleZeile)
        Try
            Dim akrow As Integer = 0
            Dim rowColor As Color

            ' The trailing empty row is copied as well, so the rebuilt grid ends with it again.
            For zählerschleife = 0 To PCDMIS_OI.FrmHaupt.dgvMessauftragEinzell.RowCount - 1
                ' ReDim Preserve grows each array to akrow + 1 slots and keeps the entries already
                ' copied.
                ReDim Preserve ListeProgramm(akrow)
                ReDim Preserve ListePfadProgramm(akrow)
                ReDim Preserve ListeBC(akrow)
                ReDim Preserve ListeBild(akrow)
                ReDim Preserve ListStatus(akrow)

                ' When the counter reaches AktuelleZeile, a blank, free entry is written first and
                ' the write position moves one ahead, so the original row lands after it. An
                ' AktuelleZeile outside the row range inserts nothing.
                If zählerschleife = AktuelleZeile Then
                    ListeProgramm(akrow) = ""
                    ListePfadProgramm(akrow) = ""
                    ListeBC(akrow) = ""
                    ListeBild(akrow) = ""
                    ListStatus(akrow) = 0
                    akrow = akrow + 1
                    ReDim Preserve ListeProgramm(akrow)
                    ReDim Preserve ListePfadProgramm(akrow)
                    ReDim Preserve ListeBC(akrow)
                    ReDim Preserve ListeBild(akrow)
                    ReDim Preserve ListStatus(akrow)

                End If

                ListeProgramm(akrow) = PCDMIS_OI.FrmHaupt.dgvMessauftragEinzell.Rows(zählerschleife).Cells("Programm_Einzell").Value
                ListePfadProgramm(akrow) = PCDMIS_OI.FrmHaupt.dgvMessauftragEinzell.Rows(zählerschleife).Cells("Pfad_Einzell").Value
                ListeBC(akrow) = PCDMIS_OI.FrmHaupt.dgvMessauftragEinzell.Rows(zählerschleife).Cells("Barcode_Einzell").Value
                ListeBild(akrow) = PCDMIS_OI.FrmHaupt.dgvMessauftragEinzell.Rows(zählerschleife).Cells("BildPfad_Einzell").Value

                rowColor = PCDMIS_OI.FrmHaupt.dgvMessauftragEinzell.Rows(zählerschleife).DefaultCellStyle.ForeColor

                ' Colour to flag, by the same rule as the save methods: the free colour or black
                ' gives 0, any other colour gives 1.
                If (rowColor = APPSetting.FarbeFrei) Or (rowColor = Color.Black) Then
                    ListStatus(akrow) = 0
                Else
                    ListStatus(akrow) = 1
                End If

                akrow = akrow + 1

            Next

            ' Cutting back to one row keeps row 0, whose cells are overwritten in the first pass
            ' below.
            PCDMIS_OI.FrmHaupt.dgvMessauftragEinzell.RowCount = 1

            For zählerschleife = 0 To akrow - 1

                ' RowCount grows before each row is filled, so one extra row trails. The decrement
                ' after the loop removes it, leaving the copy of the old trailing row last.
                PCDMIS_OI.FrmHaupt.dgvMessauftragEinzell.RowCount += 1

                PCDMIS_OI.FrmHaupt.dgvMessauftragEinzell.Rows(zählerschleife).Cells("Programm_Einzell").Value = ListeProgramm(zählerschleife)
                PCDMIS_OI.FrmHaupt.dgvMessauftragEinzell.Rows(zählerschleife).Cells("Pfad_Einzell").Value = ListePfadProgramm(zählerschleife)
                PCDMIS_OI.FrmHaupt.dgvMessauftragEinzell.Rows(zählerschleife).Cells("Barcode_Einzell").Value = ListeBC(zählerschleife)
                PCDMIS_OI.FrmHaupt.dgvMessauftragEinzell.Rows(zählerschleife).Cells("BildPfad_Einzell").Value = ListeBild(zählerschleife)

                ' Flags go back to colours, so every rebuilt row uses exactly FarbeFrei or
                ' FarbeGesperrt.
                If ListStatus(zählerschleife) = 0 Then
                    TextFarbe = APPSetting.FarbeFrei
                Else
                    TextFarbe = APPSetting.FarbeGesperrt
                End If

                PCDMIS_OI.FrmHaupt.dgvMessauftragEinzell.Rows(zählerschleife).DefaultCellStyle.ForeColor = TextFarbe

                ' A blank entry names no existing file, so it gets the Start.jpg image.
                If File.Exists(ListeBild(zählerschleife)) Then
                    Dim NewDGVImageBoxCell As DataGridViewImageCell
                    NewDGVImageBoxCell = PCDMIS_OI.FrmHaupt.dgvMessauftragEinzell.Item("Grafik_Einzell", zählerschleife)
                    NewDGVImageBoxCell.Value = PicResizeByWidth(ListeBild(zählerschleife).ToString, 200)
                    PCDMIS_OI.FrmHaupt.dgvMessauftragEinzell.Rows(zählerschleife).Cells("BildPfad_Einzell").Value = ListeBild(zählerschleife)
                Else
                    PCDMIS_OI.FrmHaupt.dgvMessauftragEinzell.Rows(zählerschleife).Cells("Grafik_Einzell").Value = Image.FromFile(APPAdresse + "Start.jpg")
                End If

            Next
            PCDMIS_OI.FrmHaupt.dgvMessauftragEinzell.RowCount -= 1


            ' The four path arrays are shrunk back to one element after the rebuild; ListStatus
            ' keeps its size until the next call.
            ReDim ListeProgramm(0)
            ReDim ListePfadProgramm(0)
            ReDim ListeBC(0)
            ReDim ListeBild(0)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub
    ''' <summary>
    ''' Writes every row of the single-run grid except the last into EinzellaufEinrichtung.ini, in
    ''' the folder chosen by APPEinstellungenPfadWaehlbar and in the line format that
    ''' SchaltflaecheEinzelllaufLaden reads. The file is overwritten each time. Unlike
    ''' ListeSpeichernEinzell, it also writes rows with an empty program and makes no permission
    ''' check.
    ''' </summary>
    Public Sub SchaltflaecheEinzelllaufSpeichern()
        Try

            Dim BarCodeFreigabe As Integer
            Dim curZeile As String
            Dim varDateiname As String = ""
            Dim akrow As Integer ' Aktuelle Zeile
            ' The folder choice must match SchaltflaecheEinzelllaufLaden, so the file written here
            ' is the one read back.
            Select Case APPSetting.APPEinstellungenPfadWaehlbar
                Case True
                    varDateiname = APPSetting.FolderAlleEinstellungen & "EinzellaufEinrichtung.ini"
                Case False
                    varDateiname = APPSetting.FolderAlleUserEinstellungen & "EinzellaufEinrichtung.ini"

            End Select


            ' Output mode truncates the settings file before any row is written.
            Dim DateiNummer = FreeFile() ' Nächste freie Number ermitteln
            FileOpen(DateiNummer, varDateiname, OpenMode.Output, OpenAccess.Default)   ' Neue Zeile erstellen

            With PCDMIS_OI.FrmHaupt.dgvMessauftragEinzell

                ' The loop stops at RowCount - 2, so the trailing empty row is left out; with only
                ' that row in the grid, the file ends up empty.
                For i As Integer = 0 To .RowCount - 2
                    If (.Rows(i).DefaultCellStyle.ForeColor = APPSetting.FarbeFrei) Or (.Rows(i).DefaultCellStyle.ForeColor = Color.Black) Then
                        BarCodeFreigabe = 0
                    Else
                        BarCodeFreigabe = 1
                    End If

                    ' Same five-field line as ListeSpeichernEinzell, with the flag taken from the
                    ' row colour above.
                    curZeile = .Rows(i).Cells("Programm_Einzell").Value & ";" & .Rows(i).Cells("Pfad_Einzell").Value & ";" & .Rows(i).Cells("Barcode_Einzell").Value & ";" & .Rows(i).Cells("BildPfad_Einzell").Value & ";" & BarCodeFreigabe

                    If i < .RowCount - 1 Then
                        PrintLine(DateiNummer, curZeile.ToString)
                    End If
                Next
            End With

            ' Closing the file releases the file number taken by FreeFile.
            FileClose(DateiNummer)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub


End Module
