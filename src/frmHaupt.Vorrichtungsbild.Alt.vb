' Builds and maintains a grid of image cells that shows each test place of a fixture as free or
' blocked for measuring, with connector pictures that trace the order in which places are
' numbered. ShowFictureSettings drives the flow: CreateFictureAssignmentDGV builds the grid from
' the two count text boxes, SetSettings either writes a fresh ForTestReleasedList.ini or replays
' its stored release states, and SizeRowsColsFictureAssignment stretches the cells to fill the
' control. Place numbers map to grid cells through myMeasurePlaceRowCol, a serpentine walk
' starting at the bottom-left cell, and SetPictureInFictureBox picks each cell's picture from its
' edge position and row parity. The count text boxes, the ini file and the form field curPlace are
' state shared by these methods.
Imports System.IO
Imports System.Xml.XPath
Imports System.Drawing.Printing

Partial Public Class frmHaupt
    Inherits System.Windows.Forms.Form

#Region "Variables"

#End Region

#Region "Sub Set Setting"
    ''' <summary>
    ''' "UseSettings" loads the counts and release states from the ini and redraws every place;
    ''' "New" writes the current text-box counts, marks every place released and stores each place's
    ''' grid position. Any other argument does nothing.
    ''' </summary>
    Private Sub SetSettings(ByVal WriteRead As String)
        Try
            Dim rc As New RowCol
            Select Case WriteRead.ToString
                Case "UseSettings"
                    ' Both counts fall back to 1 when the key is absent; non-numeric stored text
                    ' makes CInt throw, which ends the whole routine through the catch.
                    Dim StartRowAnzahlVersaetze As Integer = CInt(IniRead("Settings", "RowCount", CStr(1), APPSetting.FolderAlleUserEinstellungen & "ForTestReleasedList.ini"))
                    Dim StartColAnzahlVersaetze As Integer = CInt(IniRead("Settings", "ColumnCount", CStr(1), APPSetting.FolderAlleUserEinstellungen & "ForTestReleasedList.ini"))
                    ' Copying the stored counts into the text boxes matters because IsLastRow,
                    ' IsLastColumn and the parity checks in SetPictureInFictureBox read the text
                    ' boxes, not the ini.
                    If Not tbx_ReihenRichtungAnzahlDerVersaetze.Text = StartRowAnzahlVersaetze Then tbx_ReihenRichtungAnzahlDerVersaetze.Text = StartRowAnzahlVersaetze
                    If Not tbx_SpannplatzRichtungAnzahlDerVersaetze.Text = StartColAnzahlVersaetze Then tbx_SpannplatzRichtungAnzahlDerVersaetze.Text = StartColAnzahlVersaetze
                    ' Places are numbered 1 to rows × columns, e.g. 3 rows and 2 columns give
                    ' places 1 to 6.
                    Dim CountDGVRow As Integer = StartRowAnzahlVersaetze * StartColAnzahlVersaetze
                    For ReleasePlace As Integer = 1 To CountDGVRow
                        Dim ForTest As RowCol = myMeasurePlaceRowCol(ReleasePlace)
                        ' The stored status string is compared with the Boolean cases, so it has
                        ' to be text that converts to a Boolean; a missing key yields the fallback
                        ' "1".
                        Select Case (IniRead("ReleaseStatus", CStr(ReleasePlace), CStr(1), APPSetting.FolderAlleUserEinstellungen & "ForTestReleasedList.ini"))
                            Case False
                                SetPictureInFictureBox(ForTest.Row, ForTest.Col, "BlockedForMeasure")
                            Case True
                                SetPictureInFictureBox(ForTest.Row, ForTest.Col, "FreeForMeasure")
                        End Select
                    Next
                ' The Settings counts are written before the loop because myMeasurePlaceRowCol
                ' reads the counts from the ini, not from the text boxes.
                Case "New"
                    IniWrite("Settings", "ColumnCount", SetCultureNumberInTheString(tbx_SpannplatzRichtungAnzahlDerVersaetze.Text), APPSetting.FolderAlleUserEinstellungen & "ForTestReleasedList.ini")
                    IniWrite("Settings", "RowCount", SetCultureNumberInTheString(tbx_ReihenRichtungAnzahlDerVersaetze.Text), APPSetting.FolderAlleUserEinstellungen & "ForTestReleasedList.ini")
                    ' ReleasePlace is a Double and is narrowed to Integer when passed to
                    ' myMeasurePlaceRowCol.
                    For ReleasePlace As Double = 1 To (CInt(tbx_SpannplatzRichtungAnzahlDerVersaetze.Text) * CInt(tbx_ReihenRichtungAnzahlDerVersaetze.Text))
                        IniWrite("ReleaseStatus", SetCultureNumberInTheString(ReleasePlace), SetCultureNumberInTheString(True), APPSetting.FolderAlleUserEinstellungen & "ForTestReleasedList.ini")
                        Dim ForTest As RowCol = myMeasurePlaceRowCol(ReleasePlace)
                        ' curPlace is left by myMeasurePlaceRowCol at the number it stopped on, so
                        ' after a successful lookup it equals ReleasePlace and the keys come out
                        ' as Row_1, Col_1, Row_2 and so on in place order.
                        IniWrite("Position", "Row_" & CStr(curPlace), SetCultureNumberInTheString(ForTest.Row), APPSetting.FolderAlleUserEinstellungen & "ForTestReleasedList.ini")
                        IniWrite("Position", "Col_" & CStr(curPlace), SetCultureNumberInTheString(ForTest.Col), APPSetting.FolderAlleUserEinstellungen & "ForTestReleasedList.ini")
                    Next
            End Select
        Catch ex As Exception
            ' Only the stack trace is logged; entries already written to the ini stay.
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Returning Nothing from a Boolean function gives False, so this and the following helpers
    ''' yield True only when their test holds, and False after a caught exception.
    ''' </summary>
    Private Function IsFirstRow(ByVal Row As Integer) As Boolean
        Try
            If Row = 0 Then Return True
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
        Return Nothing
    End Function
    ''' <summary>
    ''' Compares with the row count typed in the text box minus one, e.g. 4 rows give last index 3;
    ''' non-numeric text throws inside the Try and the result is False.
    ''' </summary>
    Private Function IsLastRow(ByVal Row As Integer) As Boolean
        Try
            If Row = CDbl(tbx_ReihenRichtungAnzahlDerVersaetze.Text) - 1 Then Return True
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
        Return Nothing
    End Function
    Private Function IsFirstColumn(ByVal Col As Integer) As Boolean
        Try
            If Col = 0 Then Return True
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
        Return Nothing
    End Function
    Private Function IsLastColumn(ByVal Col As Integer) As Boolean
        Try
            ' Same rule as IsLastRow, using the column count text box.
            If Col = CDbl(tbx_SpannplatzRichtungAnzahlDerVersaetze.Text) - 1 Then Return True
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
        Return Nothing
    End Function
    Private Function IsUngeradeAnzahlZeilen(ByVal RowCount As Integer) As Boolean
        Try

            ' Odd is detected by comparing integer with floating division: 5 \ 2 = 2 but 5 / 2.0 =
            ' 2.5, so odd; 4 gives 2 and 2.0, so even.
            If (RowCount \ 2 <> RowCount / 2.0) Then Return True
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
        Return Nothing
    End Function
    ''' <summary>
    ''' Mirror of IsUngeradeAnzahlZeilen; for any integer exactly one of the pair returns True.
    ''' </summary>
    Private Function IsGeradeAnzahlZeilen(ByVal RowCount As Integer) As Boolean
        Try
            If (RowCount \ 2 = RowCount / 2.0) Then Return True
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
        Return Nothing
    End Function
    ''' <summary>
    ''' Parity of a zero-based row index, where row 0 counts as even; together with the row-count
    ''' parity it tells which way the serpentine runs in that row, since numbering starts in the
    ''' bottom row.
    ''' </summary>
    Private Function IsUngeradeZeilenNummer(Row As Integer) As Boolean
        Try
            If (Row \ 2 <> Row / 2.0) Then Return True
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
        Return Nothing
    End Function
    Private Function IsGeradeZeilenNummer(Row As Integer) As Boolean
        Try
            If (Row \ 2 = Row / 2.0) Then Return True
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
        Return Nothing
    End Function
    ''' <summary>
    ''' Builds the file path from PicFileTyp plus a suffix naming the sides on which the cell links
    ''' to its neighbours in place order, and shows it through ShowImageFromFile with the column
    ''' before the row. The single-row and single-column decisions use the APPSetting counts, while
    ''' edge and parity tests use the text boxes.
    ''' </summary>
    Public Sub SetPictureInFictureBox(ByVal Row As Integer, ByVal Col As Integer, ByVal PicFileTyp As String)
        Try
            Select Case True
                ' A single cell has no neighbours, so the plain picture without connectors is
                ' used.
                Case (APPSetting.SpannplatzRichtungAnzahlDerVersaetze = 1) And (APPSetting.ReihenRichtungAnzahlDerVersaetze = 1)
                    ShowImageFromFile(dgvFictureAssignment, Col, Row, APPSetting.FolderAlleUserEinstellungen & "Files\PalletPictures\" & PicFileTyp & ".png")
                ' With one column the places run straight up from the bottom, so the top row
                ' (index 0) links only downward and the bottom row only upward.
                Case (APPSetting.SpannplatzRichtungAnzahlDerVersaetze = 1)
                    Select Case True
                        Case IsFirstRow(Row)
                            ShowImageFromFile(dgvFictureAssignment, Col, Row, APPSetting.FolderAlleUserEinstellungen & "Files\PalletPictures\" & PicFileTyp & "_Connect_Bottom.png")
                        Case IsLastRow(Row)
                            ShowImageFromFile(dgvFictureAssignment, Col, Row, APPSetting.FolderAlleUserEinstellungen & "Files\PalletPictures\" & PicFileTyp & "_Connect_Top.png")
                        Case Else
                            ShowImageFromFile(dgvFictureAssignment, Col, Row, APPSetting.FolderAlleUserEinstellungen & "Files\PalletPictures\" & PicFileTyp & "_Connect_Top_Bottom.png")
                    End Select
                ' With one row the places run left to right, so the ends link inward only.
                Case (APPSetting.ReihenRichtungAnzahlDerVersaetze = 1)
                    Select Case True
                        Case IsFirstColumn(Col)
                            ShowImageFromFile(dgvFictureAssignment, Col, Row, APPSetting.FolderAlleUserEinstellungen & "Files\PalletPictures\" & PicFileTyp & "_Connect_Right.png")
                        Case IsLastColumn(Col)
                            ShowImageFromFile(dgvFictureAssignment, Col, Row, APPSetting.FolderAlleUserEinstellungen & "Files\PalletPictures\" & PicFileTyp & "_Connect_Left.png")
                        Case Else
                            ShowImageFromFile(dgvFictureAssignment, Col, Row, APPSetting.FolderAlleUserEinstellungen & "Files\PalletPictures\" & PicFileTyp & "_Connect_Right_Left.png")
                    End Select
                ' Worked case for 3 rows and 2 columns: place 1 at (2,0) gets Right, place 2 at
                ' (2,1) Left_Top, place 3 at (1,1) Left_Bottom, place 4 at (1,0) Right_Top, place
                ' 5 at (0,0) Right_Bottom, place 6 at (0,1) Left.
                Case Else
                    Select Case True
                        ' The top row holds the last places; with an odd row count it runs left to
                        ' right, so the first column links down and right and the last column ends
                        ' the chain; with an even count the direction is reversed.
                        Case IsFirstRow(Row)
                            Select Case True
                                Case IsFirstColumn(Col)
                                    Select Case True
                                        Case IsUngeradeAnzahlZeilen(CInt(tbx_ReihenRichtungAnzahlDerVersaetze.Text)) = True
                                            ShowImageFromFile(dgvFictureAssignment, Col, Row, APPSetting.FolderAlleUserEinstellungen & "Files\PalletPictures\" & PicFileTyp & "_Connect_Right_Bottom.png")
                                        Case IsGeradeAnzahlZeilen(CInt(tbx_ReihenRichtungAnzahlDerVersaetze.Text)) = True
                                            ShowImageFromFile(dgvFictureAssignment, Col, Row, APPSetting.FolderAlleUserEinstellungen & "Files\PalletPictures\" & PicFileTyp & "_Connect_Right.png")
                                    End Select
                                Case IsLastColumn(Col)
                                    Select Case True
                                        Case IsUngeradeAnzahlZeilen(CInt(tbx_ReihenRichtungAnzahlDerVersaetze.Text)) = True
                                            ShowImageFromFile(dgvFictureAssignment, Col, Row, APPSetting.FolderAlleUserEinstellungen & "Files\PalletPictures\" & PicFileTyp & "_Connect_Left.png")
                                        Case IsGeradeAnzahlZeilen(CInt(tbx_ReihenRichtungAnzahlDerVersaetze.Text)) = True
                                            ShowImageFromFile(dgvFictureAssignment, Col, Row, APPSetting.FolderAlleUserEinstellungen & "Files\PalletPictures\" & PicFileTyp & "_Connect_Left_Bottom.png")
                                    End Select
                                Case Else
                                    ShowImageFromFile(dgvFictureAssignment, Col, Row, APPSetting.FolderAlleUserEinstellungen & "Files\PalletPictures\" & PicFileTyp & "_Connect_Right_Left.png")
                            End Select
                        ' The bottom row always runs left to right from place 1, so its first
                        ' column links only right and its last column turns upward.
                        Case IsLastRow(Row)
                            Select Case True
                                Case IsFirstColumn(Col)
                                    ShowImageFromFile(dgvFictureAssignment, Col, Row, APPSetting.FolderAlleUserEinstellungen & "Files\PalletPictures\" & PicFileTyp & "_Connect_Right.png")
                                Case IsLastColumn(Col)
                                    ShowImageFromFile(dgvFictureAssignment, Col, Row, APPSetting.FolderAlleUserEinstellungen & "Files\PalletPictures\" & PicFileTyp & "_Connect_Left_Top.png")
                                Case Else
                                    ShowImageFromFile(dgvFictureAssignment, Col, Row, APPSetting.FolderAlleUserEinstellungen & "Files\PalletPictures\" & PicFileTyp & "_Connect_Right_Left.png")
                            End Select
                        ' In a middle row the direction depends on whether its index has the same
                        ' parity as the bottom row index (row count minus one): those rows run
                        ' left to right, entering from below on the left and leaving upward on the
                        ' right, the others run right to left.
                        Case Else
                            Select Case True
                                Case IsFirstColumn(Col)
                                    Select Case True
                                        Case IsUngeradeAnzahlZeilen(CInt(tbx_ReihenRichtungAnzahlDerVersaetze.Text)) = True
                                            Select Case True
                                                Case IsGeradeZeilenNummer(Row) = True
                                                    ShowImageFromFile(dgvFictureAssignment, Col, Row, APPSetting.FolderAlleUserEinstellungen & "Files\PalletPictures\" & PicFileTyp & "_Connect_Right_Bottom.png")
                                                Case IsUngeradeZeilenNummer(Row) = True
                                                    ShowImageFromFile(dgvFictureAssignment, Col, Row, APPSetting.FolderAlleUserEinstellungen & "Files\PalletPictures\" & PicFileTyp & "_Connect_Right_Top.png")
                                            End Select
                                        Case IsGeradeAnzahlZeilen(CInt(tbx_ReihenRichtungAnzahlDerVersaetze.Text)) = True
                                            Select Case True
                                                Case IsGeradeZeilenNummer(Row) = True
                                                    ShowImageFromFile(dgvFictureAssignment, Col, Row, APPSetting.FolderAlleUserEinstellungen & "Files\PalletPictures\" & PicFileTyp & "_Connect_Right_Top.png")
                                                Case IsUngeradeZeilenNummer(Row) = True
                                                    ShowImageFromFile(dgvFictureAssignment, Col, Row, APPSetting.FolderAlleUserEinstellungen & "Files\PalletPictures\" & PicFileTyp & "_Connect_Right_Bottom.png")
                                            End Select
                                    End Select
                                Case IsLastColumn(Col)
                                    Select Case True
                                        Case IsUngeradeAnzahlZeilen(CInt(tbx_ReihenRichtungAnzahlDerVersaetze.Text)) = True
                                            Select Case True
                                                Case IsGeradeZeilenNummer(Row) = True
                                                    ShowImageFromFile(dgvFictureAssignment, Col, Row, APPSetting.FolderAlleUserEinstellungen & "Files\PalletPictures\" & PicFileTyp & "_Connect_Left_Top.png")
                                                Case IsUngeradeZeilenNummer(Row) = True
                                                    ShowImageFromFile(dgvFictureAssignment, Col, Row, APPSetting.FolderAlleUserEinstellungen & "Files\PalletPictures\" & PicFileTyp & "_Connect_Left_Bottom.png")
                                            End Select
                                        Case IsGeradeAnzahlZeilen(CInt(tbx_ReihenRichtungAnzahlDerVersaetze.Text)) = True
                                            Select Case True
                                                Case IsGeradeZeilenNummer(Row) = True
                                                    ShowImageFromFile(dgvFictureAssignment, Col, Row, APPSetting.FolderAlleUserEinstellungen & "Files\PalletPictures\" & PicFileTyp & "_Connect_Left_Bottom.png")
                                                Case IsUngeradeZeilenNummer(Row) = True
                                                    ShowImageFromFile(dgvFictureAssignment, Col, Row, APPSetting.FolderAlleUserEinstellungen & "Files\PalletPictures\" & PicFileTyp & "_Connect_Left_Top.png")
                                            End Select
                                    End Select
                                ' Inner cells of any multi-column row link to both horizontal
                                ' neighbours.
                                Case Else
                                    ShowImageFromFile(dgvFictureAssignment, Col, Row, APPSetting.FolderAlleUserEinstellungen & "Files\PalletPictures\" & PicFileTyp & "_Connect_Right_Left.png")
                            End Select
                    End Select
            End Select
        Catch ex As Exception
            ' A non-numeric count or a failing image load surfaces only as a logged stack trace.
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Reads both counts from the ini on every call and walks the places in serpentine order from
    ''' the bottom-left cell, returning the zero-based grid row and column of PlaceNumber; e.g. 3
    ''' rows, 2 columns, place 4 gives row 1, column 0. A place below 1 or above rows × columns lets
    ''' the loops finish and Nothing is returned.
    ''' </summary>
    Public Function myMeasurePlaceRowCol(ByVal PlaceNumber As Integer) As RowCol
        Try
            Dim numberPlaceRowCol As New RowCol
            ' curPlace is a form field reset here and left at the matching place number, or at
            ' rows × columns when no place matched; SetSettings reads it after the call.
            curPlace = 0

            Dim FictRowCount As Integer = CInt(IniRead("Settings", "RowCount", CStr(1), APPSetting.FolderAlleUserEinstellungen & "ForTestReleasedList.ini"))
            Dim FictColCount As Integer = CInt(IniRead("Settings", "ColumnCount", CStr(1), APPSetting.FolderAlleUserEinstellungen & "ForTestReleasedList.ini"))
            Dim IncrDecrString As String = "Plus"

            ' Starting at -1 makes the first increment yield column 0.
            Dim PlaceIncrDecristep As Integer = -1

            ' The grid row starts at the bottom row because place 1 sits there, matching the row
            ' headers that count upward.
            Dim PlaceIncrDecreiRowStep As Integer = FictRowCount - 1

            ' The Row counter only counts passes; the actual grid row is PlaceIncrDecreiRowStep.
            For Row As Integer = FictRowCount - 1 To 0 Step -1
                For Col As Integer = 0 To FictColCount - 1
                    curPlace += 1

                    Select Case IncrDecrString
                        Case "Plus"
                            PlaceIncrDecristep += 1
                        Case "Minus"
                            PlaceIncrDecristep -= 1
                    End Select
                    If PlaceNumber = curPlace Then
                        numberPlaceRowCol.Row = PlaceIncrDecreiRowStep
                        numberPlaceRowCol.Col = PlaceIncrDecristep
                        Return numberPlaceRowCol
                    End If
                Next
                PlaceIncrDecreiRowStep -= 1
                Select Case IncrDecrString
                    Case "Plus"
                        IncrDecrString = "Minus"
                        ' One past the last column, so the first decrement in the next row gives
                        ' FictColCount - 1, directly above the cell where this row ended.
                        PlaceIncrDecristep = FictColCount
                    Case "Minus"
                        IncrDecrString = "Plus"
                        ' -1 so the next row starts at column 0, directly above where the
                        ' right-to-left row ended.
                        PlaceIncrDecristep = -1
                End Select
            Next
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
        Return Nothing
    End Function
#End Region

#Region "Create Fiture Assignment DGV"
    ''' <summary>
    ''' Order matters: the grid must exist before SetSettings draws pictures into it, and sizing
    ''' runs last so it sees the final rows and columns. The unqualified Refresh redraws the form
    ''' itself.
    ''' </summary>
    Private Sub ShowFictureSettings()
        Try
            With dgvFictureAssignment
                CreateFictureAssignmentDGV()
                ' The presence of the ini decides between writing fresh defaults and replaying
                ' stored states.
                Select Case File.Exists(APPSetting.FolderAlleUserEinstellungen & "ForTestReleasedList.ini")
                    Case False
                        ' "New" draws nothing, since creation already filled every cell with
                        ' FreeForMeasure, matching the all-released status it writes.
                        SetSettings("New")
                    Case True
                        SetSettings("UseSettings")
                End Select
                SizeRowsColsFictureAssignment()
                Refresh()
            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds the grid from scratch, taking the column count from the Spannplatz text box and the
    ''' row count from the Reihen text box, and empties ForTestReleased first.
    ''' </summary>
    Private Sub CreateFictureAssignmentDGV()
        Try
            ForTestReleased.Clear()
            With dgvFictureAssignment
                .Columns.Clear()
                .Rows.Clear()
                .BorderStyle = BorderStyle.None
                .BackgroundColor = Me.BackColor
                .ColumnHeadersVisible = True
                .RowHeadersVisible = True
                .ColumnHeadersHeight = 40
                .RowHeadersWidth = 80
                .MultiSelect = False
                .ClearSelection()
                .ScrollBars = Windows.Forms.ScrollBars.None
                .RowTemplate.Resizable = DataGridViewTriState.False

                Dim curImageColumn As DataGridViewImageColumn
                ' Non-numeric text makes CDbl throw; the catch logs it and the grid stays partly
                ' built.
                For Col As Integer = 0 To CDbl(tbx_SpannplatzRichtungAnzahlDerVersaetze.Text) - 1
                    curImageColumn = New DataGridViewImageColumn
                    .Columns.Add(curImageColumn)
                    curImageColumn.Resizable = DataGridViewTriState.False
                    curImageColumn.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    curImageColumn.SortMode = DataGridViewColumnSortMode.NotSortable
                    ' Column headers are 1-based from left to right.
                    curImageColumn.HeaderText = (Col + 1).ToString
                Next

                For Row As Integer = 0 To CDbl(tbx_ReihenRichtungAnzahlDerVersaetze.Text) - 1
                    .Rows.Add()
                    .Rows.Item(Row).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                    ' Row headers count upward from the bottom: with 3 rows, row 0 is labelled 3
                    ' and row 2 is labelled 1, matching place 1 at the bottom-left.
                    .Rows.Item(Row).HeaderCell.Value = (CDbl(tbx_ReihenRichtungAnzahlDerVersaetze.Text) - Row).ToString
                    For cCol As Double = 0 To CDbl(tbx_SpannplatzRichtungAnzahlDerVersaetze.Text) - 1
                        ' Each cell starts as FreeForMeasure; drawing happens right after Rows.Add
                        ' because the row must exist before its cells can take a picture.
                        SetPictureInFictureBox(Row, cCol, "FreeForMeasure")
                    Next
                Next

                .Refresh()
            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Fits rows and columns to the control's size so that, with scroll bars switched off, the
    ''' whole grid stays visible.
    ''' </summary>
    Private Sub SizeRowsColsFictureAssignment()
        Try
            With dgvFictureAssignment
                ' Setting RowCount on an empty grid adds a blank row, so the height division below
                ' never divides by zero rows.
                If .RowCount < 1 Then .RowCount = 1
                ' Example: Height 400, header 40 and 3 rows give (400 - 40) / 3 = 120; CInt rounds
                ' to the nearest integer, ties to even.
                Dim RowCount As Integer = CInt((.Height - .ColumnHeadersHeight) / .RowCount)
                .RowTemplate.Height = RowCount
                ' Example: Width 480, row header 80 and 2 columns give 200; with no columns the
                ' division yields a non-finite Double and CInt throws, which the catch logs.
                Dim ColCount As Integer = CInt((.Width - .RowHeadersWidth) / .ColumnCount)

                For Col As Integer = 0 To .ColumnCount - 1
                    Select Case Col
                        ' The last column fills the remaining width, absorbing what rounding left
                        ' over.
                        Case .ColumnCount - 1
                            .Columns.Item(Col).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                        Case Else
                            .Columns.Item(Col).Width = ColCount
                    End Select
                Next

                ' Existing rows get the height explicitly because RowTemplate.Height only affects
                ' rows added later; both branches set the same value.
                For Row As Integer = 0 To .RowCount - 1
                    Select Case Row
                        Case .ColumnCount - 1
                            .Rows.Item(Row).Height = RowCount
                        Case Else
                            .Rows.Item(Row).Height = RowCount
                    End Select
                Next
                .Refresh()
            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub
#End Region

End Class
